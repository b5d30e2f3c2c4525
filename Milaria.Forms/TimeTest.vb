''' <summary>
''' Shared timing spans and flags. clear sets both stored spans to zero and both flags to False, but
''' leaves tempTime as it is.
''' </summary>
Public Class TimeTest
    Public Shared tempTime As TimeSpan

    Public Shared tDBBinding As TimeSpan
    Public Shared tGridSaveStart As TimeSpan

    Public Shared doSave As Boolean = False
    Public Shared doTimeTest As Boolean = False

    Public Shared Sub clear()
        tDBBinding = Nothing
        tGridSaveStart = Nothing

        doSave = False
        doTimeTest = False
    End Sub
End Class
