Imports System.Security.Cryptography
Imports System.IO
Imports System.Text

Module modRegistration
    ''' <summary>
    ''' Registry location shared by the strLicense and strRegistration properties; both values are
    ''' read and written under this one key.
    ''' </summary>
    Private Const registrationKeyPath As String = "HKEY_LOCAL_MACHINE\SOFTWARE\WOW6432Node\RalnoNix\Initialization"
    ''' <summary>
    ''' One provider is shared by the whole module: registered and validRegistration assign its Key
    ''' and IV. EncryptData, DecryptData, regValidate and expirationDate use whatever Key and IV it
    ''' holds when they are called, so their results depend on one of those two having run first.
    ''' </summary>
    Private TripleDes As New TripleDESCryptoServiceProvider

    ''' <summary>
    ''' Takes the first adapter in the order GetAllNetworkInterfaces returns them and formats its
    ''' physical address as hex digits with no separators; with no adapters, indexing element 0
    ''' throws.
    ''' </summary>
    Public Function getMacAddress()
        Dim nics() As Net.NetworkInformation.NetworkInterface = Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
        Return nics(0).GetPhysicalAddress.ToString
    End Function

    ''' <summary>
    ''' Works on the values stored in the registry. The license only has to be non-empty, while the
    ''' registration code must decode to an expiry date that has not passed and must equal the key
    ''' regenerated from this drive's serial number and that same expiry date.
    ''' </summary>
    Public Function registered() As Boolean


        ' Initialize the crypto provider.
        TripleDes.Key = TruncateHash("YOUR_ENCRYPTION_KEY", TripleDes.KeySize / 8)
        ' BlockSize is 64 bits, so the IV is the first 8 bytes of the hash.
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)

        If String.IsNullOrEmpty(strLicense) Then
            'no license - no match
            Return False
        ElseIf String.IsNullOrEmpty(strRegistration) Then
            'no registration - no match
            Return False
        ElseIf stripExpDate(strRegistration) < Date.Now Then
            Return False
        ElseIf getRegKey(
            extractSerialNo(GetDriveSerialNumber()) _
            , stripExpDate(strRegistration) _
            , True) <> strRegistration Then
            Return False
            'Not registered
        Else
            Return True
            'Registered
        End If
    End Function

    ''' <summary>
    ''' Applies the same four checks as registered to values passed in rather than to those in the
    ''' registry, so nothing is read from or written to the registry here.
    ''' </summary>
    Public Function validRegistration(ByVal testLicense As String, ByVal testRegistration As String) As Boolean


        ' Initialize the crypto provider.
        TripleDes.Key = TruncateHash("YOUR_ENCRYPTION_KEY", TripleDes.KeySize / 8)
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)

        If String.IsNullOrEmpty(testLicense) Then
            'no license - no match
            Return False
        ElseIf String.IsNullOrEmpty(testRegistration) Then
            'no registration - no match
            Return False
        ElseIf stripExpDate(testRegistration) < Date.Now Then
            Return False
        ElseIf getRegKey(
            extractSerialNo(GetDriveSerialNumber()) _
            , stripExpDate(testRegistration) _
            , True) <> testRegistration Then
            Return False
            'Not registered
        Else
            Return True
            'Registered
        End If
    End Function

    ''' <summary>
    ''' Builds six dash-joined groups, each one expiry-date digit followed by the hex of Int(Sqrt(n)
    ''' + 1415), where n is the matching five-digit block of serialNumber. The date digits run month
    ''' tens, month units, day tens, day units, year tens, year units; with dateValidation False
    ''' they are empty and each group is only its hex part.
    ''' </summary>
    Public Function getRegKey(ByVal serialNumber As String _
                                 , ByVal endDate As Date _
                                 , Optional ByVal dateValidation As Boolean = True) As String

        ' User input variables
        ' User necessary variables
        Dim variableX As Integer
        Dim tmpSerialNumber As Long
        Dim hexStr
        Dim regNumber As String = ""
        Dim expDay As String = ""
        Dim expMth As String = ""
        Dim expYr As String = ""
        Dim today As Date = Date.Now.Date
        Dim expDate As String = ""

        Dim dayFirstDigit As String _
                , dayLastDigit As String _
                , mthFirstDigit As String _
                , mthLastDigit As String _
                , yrFirstDigit As String _
                , yrLastDigit As String
        Dim expDateArray
        Dim regKey As String

        ' Convert Serial No into array
        'extract Serial
        Dim tmpSerialNo As String = serialNumber

        ' Extract registration code
        Dim tmpEndDate As Date = endDate
        expDateArray = New Object(5) {}
        If dateValidation = False Then
            expDateArray(0) = ""
            expDateArray(1) = ""
            expDateArray(2) = ""
            expDateArray(3) = ""
            expDateArray(4) = ""
            expDateArray(5) = ""
        Else
            ' Retrieve last digit of year,month and day and convert to hexadecimal
            expDay = tmpEndDate.Day.ToString
            expMth = tmpEndDate.Month.ToString
            expYr = tmpEndDate.Year.ToString

            ' Gather expiration date in array
            ' Append a zero if day is single digit. On error - using this function zero append wasn't working. So written like this
            If Len(expDay) > 1 Then
                dayFirstDigit = Left(expDay, 1)
            Else
                dayFirstDigit = "0"
            End If
            dayLastDigit = Right(expDay, 1)

            ' Append a zero if month is single digit
            If Len(expMth) > 1 Then
                mthFirstDigit = Left(expMth, 1)
            Else
                mthFirstDigit = "0"
            End If
            mthLastDigit = Right(expMth, 1)


            ' For 2025, Right gives "25", so the year digits are "2" and "5"; the century is
            ' dropped and stripExpDate rebuilds only a two-digit year.
            yrFirstDigit = Left(Right(expYr, 2), 1)
            yrLastDigit = Right(expYr, 1)
            'Fill array
            expDateArray(0) = Hex(mthFirstDigit)
            expDateArray(1) = Hex(mthLastDigit)
            expDateArray(2) = Hex(dayFirstDigit)
            expDateArray(3) = Hex(dayLastDigit)
            expDateArray(4) = Hex(yrFirstDigit)
            expDateArray(5) = Hex(yrLastDigit)
        End If

        variableX = 0
        regKey = ""

        ReDim hexStr(5)

        ' Calculate registration code
        Try
            ' k = 1, 7, 13, 19, 25, 31 reads five-character blocks separated by one character, the
            ' 35-character dashed shape extractSerialNo returns; an empty or non-numeric block
            ' makes CLng throw and lands in the Catch.
            For k = 1 To 35 Step 6
                tmpSerialNumber = CLng(Mid(tmpSerialNo, k, 5))
                ' Example: block "12345" gives Sqrt 111.1, plus 1415 is 1526.1, Int is 1526, Hex
                ' is "5F6"; with month tens digit 0 the first group becomes "05F6".
                hexStr(variableX) = Hex(Int(Math.Sqrt(Val(tmpSerialNumber)) + 1415))
                variableX = variableX + 1
            Next k

            ' Format of key is xxxxx-xxxxx-xxxxx-xxxxx-xxxxx-xxxxx where first 30 digits are the hex of calculated serial & last 12 digits are expiration date
            For k = 0 To 5
                If k <> 5 Then
                    ' stripExpDate finds each group's leading date digit by looking just after
                    ' these dashes.
                    regKey = regKey & expDateArray(k) & hexStr(k) & "-"
                Else
                    regKey = regKey & expDateArray(k) & hexStr(k)
                End If
            Next k

            getRegKey = regKey
        Catch ex As Exception
            getRegKey = Nothing
            MsgBox("Error Creating Reg Key. Please check license and serial number")
        End Try
    End Function

    ''' <summary>
    ''' Decrypts with the shared provider and parses the second "|"-separated field as a date; an
    ''' empty input, a failed decryption or a single field leaves 1 Jan 1900.
    ''' </summary>
    Public Function expirationDate(ByVal registration As String) As Date
        Dim exp As New DateTime(1900, 1, 1)
        If Not String.IsNullOrEmpty(registration) Then
            Dim dec As String = DecryptData(registration)
            If Not String.IsNullOrEmpty(dec) Then
                Dim arr() As String = dec.Split("|")
                If arr.Count > 1 Then
                    ' When parsing fails TryParse overwrites exp with Date.MinValue, so callers
                    ' can receive either sentinel.
                    Date.TryParse(arr(1), exp)
                End If
            End If
        End If
        Return exp
    End Function

    ''' <summary>
    ''' Uses the late-bound Scripting.FileSystemObject COM object to read the volume serial of the
    ''' drive holding the application's base directory and returns it in hex; a drive that is not
    ''' ready gives -1, which Hex of a Long renders as sixteen F characters.
    ''' </summary>
    Public Function GetDriveSerialNumber() As String

        Dim fso = CreateObject("Scripting.FileSystemObject")
        Dim d = fso.GetDrive(fso.GetDriveName(System.AppDomain.CurrentDomain.BaseDirectory))
        Dim serial As Long
        With d
            If .IsReady Then
                serial = .SerialNumber
            Else
                serial = -1
            End If
        End With
        d = Nothing
        fso = Nothing

        Return Hex(serial)
    End Function

    ''' <summary>
    ''' Registry.GetValue yields Nothing when the key or value is absent, which the IsNullOrEmpty
    ''' checks treat as unlicensed.
    ''' </summary>
    Public Property strLicense() As String
        Get
            Return Microsoft.Win32.Registry.GetValue(registrationKeyPath, "LicenseID", Nothing)
        End Get
        Set(ByVal value As String)
            Microsoft.Win32.Registry.SetValue(registrationKeyPath, "LicenseID", value)
        End Set
    End Property
    ''' <summary>
    ''' Holds the six-group code that registered compares against a freshly generated key.
    ''' </summary>
    Public Property strRegistration() As String
        Get
            Return Microsoft.Win32.Registry.GetValue(registrationKeyPath, "RegistrationCode", Nothing)
        End Get
        Set(ByVal value As String)
            Microsoft.Win32.Registry.SetValue(registrationKeyPath, "RegistrationCode", value)
        End Set
    End Property

    ''' <summary>
    ''' Reads two-character hex pairs at positions 1, 4, 7, 10, 13 and 16, maps each pair p to p *
    ''' 5141 + 11108 (hexToDec("1415") is 5141 and Int(Sqrt(14.15)) is 3) and keeps the first five
    ''' digits; pair "1A" (26) gives 144774, kept as "14477".
    ''' </summary>
    Public Function extractSerialNo(ByVal macAdd As String) As String
        'Gets the mac address as an argument. Formats like 00-00-00-00-00-00

        Dim tmpStr, tmpHexStr As Object, variableX As Integer, tmpSerialNumber As Long
        Dim tmpHexArry
        Dim serialNo As String
        Dim i As Integer
        variableX = 0

        ReDim tmpHexArry(5)
        serialNo = ""

        ' On an undashed input such as a drive serial, characters at positions 3, 6, 9 and so on
        ' are skipped; pairs past the end are empty, hexToDec returns 0 for them, and the group
        ' becomes "11108".
        For i = 1 To 17 Step 3
            tmpStr = Mid(macAdd, i, 2)
            tmpHexArry(variableX) = hexToDec(CStr(tmpStr)) * hexToDec("1415") + 11111 - Int(Math.Sqrt(14.15))
            variableX = variableX + 1
        Next i

        ' Format of key is xxxxx-xxxxx-xxxxx-xxxxx-xxxxx-xxxxx
        For i = 0 To 5
            If i <> 5 Then
                serialNo = serialNo & Left(tmpHexArry(i), 5) & "-"
            Else
                serialNo = serialNo & Left(tmpHexArry(i), 5)
            End If
        Next i
        Return serialNo
    End Function

    ''' <summary>
    ''' Works from the rightmost character, multiplying each digit by 16 raised to its distance from
    ''' the right: "1415" gives 5 + 16 + 1024 + 4096 = 5141. A leading "-" negates the result and an
    ''' empty string gives 0.
    ''' </summary>
    Public Function hexToDec(ByVal hexNo As String) As Long
        Dim decNo As Long, cHex As String
        Dim length As Integer, iCount As Integer, lDec As Long, a As Integer
        Dim sign As Object

        If (Left(hexNo, 1)) = "-" Then
            sign = -1
            hexNo = Mid(hexNo, 2)
        Else
            sign = 1
        End If
        length = Len(hexNo)
        'Convert each digit to decimal and add
        For iCount = 0 To length - 1
            cHex = Mid(hexNo, length - iCount, 1)
            ' Only uppercase A to F are matched; lowercase letters fall through to the non-numeric
            ' branch.
            Select Case cHex
                Case "A"
                    a = 10
                Case "B"
                    a = 11
                Case "C"
                    a = 12
                Case "D"
                    a = 13
                Case "E"
                    a = 14
                Case "F"
                    a = 15
                Case Else
                    If IsNumeric(cHex) Then
                        a = Val(cHex)
                    Else
                        MsgBox("Improper character")
                        ' False converts to 0 in a Long, so after the message box one invalid
                        ' digit makes the whole result 0.
                        hexToDec = False
                        Exit Function
                    End If
            End Select
            ' calculate the digits times the base raised to its position
            lDec = a * (16 ^ iCount)
            decNo = decNo + lDec
        Next
        hexToDec = decNo * sign
    End Function

    ''' <summary>
    ''' Takes the first character of each dash-separated group and combines them in pairs as month,
    ''' day and two-digit year; groups starting 0, 3, 1, 5, 2, 5 give 3, 15 and 25, so the text
    ''' "3/15/25" is converted to a Date.
    ''' </summary>
    Public Function stripExpDate(ByVal regKey As String) As Date
        Dim tmpRegKey As String
        Dim startMarker As Integer, regKeyLen As Integer
        Dim tmpHexArry, tmpDate1, tmpDate2, tmpDate3, tmpMonth, tmpDay
        Dim variableK As Integer, variableV As Integer, i As Integer, j As Integer, tmpYear As Integer

        Try
            ' The leading dash lets the first group be found the same way as the others.
            tmpRegKey = "-" & regKey

            variableK = 0
            ReDim tmpHexArry(5)
            variableV = 1

            ' A seventh dash would index past tmpHexArry(5) and throw, ending in the 1900
            ' fallback.
            Do While InStr(variableV, tmpRegKey, "-") <> 0
                variableV = InStr(variableV, tmpRegKey, "-")

                variableV = variableV + 1
                tmpHexArry(variableK) = Mid(tmpRegKey, variableV, 1)
                variableK = variableK + 1
            Loop

            i = hexToDec(CStr(tmpHexArry(0))) * 10 + hexToDec(CStr(tmpHexArry(1)))
            j = hexToDec(CStr(tmpHexArry(2))) * 10 + hexToDec(CStr(tmpHexArry(3)))
            tmpYear = hexToDec(CStr(tmpHexArry(4))) * 10 + hexToDec(CStr(tmpHexArry(5)))

            Dim mydate As Date
            ' The string-to-Date conversion follows the current culture's date order and
            ' two-digit-year rule; under a day-first culture "3/15/25" fails to convert and the
            ' Catch returns 1 Jan 1900.
            mydate = i & "/" & j & "/" & tmpYear
            stripExpDate = mydate
        Catch ex As Exception
            Return New DateTime(1900, 1, 1)
        End Try
    End Function

    ''' <summary>
    ''' True only when regKey decrypts with the provider's current Key and IV and its first
    ''' "|"-separated field equals serialNo exactly; a failed decryption returns Nothing and gives
    ''' False.
    ''' </summary>
    Public Function regValidate(ByVal serialNo As String, ByVal regKey As String) As Boolean
        Dim decRegKey As String = DecryptData(regKey)
        If Not String.IsNullOrEmpty(decRegKey) AndAlso decRegKey.Split("|")(0) = serialNo Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Uses the same group layout as getRegKey, with the expiry set to the same day and month of
    ''' the year after startDate; an omitted startDate equals #12:00:00 AM#, so the current time is
    ''' used instead.
    ''' </summary>
    Public Function regKeyGen(ByVal serialNo As String _
                              , Optional ByVal dateValidation As Boolean = True _
                              , Optional ByVal startDate As Date = Nothing) As String
        'docstring: Generates a registration key for the computer to run the program. Expired after exp date.
        If startDate = #12:00:00 AM# Then
            startDate = Now()
        End If
        Dim j As Integer, variableX As Integer, tmpSerialNumber As Long
        Dim hexStr(5) As Object 'tmp string
        Dim tmpdayName As Integer, tmpDay As String, tmpMonthName As String, tmpMonth As Integer, tmpMonthFirst As String, _
            tmpjYear As String, tmpYear As Integer, tmpxYear As String, tmpzYear As String 'input search
        Dim tmpReturn1 As String 'string to send back

        ReDim hexStr(5)
        Dim expDateArray(5)
        If dateValidation = False Then
            expDateArray(0) = ""
            expDateArray(1) = ""
            expDateArray(2) = ""
            expDateArray(3) = ""
            expDateArray(4) = ""
            expDateArray(5) = ""
        Else
            ' tmpDay and tmpMonthName receive the day's tens and units digits, tmpMonthFirst and
            ' tmpjYear the month's, and tmpxYear and tmpzYear those of the following year; "dd"
            ' text such as "05" is stored as 5, so the length test applies.
            tmpdayName = startDate.ToString("dd")
            If Len(CStr(tmpdayName)) > 1 Then
                tmpDay = Left(CStr(tmpdayName), 1)
            Else
                tmpDay = "0"
            End If
            tmpMonthName = Right(CStr(tmpdayName), 1)
            tmpMonth = Month(startDate)
            If Len(CStr(tmpMonth)) > 1 Then
                tmpMonthFirst = Left(CStr(tmpMonth), 1)
            Else
                tmpMonthFirst = "0"
            End If
            tmpjYear = Right(CStr(tmpMonth), 1)
            ' Example: start 15 Mar 2024 gives digits 0, 3, 1, 5, 2, 5, which stripExpDate reads
            ' back as 3/15/25.
            tmpYear = Year(startDate) + 1
            tmpxYear = Mid(CStr(tmpYear), 3, 1)
            tmpzYear = Right(CStr(tmpYear), 1)
            expDateArray(0) = Hex(tmpMonthFirst)
            expDateArray(1) = Hex(tmpjYear)
            expDateArray(2) = Hex(tmpDay)
            expDateArray(3) = Hex(tmpMonthName)
            expDateArray(4) = Hex(tmpxYear)
            expDateArray(5) = Hex(tmpzYear)
        End If

        'extract Serial
        Dim tmpSerialNo As String = serialNo

        variableX = 0
        ' From here on, an error such as a non-numeric or empty block failing the implicit
        ' conversion to Long jumps to errorHandler, and the function returns Nothing after the
        ' message.
        On Error GoTo errorHandler
        For j = 1 To 35 Step 6
            tmpSerialNumber = Mid(tmpSerialNo, j, 5)
            hexStr(variableX) = Hex(Int(Math.Sqrt(Val(tmpSerialNumber)) + 1415))
            variableX = variableX + 1
        Next j

        For j = 0 To 5
            If j <> 5 Then
                tmpReturn1 = tmpReturn1 & expDateArray(j) & hexStr(j) & "-"
            Else
                tmpReturn1 = tmpReturn1 & expDateArray(j) & hexStr(j)
            End If
        Next j

        regKeyGen = tmpReturn1

        GoTo end_subname
errorHandler:
        MsgBox("Invalid Serial Number")
end_subname:
    End Function

    'Encryption functions

    Private Function TruncateHash(ByVal key As String,
                                  ByVal length As Integer) As Byte()

        ' Hashes the UTF-16 bytes of key with SHA-1 (20 bytes); ReDim Preserve keeps the leading
        ' bytes when length is smaller and appends zero bytes when larger, so 8 keeps the first 8
        ' and 24 adds 4 zeros.
        Dim sha1 As New SHA1CryptoServiceProvider

        ' Hash the key. 
        Dim keyBytes() As Byte =
            System.Text.Encoding.Unicode.GetBytes(key)
        Dim hash() As Byte = sha1.ComputeHash(keyBytes)

        ' Truncate or pad the hash. 
        ReDim Preserve hash(length - 1)
        Return hash
    End Function

    ''' <summary>
    ''' Encodes the text as UTF-16, encrypts it with the shared provider's current Key and IV and
    ''' returns Base64; only DecryptData with the same Key and IV reverses it.
    ''' </summary>
    Public Function EncryptData(ByVal plainText As String) As String

        Dim encryptedText As String = Nothing

        ' Convert the plaintext string to a byte array. 
        Dim plainBytes() As Byte =
            System.Text.Encoding.Unicode.GetBytes(plainText)

        ' Create the stream. 
        Using ms As New MemoryStream
            ' Create the encoder to write to the stream. 
            Using encStream As New CryptoStream(ms,
                TripleDes.CreateEncryptor(),
                System.Security.Cryptography.CryptoStreamMode.Write)

                ' Use the crypto stream to write the byte array to the stream.
                encStream.Write(plainBytes, 0, plainBytes.Length)
                ' Writes the padded final block; reading ms before this would miss the last bytes.
                encStream.FlushFinalBlock()

                ' Convert the encrypted stream to a printable string. 
                encryptedText = Convert.ToBase64String(ms.ToArray)

                encStream.Dispose()
            End Using
            ms.Dispose()
        End Using
        Return encryptedText
    End Function

    ''' <summary>
    ''' Reverses EncryptData; a null or invalid Base64 input, or data whose padding fails under the
    ''' current Key and IV, raises an exception that is caught, so callers receive Nothing.
    ''' </summary>
    Public Function DecryptData(ByVal encryptedText As String) As String

        Dim decryptedText As String = Nothing
        Try
            Dim encryptedBytes() As Byte = Convert.FromBase64String(encryptedText)

            ' Create the stream. 
            Using ms As New System.IO.MemoryStream()
                ' Create the decoder to write to the stream. 
                Using decStream As New System.Security.Cryptography.CryptoStream(ms,
                                                     TripleDes.CreateDecryptor(),
                                                     System.Security.Cryptography.CryptoStreamMode.Write)

                    ' Use the crypto stream to write the byte array to the stream.
                    decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
                    ' Padding is checked and removed here, which is where a mismatched Key or IV
                    ' typically surfaces as an exception.
                    decStream.FlushFinalBlock()

                    ' Convert the plaintext stream to a string. 
                    decryptedText = System.Text.Encoding.Unicode.GetString(ms.ToArray)

                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
        Return decryptedText
    End Function
End Module
