' Shows query results in an editable grid and tracks each data row's pending change in column 0:
' "I" for inserted, "U" for updated, "D" for deleted, empty for unchanged. SelectData fills the
' grid from the select business object and sets RowStatus to QUERY, or to QUERYX when nothing
' comes back. AddData and DeleteData only change these markers in the grid. SaveData turns the
' marked rows into one parameter string for the save business object and then replays a toolbar
' click so the grid is loaded again.
Imports System.Windows.Forms

Imports Milaria.Common
Imports Milaria.Common.Parameters
Imports Milaria.Common.ParametersInfo

Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Data

Imports Milaria.Common.AuthClient
Imports Milaria.Common.Message

'************************************************************************/
'* System      : COMMON                                                 */
'* Program     : Czz_uif_UpdateGrid_EIS Class                           */
'* Description : 従属帳表示 Form Class                                  */
'************************************************************************/

Public Class Czz_uif_UpdateGrid_EIS
    Inherits Czz_uif_Base_EIS

    Const ucME As String = "@Milaria.Forms.Czz_uif_UpdateGrid]"

#Region " Windows フォーム デザイナで生成されたコードです。 "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#End Region

#Region " Form の初期化 "

#Region " SelectData : データ検索 "

    Protected Overrides Sub SelectData()
        ' ************************************************************************************************
        '　改訂履歴 : 20100319 Create
        ' ************************************************************************************************
        Try
            Dim _DataSet As New DataSet
            Dim _Str As String

            _Str = Czz_Parameters.CreateParameters(True, False, False, False, False, False)
            ' When the parameter setting asks for it, the request string is shown in a dialog
            ' before it is sent.
            If Czz_Parameters.ShowParameterbeforeSubmit() Then ParameterXMLDialog.OpenDialog(_Str)
            ' Only Tables(0) is read afterwards, so the result is expected to arrive as the first
            ' table.
            Me._Czz_Biz_Select.SelectData(CD_DBINFO, _DataSet, "RESULT", _Str)
            ' An empty result clears the data rows, keeping the fixed header rows, and switches to
            ' new-entry mode (QUERYX).
            If _DataSet.Tables(0).Rows.Count = 0 Then
                ' 新規モード
                Me._KeyGrid.Rows.Count = Me._KeyGrid.Rows.Fixed
                Me.RowStatus = RowStatusEnum.QUERYX
            Else
                DataBindtoGrid(_DataSet.Tables(0), Me._KeyGrid)
                Me.RowStatus = RowStatusEnum.QUERY
            End If
            Me.Cursor = Cursors.Arrow
        Catch lex As SqlException
            ' SQL errors are passed on without the method-name wrapper that other exceptions get.
            Throw lex
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Throw New Exception("[SelectData" & ucME, ex)
        End Try
    End Sub

#End Region

#Region " SaveData : 画面保存処理 "

    Protected Overrides Sub SaveData()
        ' ************************************************************************************************
        '　改訂履歴：20090311 create
        ' ************************************************************************************************
        Dim _Str As String                          ' パラメータ文字列

        ' Gridの編集状態を終了する。
        _KeyGrid.FinishEditing()

        Try
            Dim _Insert As Boolean = False
            Dim _Delete As Boolean = False
            Dim _Update As Boolean = False

            ' データの変更状況チェック
            For i As Integer = _KeyGrid.Rows.Fixed To _KeyGrid.Rows.Count - 1
                If _KeyGrid(i, 0) = "I" Then
                    _Insert = True
                ElseIf _KeyGrid(i, 0) = "D" Then
                    _Delete = True
                ElseIf _KeyGrid(i, 0) = "U" Then
                    _Update = True
                End If
            Next

            ' The click arguments are built before saving so that the same button can be replayed
            ' afterwards, even when nothing needed saving.
            Dim _tbrButton As New System.Windows.Forms.ToolBarButtonClickEventArgs(tbrNavigator.Buttons(4))

            ' データに変更がある場合、保存処理の実行
            If _Insert Or _Delete Or _Update Then
                ' The flags go with the grid, so the parameter string covers only the kinds of
                ' change that actually occurred.
                _Str = Czz_Parameters.CreateParametersFromGrid(Me._KeyGrid, _Insert, _Delete, _Update)
                If Czz_Parameters.ShowParameterbeforeSubmit() Then ParameterXMLDialog.OpenDialog(_Str)
                Me._Czz_Biz_Save.SaveData(CD_DBINFO, _Str)
            End If
            ' 保存処理後の再検索処理
            Me.tbrNavigator_ButtonClick(Me, _tbrButton)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Throw New Exception("[SaveData" & ucME, ex)
        End Try
    End Sub

#End Region

#Region " AddData : データ登録 "

    Protected Overrides Sub AddData()
        ' ************************************************************************************************
        '　改訂履歴：20090311 create
        ' ************************************************************************************************
        Try
            ' New rows go in at the first data row, directly under the header, and take the "I"
            ' marker in column 0.
            Me._KeyGrid.Rows.Insert(Me._KeyGrid.Rows.Fixed)
            Me._KeyGrid(Me._KeyGrid.Rows.Fixed, 0) = "I"
            Me._KeyGrid.Select(Me._KeyGrid.Rows.Fixed, 1)

            ' Row 挿入時、全ての項目に初期値設定（required項目をチェックする為）
            For i As Short = 1 To Me._KeyGrid.Cols.Count - 1
                If Me._KeyGrid.Cols(i).DataType Is Nothing Then
                    Me._KeyGrid(Me._KeyGrid.Rows.Fixed, i) = ""
                Else
                    If Me._KeyGrid.Cols(i).DataType.ToString = "System.String" Or Me._KeyGrid.Cols(i).DataType.ToString = "System.DateTime" Then
                        Me._KeyGrid(Me._KeyGrid.Rows.Fixed, i) = ""
                    Else
                        Me._KeyGrid(Me._KeyGrid.Rows.Fixed, i) = 0
                    End If
                End If
            Next
        Catch ex As Exception
            Throw New Exception("[AddData" & ucME)
        End Try
    End Sub

#End Region

#Region " DeleteData : データ削除 "

    Protected Overrides Sub DeleteData()
        ' ************************************************************************************************
        '　改訂履歴：20090311 create
        ' ************************************************************************************************
        Try
            Dim i As Int32
            Dim _Col As Short
            Dim _Str As String

            ' Only the top row of the current selection is acted on.
            i = Me._KeyGrid.Selection.r1
            _Col = Me._KeyGrid.Selection.c1

            If i < 0 Then Exit Sub
            _Str = Me._KeyGrid(i, 0)
            ' Each call toggles the row's state, so deleting a row twice restores it. Unsaved
            ' inserts are removed outright, with nothing to undo.
            If _Str = "I" Then
                ' 新規データの削除
                Me._KeyGrid.Rows.Remove(i)
            ElseIf _Str = "D" Then
                ' 既存データの再有効処理
                If Me._KeyGrid.Rows(i).UserData = "UD" Then
                    Me._KeyGrid(i, 0) = "U"
                    Me._KeyGrid.Rows(i).UserData = Nothing
                Else
                    Me._KeyGrid(i, 0) = ""
                End If
            ElseIf _Str = "U" Then
                ' The update is remembered before the row is marked "D", so a second delete can
                ' restore it.
                Me._KeyGrid.Rows(i).UserData = "UD"
                Me._KeyGrid(i, 0) = "D"
            Else
                ' 新規データ以外
                Me._KeyGrid(i, 0) = "D"
            End If

            ' Once no data rows remain, Delete and Save are disabled.
            If Me._KeyGrid.Rows.Count = Me._KeyGrid.Rows.Fixed Then
                Me.tbbDelete.Enabled = False
                Me.tbbSave.Enabled = False
            End If
        Catch ex As Exception
            Throw New Exception("[DeleteData" & ucME)
        End Try
    End Sub

#End Region

#End Region

End Class
