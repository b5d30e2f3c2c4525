' Runs the screen's query and binds the first result table to _KeyGrid. RowStatus becomes QUERYX
' when the table is empty, QUERY when rows were bound and EQUERY on failure. The DataSet is local
' to SelectData, so nothing is kept for later re-sorting.
Imports C1.Win.C1FlexGrid
Imports Milaria.Common
Imports Milaria.Library.GlobalLibrary
Imports Milaria.Common.Message
Imports Milaria.Common.DataGrid


Partial Public Class Czz_uif_DisplayGrid_EIS

    Const ucME As String = "@Milaria.Forms.Czz_uif_DisplayGrid_EIS]"

    Protected Overrides Sub SelectData()

        Try

            ' Clear the DataSet.
            Dim ds As DataSet = New DataSet


            ' 조회조건  생성
            Dim parameters As String = Me.Czz_Parameters.CreateParameters(True, False, False, False, False, False)
            If Me.Czz_Parameters.ShowParameterbeforeSubmit Then
                Milaria.Common.ParameterXMLDialog.OpenDialog(parameters)
            End If

            _Czz_Biz_Select.SelectData(AuthClient.CD_DBINFO, ds, "RESULT", parameters)

            If ds.Tables(0).Rows.Count = 0 Then
                ' 조회원할 자료 존재 하지 않음..
                RowStatus = RowStatusEnum.QUERYX
            Else
                ' Bind the data to the grid.
                DataBindtoGrid(ds.Tables(0), _KeyGrid)

                ' popupform 에서 grid cell 찾기 하기 위하여
                RowStatus = RowStatusEnum.QUERY
            End If

        Catch ex As System.Exception
            ' The error is rethrown wrapped, with the original kept as the inner exception.
            RowStatus = RowStatusEnum.EQUERY
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Throw New System.Exception("[SelectData@Milaria.Forms.Czz_uif_DisplayGrid_EIS]", ex)
        End Try

    End Sub

    Public Sub New()
        InitializeComponent()

    End Sub

End Class
