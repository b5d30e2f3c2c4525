' Puts the controls of a form into an editable or a read-only state, and can also empty their
' values. SetControlInList picks its action from the runtime class name of each control. It goes
' into group boxes, panels, tab controls and tab pages by calling itself once for each child, and
' leaves any other type as it is. Editable controls get a white background, read-only ones get
' MilariaColor.ControlReadonlyColor, and enabled find and file buttons get
' MilariaColor.ButtonColor. While the field cPcbButtonAdd is True, the walk also gathers each
' Czz_Ctl_PcbButton it reaches into cPcbButtonArList.
Imports Milaria.Library
Imports Milaria.Common
Partial Public Class Czz_uif_Base
    Inherits System.Windows.Forms.Form

#Region " 過去のコード "

#Region " *** traP Database Code *** "


    ''' <summary>
    ''' Only the Czz_Ctl_PcbButton case reads this flag. A class-level Dim is private and starts
    ''' False, so no buttons are gathered unless it is set to True before the walk begins.
    ''' </summary>
    Dim cPcbButtonAdd As Boolean

    ''' <summary>
    ''' Applies the read-only and clear settings to one control. With j = -1 the target is cControl
    ''' itself; otherwise it is child j of cControl, so a walk passes the parent and an index.
    ''' pReadOnly True locks the target and paints it with the read-only colour, and False unlocks
    ''' it and restores the editable colour. pValueClear True also empties the value. For example,
    ''' passing a form and index 2, where child 2 is a Panel, handles each of that panel's children
    ''' in turn.
    ''' </summary>
    Private Sub SetControlInList(ByVal cControl As Control, ByVal j As Integer, ByVal pReadOnly As Boolean, ByVal pValueClear As Boolean)
        Dim idx As Integer
        Dim txtCtl As TextBox
        Dim txtCalCtl As Czz_Ctl_TextCalendar
        Dim calCtl As Czz_Ctl_Calendar
        Dim postCtl As Czz_Ctl_PostCode
        Dim cboCtl As ComboBox
        Dim btnCtl As Button
        Dim chkCtl As CheckBox
        Dim rdoCtl As RadioButton
        Dim rtxCtl As RichTextBox
        Dim amtCtl As Czz_Ctl_TextAmount
        Dim findCtl As Czz_Ctl_DBCodeFind_Ctl
        Dim ftpCtl As Czz_Ctl_PreViewFTP
        Dim dbCboCtl As Czz_Ctl_DBCombo
        Dim newPostCtl As Czz_Ctl_NewPostCode
        Dim pgFindCtl As Czz_Ctl_DBPGCodeFind_Ctl
        Dim milariaBtnCtl As Czz_Ctl_Button
        Dim pcbBtnCtl As Czz_Ctl_PcbButton
        Dim ctlTypeName As String

        ' The name is read from the control that will be acted on, so the Select below matches the
        ' target and not its parent.
        If j = -1 Then
            ctlTypeName = cControl.GetType.Name
        Else
            ctlTypeName = cControl.Controls(j).GetType.Name
        End If

        ' Matching uses the exact class name in upper case. A class derived from TextBox or
        ' ComboBox under another name matches no case and is left untouched.
        Select Case UCase(ctlTypeName)
            ' A container is entered through its index in the parent: cControl becomes that child,
            ' and each of its children gets a recursive call with idx. This covers any depth of
            ' nesting, such as a TabControl holding TabPages that hold a Panel.
            Case "GROUPBOX", "PANEL", "TABCONTROL", "TABPAGE"
                cControl = cControl.Controls(j)
                For idx = 0 To cControl.Controls.Count - 1
                    SetControlInList(cControl, idx, pReadOnly, pValueClear)
                Next

            Case "TEXTBOX"
                If j = -1 Then
                    txtCtl = CType(cControl, TextBox)
                Else
                    txtCtl = CType(cControl.Controls(j), TextBox)
                End If
                ' A text box set to ImeMode.Disable keeps it; every other one is switched to
                ' NoControl, so input method handling is left to the system.
                If txtCtl.ImeMode <> ImeMode.Disable Then
                    txtCtl.ImeMode = ImeMode.NoControl
                End If
                ' Clearing does not depend on TabStop, so a text box outside the tab order is
                ' still emptied even though its read-only state below stays as it was.
                If pValueClear Then
                    txtCtl.Text = ""
                End If
                ' Only text boxes in the tab order change ReadOnly and colour; a box with TabStop
                ' False keeps its current state.
                If txtCtl.TabStop Then
                    If pReadOnly Then
                        txtCtl.ReadOnly = True
                        txtCtl.BackColor = MilariaColor.ControlReadonlyColor
                    Else
                        txtCtl.ReadOnly = False
                        txtCtl.BackColor = Color.White
                    End If
                End If
                txtCtl = Nothing

            Case "CZZ_CTL_TEXTAMOUNT"
                If j = -1 Then
                    amtCtl = CType(cControl, Czz_Ctl_TextAmount)
                Else
                    amtCtl = CType(cControl.Controls(j), Czz_Ctl_TextAmount)
                End If
                ' Unlike the plain text box, the amount control gets NoControl even when it was
                ' set to Disable.
                amtCtl.ImeMode = ImeMode.NoControl
                ' A cleared amount control shows "0" rather than an empty string.
                If pValueClear Then
                    If amtCtl.EnableEmptyValue Then
                        amtCtl.Text = "0"
                    Else
                        amtCtl.Text = "0"
                    End If
                End If
                ' There is no TabStop check here, so every amount control follows pReadOnly.
                If pReadOnly Then
                    amtCtl.ReadOnly = True
                    amtCtl.BackColor = MilariaColor.ControlReadonlyColor
                Else
                    amtCtl.ReadOnly = False
                    amtCtl.BackColor = Color.White
                End If
                amtCtl = Nothing

            Case "COMBOBOX"
                If j = -1 Then
                    cboCtl = CType(cControl, ComboBox)
                Else
                    cboCtl = CType(cControl.Controls(j), ComboBox)
                End If
                ' SelectedIndex -1 leaves no item selected; the item list itself is kept.
                If pValueClear Then
                    cboCtl.SelectedIndex = -1
                End If
                If cboCtl.TabStop Then
                    ' ComboBox has no ReadOnly property, so read-only is done by disabling it.
                    If pReadOnly Then
                        cboCtl.Enabled = False
                        cboCtl.BackColor = MilariaColor.ControlReadonlyColor
                    Else
                        cboCtl.Enabled = True
                        cboCtl.BackColor = Color.White
                    End If
                End If
                cboCtl = Nothing

            Case "BUTTON"
                If j = -1 Then
                    btnCtl = CType(cControl, Button)
                Else
                    btnCtl = CType(cControl.Controls(j), Button)
                End If
                ' Buttons are only enabled or disabled; their colour and TabStop play no part.
                If pReadOnly Then
                    btnCtl.Enabled = False
                Else
                    btnCtl.Enabled = True
                End If
                btnCtl = Nothing

            Case "CZZ_CTL_BUTTON"
                If j = -1 Then
                    milariaBtnCtl = CType(cControl, Czz_Ctl_Button)
                Else
                    milariaBtnCtl = CType(cControl.Controls(j), Czz_Ctl_Button)
                End If
                If pReadOnly Then
                    milariaBtnCtl.Enabled = False
                Else
                    milariaBtnCtl.Enabled = True
                End If
                milariaBtnCtl = Nothing

            Case "CHECKBOX"
                If j = -1 Then
                    chkCtl = CType(cControl, CheckBox)
                Else
                    chkCtl = CType(cControl.Controls(j), CheckBox)
                End If
                If pValueClear Then
                    chkCtl.Checked = False
                End If
                ' As with text boxes, only check boxes in the tab order change their enabled
                ' state, while clearing above unchecks every check box.
                If chkCtl.TabStop Then
                    If pReadOnly Then
                        chkCtl.Enabled = False
                    Else
                        chkCtl.Enabled = True
                    End If
                End If
                chkCtl = Nothing

            Case "RADIOBUTTON"
                If j = -1 Then
                    rdoCtl = CType(cControl, RadioButton)
                Else
                    rdoCtl = CType(cControl.Controls(j), RadioButton)
                End If
                If pValueClear Then
                    rdoCtl.Checked = False
                End If
                ' Radio buttons are gated by AutoCheck instead of TabStop, so one with AutoCheck
                ' False keeps its enabled state.
                If rdoCtl.AutoCheck Then
                    If pReadOnly Then
                        rdoCtl.Enabled = False
                    Else
                        rdoCtl.Enabled = True
                    End If
                End If
                rdoCtl = Nothing

            Case "CZZ_CTL_TEXTCALENDAR"
                If j = -1 Then
                    txtCalCtl = CType(cControl, Czz_Ctl_TextCalendar)
                Else
                    txtCalCtl = CType(cControl.Controls(j), Czz_Ctl_TextCalendar)
                End If
                ' The inner text box is taken by position: the calendar's second child must be a
                ' TextBox, or the cast throws InvalidCastException.
                txtCtl = CType(txtCalCtl.Controls(1), TextBox)
                If pValueClear Then
                    txtCalCtl.Clear()
                End If
                If pReadOnly Then
                    txtCtl.ReadOnly = True
                    ' Besides locking the inner text box, the code sets DataEnabled and
                    ' TextBackColor on the composite control as well.
                    txtCalCtl.DataEnabled = False
                    txtCalCtl.TextBackColor = MilariaColor.ControlReadonlyColor
                Else
                    txtCtl.ReadOnly = False
                    txtCalCtl.DataEnabled = True
                    txtCalCtl.TextBackColor = Color.White
                End If
                txtCtl = Nothing
                txtCalCtl = Nothing

            Case "CZZ_CTL_CALENDAR"
                If j = -1 Then
                    calCtl = CType(cControl, Czz_Ctl_Calendar)
                Else
                    calCtl = CType(cControl.Controls(j), Czz_Ctl_Calendar)
                End If
                If pValueClear Then
                    calCtl.Clear()
                End If
                ' This calendar has no read-only mode, so it is disabled as a whole.
                If pReadOnly Then
                    calCtl.Enabled = False
                Else
                    calCtl.Enabled = True
                End If
                calCtl = Nothing

            Case "CZZ_CTL_POSTCODE"
                If j = -1 Then
                    postCtl = CType(cControl, Czz_Ctl_PostCode)
                Else
                    postCtl = CType(cControl.Controls(j), Czz_Ctl_PostCode)
                End If
                ' Positions are relied on here: child 0 must be the TextBox that holds the code,
                ' and child 1 is the control that is enabled or disabled along with it.
                txtCtl = CType(postCtl.Controls(0), TextBox)
                txtCtl.ImeMode = ImeMode.NoControl
                If pValueClear Then
                    postCtl.clear()
                End If
                If pReadOnly Then
                    txtCtl.ReadOnly = True
                    postCtl.Controls(1).Enabled = False
                    postCtl.TextBackColor = MilariaColor.ControlReadonlyColor
                Else
                    txtCtl.ReadOnly = False
                    postCtl.Controls(1).Enabled = True
                    postCtl.TextBackColor = Color.White
                End If
                txtCtl = Nothing
                postCtl = Nothing

            Case "RICHTEXTBOX"
                If j = -1 Then
                    rtxCtl = CType(cControl, RichTextBox)
                Else
                    rtxCtl = CType(cControl.Controls(j), RichTextBox)
                End If
                If pValueClear Then
                    rtxCtl.Clear()
                End If
                If pReadOnly Then
                    rtxCtl.ReadOnly = True
                    rtxCtl.BackColor = MilariaColor.ControlReadonlyColor
                Else
                    rtxCtl.ReadOnly = False
                    rtxCtl.BackColor = Color.White
                End If
                rtxCtl = Nothing

            Case "CZZ_CTL_DBCODEFIND_CTL"
                If j = -1 Then
                    findCtl = CType(cControl, Czz_Ctl_DBCodeFind_Ctl)
                Else
                    findCtl = CType(cControl.Controls(j), Czz_Ctl_DBCodeFind_Ctl)
                End If
                If pValueClear Then
                    ' The code text and its description text are both emptied, so no description
                    ' stays beside an empty code.
                    findCtl.txtFindText.Clear()
                    findCtl.txtDescText.Clear()
                End If
                If pReadOnly Then
                    ' Read_Only is set on the control, and its find button is disabled too. The
                    ' button's colour switches between the read-only colour and ButtonColor.
                    findCtl.Read_Only = True
                    findCtl.btnFind.Enabled = False
                    findCtl.btnFind.BackColor = MilariaColor.ControlReadonlyColor
                Else
                    findCtl.Read_Only = False
                    findCtl.btnFind.Enabled = True
                    findCtl.btnFind.BackColor = MilariaColor.ButtonColor
                End If
                findCtl = Nothing

            Case "CZZ_CTL_PREVIEWFTP"
                If j = -1 Then
                    ftpCtl = CType(cControl, Czz_Ctl_PreViewFTP)
                Else
                    ftpCtl = CType(cControl.Controls(j), Czz_Ctl_PreViewFTP)
                End If
                ' Clearing empties the shown file name and the four name and path strings the
                ' control holds. It also sets boolChangeFile to False, so no file change stays
                ' marked.
                If pValueClear Then
                    ftpCtl.txtNM_FileName.Text = ""
                    ftpCtl.txtNM_FileName.Text = ""
                    ftpCtl.strAsNewFileName = ""
                    ftpCtl.strClientFilePath = ""
                    ftpCtl.strModuleFilePath = ""
                    ftpCtl.boolChangeFile = False
                    ftpCtl.strServerFilePath = ""
                End If
                ' The control and its file name box get the read-only colour in both branches.
                ' Only the delete, open and preview buttons differ: they are disabled with the
                ' read-only colour, or enabled with ButtonColor.
                If pReadOnly Then
                    ftpCtl.BackColor = MilariaColor.ControlReadonlyColor
                    ftpCtl.txtNM_FileName.BackColor = MilariaColor.ControlReadonlyColor
                    ftpCtl.btnFileDelete.Enabled = False
                    ftpCtl.btnFileDelete.BackColor = MilariaColor.ControlReadonlyColor
                    ftpCtl.btnFileOpen.Enabled = False
                    ftpCtl.btnFileOpen.BackColor = MilariaColor.ControlReadonlyColor
                    ftpCtl.btnFilePreview.Enabled = False
                    ftpCtl.btnFilePreview.BackColor = MilariaColor.ControlReadonlyColor
                Else
                    ftpCtl.BackColor = MilariaColor.ControlReadonlyColor
                    ftpCtl.txtNM_FileName.BackColor = MilariaColor.ControlReadonlyColor
                    ftpCtl.btnFileDelete.Enabled = True
                    ftpCtl.btnFileDelete.BackColor = MilariaColor.ButtonColor
                    ftpCtl.btnFileOpen.Enabled = True
                    ftpCtl.btnFileOpen.BackColor = MilariaColor.ButtonColor
                    ftpCtl.btnFilePreview.Enabled = True
                    ftpCtl.btnFilePreview.BackColor = MilariaColor.ButtonColor
                End If
                ftpCtl = Nothing

            Case "CZZ_CTL_DBCOMBO"
                If j = -1 Then
                    dbCboCtl = CType(cControl, Czz_Ctl_DBCombo)
                Else
                    dbCboCtl = CType(cControl.Controls(j), Czz_Ctl_DBCombo)
                End If
                ' A cleared DB combo selects its first item rather than none. The Items count
                ' check stops an empty list from throwing ArgumentOutOfRangeException when index 0
                ' is set.
                If pValueClear AndAlso dbCboCtl.ctlDBCbo.Items.Count > 0 Then
                    dbCboCtl.ctlDBCbo.SelectedIndex = 0
                End If
                If pReadOnly Then
                    dbCboCtl.Enabled = False
                    dbCboCtl.BackColor = MilariaColor.ControlReadonlyColor
                Else
                    dbCboCtl.Enabled = True
                    dbCboCtl.BackColor = Color.White
                End If
                dbCboCtl = Nothing

            Case "CZZ_CTL_NEWPOSTCODE"
                If j = -1 Then
                    newPostCtl = CType(cControl, Czz_Ctl_NewPostCode)
                Else
                    newPostCtl = CType(cControl.Controls(j), Czz_Ctl_NewPostCode)
                End If
                ' As with the older post code control, the zip box always gets NoControl. Child 1
                ' is enabled or disabled together with the zip box's ReadOnly.
                newPostCtl.txtZip.ImeMode = ImeMode.NoControl
                If pValueClear Then
                    newPostCtl.clear()
                End If
                If pReadOnly Then
                    newPostCtl.txtZip.ReadOnly = True
                    newPostCtl.Controls(1).Enabled = False
                    newPostCtl.txtZipBackColor = MilariaColor.ControlReadonlyColor
                Else
                    newPostCtl.txtZip.ReadOnly = False
                    newPostCtl.Controls(1).Enabled = True
                    newPostCtl.txtZipBackColor = Color.White
                End If
                newPostCtl = Nothing

            Case "CZZ_CTL_DBPGCODEFIND_CTL"
                If j = -1 Then
                    pgFindCtl = CType(cControl, Czz_Ctl_DBPGCodeFind_Ctl)
                Else
                    pgFindCtl = CType(cControl.Controls(j), Czz_Ctl_DBPGCodeFind_Ctl)
                End If
                ' Handled the same way as Czz_Ctl_DBCodeFind_Ctl: the code and description are
                ' cleared, and Read_Only and the find button follow pReadOnly.
                If pValueClear Then
                    pgFindCtl.txtFindText.Clear()
                    pgFindCtl.txtDescText.Clear()
                End If
                If pReadOnly Then
                    pgFindCtl.Read_Only = True
                    pgFindCtl.btnFind.Enabled = False
                    pgFindCtl.btnFind.BackColor = MilariaColor.ControlReadonlyColor
                Else
                    pgFindCtl.Read_Only = False
                    pgFindCtl.btnFind.Enabled = True
                    pgFindCtl.btnFind.BackColor = MilariaColor.ButtonColor
                End If
                pgFindCtl = Nothing

            Case "CZZ_CTL_PCBBUTTON"
                If j = -1 Then
                    pcbBtnCtl = CType(cControl, Czz_Ctl_PcbButton)
                Else
                    pcbBtnCtl = CType(cControl.Controls(j), Czz_Ctl_PcbButton)
                End If
                ' These buttons are never cleared or locked here; this case only gathers them.
                ' Nothing checks whether a button is already in cPcbButtonArList, so walking the
                ' same form twice with the flag on adds each button twice.
                If cPcbButtonAdd Then
                    cPcbButtonArList.Add(pcbBtnCtl)
                End If
                pcbBtnCtl = Nothing
        End Select

        ' Setting the locals and the ByVal parameter cControl to Nothing affects only this call's
        ' variables. The caller's reference and the controls themselves do not change.
        txtCtl = Nothing
        txtCalCtl = Nothing
        calCtl = Nothing
        postCtl = Nothing
        cboCtl = Nothing
        btnCtl = Nothing
        chkCtl = Nothing
        rdoCtl = Nothing
        cControl = Nothing
        rtxCtl = Nothing
        amtCtl = Nothing
        findCtl = Nothing
        ftpCtl = Nothing
        dbCboCtl = Nothing
        newPostCtl = Nothing
        pgFindCtl = Nothing
        milariaBtnCtl = Nothing
        pcbBtnCtl = Nothing
    End Sub

#End Region

#End Region

End Class
