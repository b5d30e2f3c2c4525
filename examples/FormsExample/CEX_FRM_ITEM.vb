Imports Milaria.Common

''' <summary>
''' 예제 품목 관리 화면: 조건(부서, 구분, 등록일, 최소 단가)으로 조회하고, 행 추가/수정/삭제 후 저장한다.
''' 선택한 행의 첨부 파일을 바꾸면 그 행이 수정(U) 되고, 저장할 때 파일을 올린다.
''' </summary>
Public Class CEX_FRM_ITEM

    Private Const ucME As String = "@FormsExample.CEX_FRM_ITEM]"

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        _KeyGrid = grdData
        _Czz_Biz_Select = New CEX_Biz_Item_Select
        _Czz_Biz_Save = New CEX_Biz_Item_Save

        ' 조회 조건 / 저장 파라메터 (저장 값은 같은 이름의 Grid 열에서 읽는다)
        Dim oSelect As New ParametersInfo
        oSelect.Add("@CD_DEPT", ParameterDirection.Input, 0, 0, 10, SqlDbType.VarChar)
        oSelect.Add("@TY_ITEM", ParameterDirection.Input, 0, 0, 2, SqlDbType.VarChar)
        oSelect.Add("@DT_FROM", ParameterDirection.Input, 0, 0, 8, SqlDbType.VarChar)
        oSelect.Add("@AM_MIN", ParameterDirection.Input, 15, 2, 0, SqlDbType.Decimal)
        Czz_Parameters.SelectParameters = oSelect
        Czz_Parameters.InsertParameters = fnItemParameters()
        Czz_Parameters.UpdateParameters = fnItemParameters()
        Dim oDelete As New ParametersInfo
        oDelete.Add("@CD_ITEM", ParameterDirection.Input, 0, 0, 10, SqlDbType.VarChar)
        Czz_Parameters.DeleteParameters = oDelete
    End Sub

    Private Function fnItemParameters() As ParametersInfo
        Dim oParams As New ParametersInfo
        oParams.Add("@CD_ITEM", ParameterDirection.Input, 0, 0, 10, SqlDbType.VarChar)
        oParams.Add("@NM_ITEM", ParameterDirection.Input, 0, 0, 50, SqlDbType.VarChar)
        oParams.Add("@TY_ITEM", ParameterDirection.Input, 0, 0, 2, SqlDbType.VarChar)
        oParams.Add("@DT_REG", ParameterDirection.Input, 0, 0, 8, SqlDbType.VarChar)
        oParams.Add("@AM_PRICE", ParameterDirection.Input, 15, 2, 0, SqlDbType.Decimal)
        oParams.Add("@CD_DEPT", ParameterDirection.Input, 0, 0, 10, SqlDbType.VarChar)
        oParams.Add("@NM_FILE", ParameterDirection.Input, 0, 0, 200, SqlDbType.VarChar)
        Return oParams
    End Function

    Private Sub CEX_FRM_ITEM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        fndDept.SpName = "SCEX_DEPT_CODEFIND"
        cboType.SPname = "SCEX_ITEMTYPE_SELECT"
        cboType.UseEmptyItem = True
        cboType.sbComboSelect()
        ftpFile.strModuleFilePath = "/CEX"
    End Sub

    '조회 조건 값
    Private Sub Czz_Parameters_SetParameter(ByVal sender As Object, ByVal e As SetParameterEventArgs) Handles Czz_Parameters.SetParameter
        If e.RowData.RowState <> ParameterTypeEnum.Select Then Exit Sub
        e.RowData.Parameters(0).Value = fndDept.FindText
        e.RowData.Parameters(1).Value = cboType.GetSelectedValue()
        e.RowData.Parameters(2).Value = calDtFrom.TextInCalendar.Replace("-", "")
        e.RowData.Parameters(3).Value = amtMin.NumericValue
    End Sub

    '선택한 행의 첨부 파일명 표시
    Private Sub grdData_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdData.RowColChange
        If grdData.Row < grdData.Rows.Fixed Then Exit Sub
        ftpFile.txtNM_FileName.Text = CStr(grdData(grdData.Row, 7))
        ' 서버 경로: FinalWork 가 올린 곳 (모듈 폴더 + 파일명)
        ftpFile.strServerFilePath = If(ftpFile.txtNM_FileName.Text = "", "", ftpFile.strModuleFilePath & "\" & ftpFile.txtNM_FileName.Text)
    End Sub

    '첨부 파일을 바꾸면 그 행을 수정(U)으로 표시
    Private Sub ftpFile_FileChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ftpFile.ChangedFile
        If grdData.Row < grdData.Rows.Fixed Then Exit Sub
        grdData(grdData.Row, 7) = ftpFile.txtNM_FileName.Text
        If CStr(grdData(grdData.Row, 0)) = "" Then
            grdData(grdData.Row, 0) = "U"
            RowStatus = RowStatusEnum.UPDATE
        End If
    End Sub

    'Excel 버튼(Ctrl+E): Grid 메뉴의 "엑셀다운로드" 와 같이 grdData 를 엑셀로 내린다.
    Protected Overrides Sub ExcelData()
        Dim oExcel As New Czz_Ctl_Excel
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = grdData
        Try
            oExcel.Initial(True)
            oExcel.GridToExcel4("", "", oGrid, True, Czz_Ctl_Excel.ExcelDownMode.Title_Value_Box, True, True)
        Finally
            oExcel.FinishExcel()
        End Try
    End Sub

    '저장 전에 바뀐 첨부 파일을 올린다.
    Private Sub CEX_FRM_ITEM_BeforeSaveData(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BeforeSaveData
        If ftpFile.boolChangeFile Then ftpFile.FinalWork()
    End Sub

End Class
