' Wraps a stored-procedure lookup. On construction it reads the procedure's parameter list from
' the selected database, builds a typed parameter set from it, and creates one dialog that is
' reused for every search. FindCode and FindCodeTable run the procedure with the caller's search
' text. When exactly one row comes back and DialogShowAlways is False, they return that row at
' once; otherwise they pass the rows to the dialog and read back the user's choice. Parameter
' values come from the SetParameter handlers of the two parameter controls, so nTyGubun, the
' search text, UserData and Parameters must already hold their values when a query runs.
Imports system
Imports System.Data
Imports System.Text
Imports System.Windows.Forms

Imports Milaria.Library.UILibrary
Imports Milaria.Library.GlobalLibrary
Imports Milaria.Common.Cryptography


Public Class Czz_Ctl_DBCodeFind

	Private SelectDB As String       '선택 DB
	''' <summary>
	''' Shown in place of any column that CryptCols marks as SHA512, since a hashed value cannot be
	''' turned back into text.
	''' </summary>
	Protected Const PASSWORDTEXT As String = "********"

	Private strSpName As String

	Private strTitle As String

	''' <summary>
	''' Created once in the constructor and reused, so settings copied onto it persist between
	''' searches unless they are overwritten.
	''' </summary>
	Private dx As Czz_Ctl_DBCodeFind_Dlg

	''' <summary>
	''' Holds the procedure's parameter metadata, one row per parameter with COLUMN_NAME, TYPE_NAME
	''' and COLUMN_TYPE. The search result is kept separately in a local DataSet of the same name.
	''' </summary>
	Private paramDs As DataSet
	Friend arrList As ArrayList
	Friend CFResultDataTB As DataTable

	Public Parameters As CodeFindParameters

	Public GridTreeFind As Boolean
	Public GridTreeExpand As Integer
	Public GridTreeColor As Boolean

	Public GridColVisible() As Boolean
	Public GridHeadTitle() As String
	Public GridColSize() As Integer
	Public GridColDataType() As System.Type
	Public GridColFormat() As String

	Public CboFindList() As String

	Public DialogShowAlways As Boolean
	Public ControlforDialogPosition As Windows.Forms.Control

	Friend DialogMaxSize As System.Drawing.Size
	Public AutoWidth As Boolean
	Public DialogHeight As Integer
	Public DialogWidth As Integer

	Public DialogNumberOfDataOnGrid As Integer

	Public UserData() As String

	Private _Czz_Biz_Select As Milaria.Business.Czz_Biz_Select
	Friend WithEvents Czz_Parameters As Czz_Ctl_Parameters
	Friend WithEvents Czz_Parameters1 As Czz_Ctl_Parameters

	Private strFindText As String

	Public nTyGubun As Integer 'TY_GUBUN

	Public gridCount As Boolean

	''' <summary>
	''' Keys are 1-based column numbers; the value says how that column is turned back into display
	''' text.
	''' </summary>
	Public CryptCols As System.Collections.Generic.Dictionary(Of Integer, Czz_Enum_CryptographyType)
	Public EncrytTypeFindText As Czz_Enum_CryptographyType '검색어 암호화 타입

	''' <summary>
	''' 조회 SP, 다이얼로그 제목, 조회 DB로 코드파인드를 만들고 SP의 파라미터 정보를 읽어 둔다.
	''' </summary>
	Public Sub New(ByVal spName As String, ByVal title As String, ByVal db As String)
		strSpName = spName
		strTitle = title
		SelectDB = db

		' These objects must exist before the setup calls below, because the metadata query fills
		' paramDs and raises the SetParameter handlers.
		Parameters = New CodeFindParameters
		arrList = New ArrayList
		CFResultDataTB = New DataTable
		paramDs = New DataSet
		DialogShowAlways = True

		_Czz_Biz_Select = New Milaria.Business.Czz_Biz_CodeFind_Select
		Czz_Parameters = New Czz_Ctl_Parameters
		Czz_Parameters1 = New Czz_Ctl_Parameters

		'-SP 파라미터 정보 조회
		sbFormInitSetting()
		SelectParamData()
		sbFormInitSetting1()

		dx = New Czz_Ctl_DBCodeFind_Dlg(Me, strSpName, strTitle)
	End Sub

	''' <summary>
	''' Forwards to the dialog, so it works only after the constructor has created dx.
	''' </summary>
	Public Property GridTextAlignEnum() As C1.Win.C1FlexGrid.TextAlignEnum()
		Get
			Return dx.GridTextAlignEnum
		End Get
		Set(ByVal value As C1.Win.C1FlexGrid.TextAlignEnum())
			dx.GridTextAlignEnum = value
		End Set
	End Property

	''' <summary>
	''' Declares the single input used by the metadata query. Its value, the procedure name, is
	''' filled in Czz_Parameters_SetParameter.
	''' </summary>
	Private Sub sbFormInitSetting()

		Try

			Dim Params As New ParametersInfo

			With Params
				.Add("@procedure_name", ParameterDirection.Input, 0, 0, 0, SqlDbType.NVarChar)
			End With

			Czz_Parameters.SelectParameters = Params

		Catch ex As Exception
			Czz_Ctl_Message.DisplayMsg(ex, "[sbFormInitSetting@Czz_Ctl_DBCodeFind]")
		End Try

	End Sub

	Private Sub sbFormInitSetting1()

		Try
			' Nothing is built if the metadata query produced no table, and Czz_Parameters1 then
			' keeps no parameter list.
			If Me.paramDs.Tables.Count = 0 Then Exit Sub
			Dim Params As New ParametersInfo

			Dim dbType As SqlDbType

			Dim typeName As String
			If Me.paramDs.Tables(0).Rows.Count > 0 Then
				With Params
					For i As Integer = 0 To Me.paramDs.Tables(0).Rows.Count - 1

						' Rows with COLUMN_TYPE 5 are skipped. The handler maps metadata row i to
						' parameter i-1, which lines up only when row 0 is the one row left out
						' here.
						If Me.paramDs.Tables(0).Rows(i).Item("COLUMN_TYPE") <> 5 Then
							typeName = CStr(Me.paramDs.Tables(0).Rows(i).Item("TYPE_NAME")).ToUpper
							If typeName = "INT" Then
								dbType = System.Data.SqlDbType.Int
							ElseIf typeName = "TINYINT" Then
								dbType = System.Data.SqlDbType.TinyInt
							ElseIf typeName = "CHAR" Then
								dbType = System.Data.SqlDbType.Char
							ElseIf typeName = "VARCHAR" Then
								dbType = System.Data.SqlDbType.VarChar
							Else
								dbType = System.Data.SqlDbType.VarChar
							End If

							.Add(CStr(Me.paramDs.Tables(0).Rows(i).Item("COLUMN_NAME")), ParameterDirection.Input, 0, 0, 0, dbType)
						End If
					Next
				End With

				Czz_Parameters1.SelectParameters = Params
			End If
		Catch ex As Exception
			Czz_Ctl_Message.DisplayMsg(ex, "[sbFormInitSetting@Czz_Ctl_DBCodeFind]")
		End Try

	End Sub

	Private Function openDlg(ByVal strFindText As String, ByVal ds As DataSet) As String()

		Dim returnData() As String
		Dim i As Integer
		Try
			' An empty array is returned if the user cancels; FindCode turns it into Nothing.
			ReDim returnData(-1)

			dx.CryptCols = Me.CryptCols
			dx.EncrytTypeFindText = Me.EncrytTypeFindText

			' Both branches use manual placement: at the mouse pointer, or at the screen position
			' of the given control.
			If ControlforDialogPosition Is Nothing Then
				dx.StartPosition = FormStartPosition.Manual
				dx.Location = System.Windows.Forms.Cursor.Position
			Else
				dx.StartPosition = FormStartPosition.Manual
				dx.Location = ControlPositionatScreen(ControlforDialogPosition)
			End If

			dx.strFindText = strFindText
			' nTyGubun 1 and 2 map to combo indexes 0 and 1; 0 is taken as 2, as the dialog's Load takes it.
			dx.cboFind.SelectedIndex = If(nTyGubun = 0, 2, nTyGubun) - 1

			dx.UserData = Me.UserData

			dx.paramDs = Me.paramDs
			dx.dataDs = ds

			dx.GridHeadTitle = Me.GridHeadTitle
			dx.GridColSize = Me.GridColSize

			dx.GridColVisible = Me.GridColVisible

			dx.GridTreeFind = Me.GridTreeFind
			dx.GridTreeExpand = Me.GridTreeExpand
			dx.GridTreeColor = Me.GridTreeColor

			dx.cboFindList = Me.CboFindList

			dx.GridColDataType = Me.GridColDataType
			dx.GridColFormat = Me.GridColFormat

			dx.Height = Me.DialogHeight
			dx.Width = Me.DialogWidth
			dx.AutoWidth = Me.AutoWidth

			dx.MaximumSize = DialogMaxSize

			dx.DialogNumberOfDataOnGrid = Me.DialogNumberOfDataOnGrid

			dx.Parameters = Parameters
			dx.gridCount = gridCount

			' Cleared before the dialog opens so that whatever arrList holds after OK belongs only
			' to this selection.
			arrList.Clear()
			' OK is disabled when there are no rows, so an empty search can only be cancelled.
			If ds.Tables(0).Rows.Count < 1 Then
				dx.btnOk.Enabled = False
			Else
				dx.btnOk.Enabled = True
			End If


			dx.nTyGubun = Me.nTyGubun
			If dx.ShowDialog() = DialogResult.OK Then
				ReDim returnData(arrList.Count - 1)

				For i = 0 To arrList.Count - 1
					returnData(i) = arrList(i)
				Next

			End If
			' Clears the search box so that the reused dialog opens blank next time.
			dx.txtFind.Text = ""

			Return returnData

		Catch ex As Exception
			Czz_Ctl_Message.DisplayMsg(ex, "[openDlg@Czz_Ctl_DBCodeFind]")
		End Try
	End Function

	Private Function openDlgList(ByVal strFindText As String, ByVal ds As DataSet) As DataTable

		Try
			Dim result(-1)() As String
			Dim i As Integer
			dx.CryptCols = Me.CryptCols
			dx.EncrytTypeFindText = Me.EncrytTypeFindText
			If ControlforDialogPosition Is Nothing Then
				dx.StartPosition = FormStartPosition.Manual
				dx.Location = System.Windows.Forms.Cursor.Position
			Else
				dx.StartPosition = FormStartPosition.Manual
				dx.Location = ControlPositionatScreen(ControlforDialogPosition)
			End If
			' Switches the dialog to multi-row selection. This call does not set the flag back
			' afterwards.
			dx.YN_MultiRowSel = True

			dx.strFindText = strFindText
			dx.cboFind.SelectedIndex = If(nTyGubun = 0, 2, nTyGubun) - 1


			dx.UserData = Me.UserData

			dx.paramDs = Me.paramDs
			dx.dataDs = ds

			dx.GridHeadTitle = Me.GridHeadTitle
			dx.GridColSize = Me.GridColSize

			dx.GridColVisible = Me.GridColVisible

			dx.GridTreeFind = Me.GridTreeFind
			dx.GridTreeExpand = Me.GridTreeExpand
			dx.GridTreeColor = Me.GridTreeColor

			dx.cboFindList = Me.CboFindList

			dx.Height = Me.DialogHeight
			dx.Width = Me.DialogWidth
			dx.AutoWidth = Me.AutoWidth

			dx.MaximumSize = DialogMaxSize

			dx.DialogNumberOfDataOnGrid = Me.DialogNumberOfDataOnGrid

			dx.Parameters = Parameters
			dx.gridCount = gridCount
			i = 0
			' CFResultDataTB is cleared and returned whatever the dialog result is; after Cancel
			' the caller gets an empty table, which FindCodeTable turns into Nothing.
			Me.CFResultDataTB.Clear()
			If ds.Tables(0).Rows.Count < 1 Then
				dx.btnOk.Enabled = False
			Else
				dx.btnOk.Enabled = True
			End If

			dx.nTyGubun = Me.nTyGubun
			If dx.ShowDialog() = DialogResult.OK Then

			End If

			dx.txtFind.Text = ""

			Return CFResultDataTB

		Catch ex As Exception
			Czz_Ctl_Message.DisplayMsg(ex, "[openDlgList@Czz_Ctl_DBCodeFind]")
		End Try
	End Function
	Public Function FindCode() As String()
		Return FindCode("")
	End Function
	Public Function FindCode(ByVal strFindText As String) As String()

		Try
			Dim strReturnVal() As String

			Dim paramDs As DataSet
			Dim iLoop As Integer

			' Stored upper-cased and trimmed, because the @VALUE parameter is taken from this
			' field, not from the argument.
			Me.strFindText = strFindText.ToUpper.Trim

			' The type flag follows the first character: 2 if it takes two bytes in code page 949,
			' otherwise 1. An empty search keeps the previous nTyGubun.
			If Len(strFindText) > 0 Then
				If Encoding.GetEncoding(949).GetByteCount(strFindText.Chars(0)) = 2 Then
					nTyGubun = 2
				Else
					nTyGubun = 1
				End If
			End If

			paramDs = New DataSet

			' For this one database name the last argument is an empty string; every other
			' database passes its own name again.
			If SelectDB = "CUBECON" Then
				_Czz_Biz_Select.SelectData("CUBECON", paramDs, "", Czz_Parameters1.CreateParameters(True, False, False, False, False, False), strSpName, "")
			Else
				_Czz_Biz_Select.SelectData(SelectDB, paramDs, "", Czz_Parameters1.CreateParameters(True, False, False, False, False, False), strSpName, SelectDB)
			End If

			ReDim strReturnVal(-1)

			' With no rows and DialogShowAlways False, the user gets a warning and the caller gets
			' Nothing.
			If paramDs.Tables(0).Rows.Count < 1 And Me.DialogShowAlways = False Then
				Czz_Ctl_Message.DisplayMsg("검색된 자료가 없습니다.", MsgBoxType_enum.W)
				Return Nothing
			End If


			' The metadata rows minus five must equal the UserData count: one row left out of the
			' parameters plus four reserved names. For example, 7 metadata rows need exactly 2
			' UserData values.
			If Me.UserData Is Nothing And Me.paramDs.Tables(0).Rows.Count > 5 Then
				Czz_Ctl_Message.DisplayMsg("UserData에 값을 넣어 주셔야 합니다.")
				Return CType(strReturnVal, String())

			ElseIf Me.UserData IsNot Nothing Then
				If Me.paramDs.Tables(0).Rows.Count - 5 <> UserData.Length Then
					Czz_Ctl_Message.DisplayMsg("UserData에 값을 넣어 주셔야 합니다.")
					Return CType(strReturnVal, String())
				End If
			End If

			' Direct return: the single row's columns are copied out as strings, in order, without
			' showing the dialog.
			If paramDs.Tables(0).Rows.Count = 1 And Me.DialogShowAlways = False Then
				gridCount = True

				ReDim strReturnVal(paramDs.Tables(0).Columns.Count - 1)

				For iLoop = 0 To paramDs.Tables(0).Columns.Count - 1
					' CryptCols keys are 1-based column numbers, so column iLoop is looked up as
					' iLoop + 1. Each listed column is decrypted by its own type in the dictionary,
					' as the dialog's grid does.
					If CryptCols.ContainsKey(iLoop + 1) = True Then
						Select Case CryptCols(iLoop + 1)
							Case Czz_Enum_CryptographyType.AES_128
								strReturnVal(iLoop) = Czz_Lib_Cryptography.GetAESDecrypt(paramDs.Tables(0).Rows(0)(iLoop))
							Case Czz_Enum_CryptographyType.SHA512
								strReturnVal(iLoop) = PASSWORDTEXT
							Case Czz_Enum_CryptographyType.TEXT_PLAIN
								strReturnVal(iLoop) = paramDs.Tables(0).Rows(0)(iLoop)
						End Select
					Else
						strReturnVal(iLoop) = CType(paramDs.Tables(0).Rows(0)(iLoop), String)
					End If
				Next

			ElseIf paramDs.Tables(0).Rows.Count = 1 And Me.DialogShowAlways = True _
			Or paramDs.Tables(0).Rows.Count > 1 Then
				gridCount = True
				strReturnVal = openDlg(strFindText, paramDs)

			ElseIf paramDs.Tables(0).Rows.Count = 0 Then
				gridCount = False
				strReturnVal = openDlg(strFindText, paramDs)
			End If

			' An empty result is normalised to Nothing, so callers test only for Nothing.
			If strReturnVal IsNot Nothing AndAlso strReturnVal.Length() < 1 Then
				strReturnVal = Nothing
			End If

			FindCode = strReturnVal

		Catch ex As Exception
			Czz_Ctl_Message.DisplayMsg(ex, "[FindCode@Czz_Ctl_DBCodeFind]")
		End Try

	End Function
	Public Function FindCodeTable() As DataTable
		Return FindCodeTable("")
	End Function
	Public Function FindCodeTable(ByVal strFindText As String) As DataTable

		Try


			Dim paramDs As DataSet
			Dim iLoop As Integer

			' Only upper-cased here, not trimmed as in FindCode.
			Me.strFindText = strFindText.ToUpper

			If Len(strFindText) > 0 Then
				If Encoding.GetEncoding(949).GetByteCount(strFindText.Chars(0)) = 2 Then
					nTyGubun = 2
				Else
					nTyGubun = 1
				End If
			End If

			paramDs = New DataSet

			If SelectDB = "CUBECON" Then
				_Czz_Biz_Select.SelectData("CUBECON", paramDs, "", Czz_Parameters1.CreateParameters(True, False, False, False, False, False), strSpName, "")
			Else
				_Czz_Biz_Select.SelectData(SelectDB, paramDs, "", Czz_Parameters1.CreateParameters(True, False, False, False, False, False), strSpName, SelectDB)
			End If

			Dim returnDT As New DataTable

			If paramDs.Tables(0).Rows.Count < 1 And Me.DialogShowAlways = False Then
				Return Nothing
			End If

			If Me.UserData Is Nothing And Me.paramDs.Tables(0).Rows.Count > 5 Then
				Czz_Ctl_Message.DisplayMsg("UserData에 값을 넣어 주셔야 합니다.")
				Return returnDT

			ElseIf Me.UserData IsNot Nothing Then
				If Me.paramDs.Tables(0).Rows.Count - 5 <> UserData.Length Then
					Czz_Ctl_Message.DisplayMsg("UserData에 값을 넣어 주셔야 합니다.")
					Return returnDT
				End If
			End If

			If paramDs.Tables(0).Rows.Count = 1 And Me.DialogShowAlways = False Then
				gridCount = True
				' The query's own table is returned, and its single row is decrypted or masked in
				' place.
				returnDT = paramDs.Tables(0)

				For iLoop = 0 To paramDs.Tables(0).Columns.Count - 1
					If CryptCols.ContainsKey(iLoop + 1) = True Then
						Select Case CryptCols(iLoop + 1)
							Case Czz_Enum_CryptographyType.AES_128
								paramDs.Tables(0).Rows(0)(iLoop) = Czz_Lib_Cryptography.GetAESDecrypt(paramDs.Tables(0).Rows(0)(iLoop))
							Case Czz_Enum_CryptographyType.SHA512
								paramDs.Tables(0).Rows(0)(iLoop) = PASSWORDTEXT
							Case Czz_Enum_CryptographyType.TEXT_PLAIN
						End Select
					End If
				Next

			ElseIf paramDs.Tables(0).Rows.Count = 1 And Me.DialogShowAlways = True _
			Or paramDs.Tables(0).Rows.Count > 1 Then
				gridCount = True
				returnDT = openDlgList(strFindText, paramDs)

			ElseIf paramDs.Tables(0).Rows.Count = 0 Then
				gridCount = False
				returnDT = openDlgList(strFindText, paramDs)

			End If

			If returnDT IsNot Nothing AndAlso returnDT.Rows.Count() < 1 Then
				returnDT = Nothing
			End If

			FindCodeTable = returnDT

		Catch ex As Exception
			Czz_Ctl_Message.DisplayMsg(ex, "[FindCode@Czz_Ctl_DBCodeFind]")
		End Try

	End Function

	Private Sub SelectParamData()

		Try
			Dim paramList() As String

			ReDim paramList(0)
			paramList(0) = Czz_Parameters.CreateParameters(True, False, False, False, False, False)

			If SelectDB IsNot Nothing Then
				_Czz_Biz_Select.SelectData(SelectDB, paramDs, "", paramList, SelectDB)
			End If
		Catch ex As Exception
			Czz_Ctl_Message.DisplayMsg(ex, "[SelectParamData@Czz_Ctl_DBCodeFind]")
		End Try

	End Sub

	Private Sub Czz_Parameters_SetParameter(ByVal sender As Object, ByVal e As Milaria.Common.SetParameterEventArgs) Handles Czz_Parameters.SetParameter

		Try
			With e
				Select Case .RowData.RowState
					Case ParameterTypeEnum.InEqualize
						' Supplies the procedure name to the metadata query's only input.
						.RowData.Parameters(0).Value = strSpName
				End Select
			End With
		Catch ex As Exception
			Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Parameters_SetParameter@Czz_Ctl_DBCodeFind]")
		End Try

	End Sub

	Private Sub Czz_Parameters1_SetParameter(ByVal sender As Object, ByVal e As SetParameterEventArgs) Handles Czz_Parameters1.SetParameter

		Try
			With e

				Select Case .RowData.RowState
					Case ParameterTypeEnum.InEqualize
						Dim yn_userData As Integer = 0
						Dim yn_Param As Boolean = False

						' The same UserData count check as in FindCode. When it fails, no values
						' are assigned.
						If Me.UserData IsNot Nothing AndAlso Me.paramDs.Tables(0).Rows.Count - 5 <> UserData.Length Then
							Czz_Ctl_Message.DisplayMsg("UserData에 값을 넣어 주셔야 합니다.")
							Return
						End If

						' When exactly four named parameters are registered through ParamAdd, each
						' metadata row is matched by name to its role; otherwise the fixed names
						' @TY_GUBUN, @CN_ROW, @VALUE and @MIN_VALUE are used.
						If Me.Parameters IsNot Nothing AndAlso Me.Parameters.Count = 4 Then

							' Starts at row 1 because row 0 has no matching parameter; row i fills
							' parameter i-1.
							For i As Integer = 1 To paramDs.Tables(0).Rows.Count - 1

								For Each param As CodeFindParameter In Parameters

									If paramDs.Tables(0).Rows(i)("COLUMN_NAME") = param.ParamName Then
										yn_Param = True
										Select Case param.ParamType
											' A parameter registered as NONE is matched, so it
											' takes no UserData value, but it is also left unset.
											Case CFParamType.NONE
											Case CFParamType.TY_GUBUN
												.RowData.Parameters(i - 1).Value = nTyGubun
												' Continue For moves on to the next registered name.
												' yn_Param stays True, so the row does not consume a
												' UserData value.
												Continue For
											Case CFParamType.CN_ROW
												.RowData.Parameters(i - 1).Value = Me.DialogNumberOfDataOnGrid
												Continue For
											Case CFParamType.VALUE
												' An empty search text is passed through unchanged
												' rather than encrypted or hashed.
												If strFindText <> "" Then

													Select Case EncrytTypeFindText
														Case Czz_Enum_CryptographyType.AES_128
															.RowData.Parameters(i - 1).Value = Czz_Lib_Cryptography.GetAESEncrypt(strFindText)
														Case Czz_Enum_CryptographyType.SHA512
															.RowData.Parameters(i - 1).Value = Czz_Lib_Cryptography.GetSHA512(strFindText)
														Case Czz_Enum_CryptographyType.TEXT_PLAIN
															.RowData.Parameters(i - 1).Value = strFindText
													End Select

												Else
													.RowData.Parameters(i - 1).Value = strFindText
												End If

												Continue For
											Case CFParamType.MIN_VALUE
												.RowData.Parameters(i - 1).Value = ""
												Continue For
										End Select

									End If
								Next

								' A row that matched no registered name takes the next UserData
								' value, in metadata order. For example, with rows @TY_GUBUN, @A
								' and @B and only @TY_GUBUN registered, @A gets UserData(0) and @B
								' gets UserData(1).
								If yn_Param = False Then
									.RowData.Parameters(i - 1).Value = Me.UserData(yn_userData)
									yn_userData = yn_userData + 1
								Else
									yn_Param = False
								End If
							Next
						Else
							Dim paramStr As String
							For i As Integer = 1 To paramDs.Tables(0).Rows.Count - 1

								paramStr = paramDs.Tables(0).Rows(i)("COLUMN_NAME").ToString

								If paramStr = "@TY_GUBUN" Then
									.RowData.Parameters(i - 1).Value = nTyGubun
								ElseIf paramStr = "@CN_ROW" Then
									.RowData.Parameters(i - 1).Value = Me.DialogNumberOfDataOnGrid

								ElseIf paramStr = "@VALUE" Then
									If strFindText <> "" Then

										Select Case EncrytTypeFindText
											Case Czz_Enum_CryptographyType.AES_128
												.RowData.Parameters(i - 1).Value = Czz_Lib_Cryptography.GetAESEncrypt(strFindText)
											Case Czz_Enum_CryptographyType.SHA512
												.RowData.Parameters(i - 1).Value = Czz_Lib_Cryptography.GetSHA512(strFindText)
											Case Czz_Enum_CryptographyType.TEXT_PLAIN
												.RowData.Parameters(i - 1).Value = strFindText
										End Select

									Else
										.RowData.Parameters(i - 1).Value = strFindText
									End If
								ElseIf paramStr = "@MIN_VALUE" Then
									' The minimum-value parameter is always sent as an empty
									' string.
									.RowData.Parameters(i - 1).Value = ""
								Else
									' Any unrecognised parameter name takes the next UserData
									' value, in the order the metadata lists them.
									.RowData.Parameters(i - 1).Value = Me.UserData(yn_userData)
									yn_userData = yn_userData + 1
								End If
							Next
						End If
					Case Else
				End Select
			End With
		Catch ex As Exception
			Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Parameters1_SetParameter@Czz_Ctl_DBCodeFind]")
		End Try

	End Sub

	''' <summary>
	''' Registers four name and role pairs. The handler switches to name matching only when
	''' Parameters holds exactly four entries.
	''' </summary>
	Public Sub ParamAdd(ByVal pName1 As String, ByVal pType1 As CFParamType, ByVal pName2 As String, ByVal pType2 As CFParamType, ByVal pName3 As String, ByVal pType3 As CFParamType, ByVal pName4 As String, ByVal pType4 As CFParamType)
		Me.Parameters.Add(pName1, pType1, pName2, pType2, pName3, pType3, pName4, pType4)
	End Sub

End Class
