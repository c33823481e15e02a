' Stand-in for the Windows scripting runtime's Scripting.FileSystemObject, which is not on this
' machine: only the members that GetDriveSerialNumber calls, answered from this system's mounts.
<Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject
    ''' <summary>The mount point of the file system that holds the path.</summary>
    Public Function GetDriveName(ByVal path As String) As String
        Return MountOf(path)(4)
    End Function

    Public Function GetDrive(ByVal driveName As String) As Drive
        Return New Drive(MountOf(driveName))
    End Function

    ''' <summary>The /proc/self/mountinfo line (split on spaces) of the deepest mount holding the path.</summary>
    Private Shared Function MountOf(ByVal path As String) As String()
        Dim full As String = IO.Path.GetFullPath(path).TrimEnd("/"c) & "/"
        Dim best As String() = Nothing
        For Each line As String In IO.File.ReadAllLines("/proc/self/mountinfo")
            Dim fields As String() = line.Split(" "c)
            Dim mountPoint As String = fields(4).Replace("\040", " ")
            If full.StartsWith(mountPoint.TrimEnd("/"c) & "/") AndAlso
               (best Is Nothing OrElse mountPoint.Length >= best(4).Length) Then
                fields(4) = mountPoint
                best = fields
            End If
        Next
        Return best
    End Function

    Public Class Drive
        Private ReadOnly mountFields As String()

        Friend Sub New(ByVal fields As String())
            mountFields = fields
        End Sub

        Public ReadOnly Property IsReady As Boolean
            Get
                Return New IO.DriveInfo(mountFields(4)).IsReady
            End Get
        End Property

        ''' <summary>The file system's device number (major:minor) as one number.</summary>
        Public ReadOnly Property SerialNumber As Long
            Get
                Dim device As String() = mountFields(2).Split(":"c)
                Return CLng(device(0)) * 1048576 + CLng(device(1))
            End Get
        End Property
    End Class
End Class
