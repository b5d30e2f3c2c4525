''' <summary>
''' On load, a 10 ms timer adds its interval to a running count on each tick and shows that count on
''' the progress bar.
''' </summary>
Public Class Chk_Process


    Public ip As String
    Public port As Integer

    Private Sub Chk_Process_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Timer1.Interval = 10
            Timer1.Start()
        Catch ex As Exception

        End Try


    End Sub

    Dim i As Integer = 0
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        i += Timer1.Interval
        ' Past Maximum the bar keeps its last value, because setting Value above Maximum would
        ' throw.
        If i > ProgressBar1.Maximum Then

        Else
            ProgressBar1.Value = i
        End If

    End Sub


End Class
