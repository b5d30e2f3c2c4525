' Replaces UpdateProcessor.exe, the update/start program that is not in the tree:
' LoginWin starts it with a command line, and Czz_Ctl_RemotingConfig.deployasmCheck calls
' UpdateProcessor.Main(args) in-process. Both only record their arguments, one line each, in
' UpdateProcessor.log beside this assembly, so a run can be checked.

Public Class UpdateProcessor

    Public Shared Function Main(ByVal args() As String) As Boolean
        Record(String.Join(" ", args))
        Return True
    End Function

    Friend Shared Sub Record(ByVal line As String)
        Dim logFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(UpdateProcessor).Assembly.Location), "UpdateProcessor.log")
        IO.File.AppendAllText(logFile, line & Environment.NewLine)
    End Sub

End Class

Module Program

    Function Main(ByVal args() As String) As Integer
        UpdateProcessor.Record(String.Join(" ", args))
        Return 0
    End Function

End Module
