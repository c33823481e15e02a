' Stand-in for the kernel32 FreeConsole call, which Mono cannot load: it detaches this program
' from its console the way the real call does for a .NET program.
Public Class ConsoleManager
    ''' <summary>
    ''' Standard input, output and error no longer reach a console: reads return Nothing at once
    ''' and what is written goes nowhere.
    ''' </summary>
    Public Shared Function FreeConsole() As Boolean
        Console.SetIn(IO.TextReader.Null)
        Console.SetOut(IO.TextWriter.Null)
        Console.SetError(IO.TextWriter.Null)
        Return True
    End Function
End Class
