' Replaces ReStartAgent.exe, the program that restarts LoginWin after the server address was changed
' (Login.pbSettingOff_Click starts it from %ProgramFiles%\Milaria-ERP3\Login). It is not in the tree; this
' stand-in only records its command line, one line per start, in ReStartAgent.log beside itself, and exits.

Module Program

    Function Main(ByVal args() As String) As Integer
        Dim logFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Program).Assembly.Location), "ReStartAgent.log")
        IO.File.AppendAllText(logFile, String.Join(" ", args) & Environment.NewLine)
        Return 0
    End Function

End Module
