Imports System.Data.SqlClient

' The tests' own SQL on the sample site's database (its connection string from the config the stand-in copies).
Friend Module TestDatabase
    ' SQL on the site's database, values as parameters @p0, @p1, ...
    Friend Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        Dim config As New Xml.XmlDocument
        config.Load("/MILARIA/CZZ/czz_SystemCode.Config")
        Using cn As New SqlConnection(config.DocumentElement("TELTAVAN").InnerText), cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Module
