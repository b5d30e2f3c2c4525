Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports Milaria.Common
Imports Milaria.Common.Parameters
Imports Milaria.Common.ParametersInfo
Imports Milaria.Library
Imports Milaria.Common.Message
Imports Milaria.Business
Imports Milaria.Common.AuthClient
Partial Public Class Czz_uif_Base
    Inherits System.Windows.Forms.Form

#Region "Function"

    '==========================================================================================
    '* [Detrminate Control's Type]
    '==========================================================================================
    '* <parameter name="pPnlOrGrpName">PanelOrGroupBox Name</parameter>
    '* <parameter name="pReadOnly">ReadOnly True/False</parameter>
    '* <parameter name="pValueClear">Value Clear True/False</parameter>
    '=========================================================================================
    Protected Sub SetControl_old(ByVal pPnlOrGrpName As Control, ByVal pReadOnly As Boolean, ByVal pValueClear As Boolean)
        ' This walks the given container and makes its input controls read-only or editable,
        ' optionally clearing their values first. The walk covers only these places: direct
        ' children of the container; the direct children of every page of a direct-child
        ' TabControl; the direct children of a GroupBox or Panel on such a page; and the direct
        ' children of a direct-child GroupBox or Panel. Anything nested deeper, or a TabControl
        ' inside a panel or page, is not visited here.
        Try
            ' And binds tighter than OrElse, so this reads as Count = 0 OrElse (UserAuth(3) = "R"
            ' And name <> "pnlCondition"). With an empty UserAuth the fields are forced read-only
            ' even in pnlCondition. The "R" exemption for pnlCondition applies only when UserAuth
            ' has entries. UserAuth(3) is read only when Count is not 0, because OrElse stops at
            ' the first True. And evaluates both of its sides, so the Name comparison always runs
            ' once UserAuth(3) is read.
            If UserAuth.Count = 0 OrElse UserAuth(3) = "R" And pPnlOrGrpName.Name <> "pnlCondition" Then
                ' pReadOnly is ByVal, so forcing it here leaves the caller's variable unchanged.
                ' The forced value is what every branch below uses, and it is also passed on to
                ' SetControlInDetail.
                pReadOnly = True
            End If

            ' The typed locals below are declared once and reused by all three depths of the walk.
            ' Each Case casts the current child into the matching local, works on it and sets it
            ' back to Nothing, so no local carries a control from one Case into the next. txt has
            ' a second role: in the text-calendar and post-code cases it holds the inner text box
            ' of that composite control, not a standalone TextBox.
            Dim txt As TextBox
            ' txtCal always works with txt. txtCal holds the composite calendar control, and txt
            ' holds its inner text box, which is picked out by child position.
            Dim txtCal As Czz_Ctl_TextCalendar
            Dim cal As Czz_Ctl_Calendar
            ' post is paired with txt in the same way. txt holds the post-code control's first
            ' child.
            Dim post As Czz_Ctl_PostCode
            Dim cmb As ComboBox
            Dim btn As Button
            Dim chk As CheckBox
            Dim rdo As RadioButton
            ' tab is assigned only in the TabControl branch, and only its TabPages collection is
            ' used. The TabControl's own Enabled state and colours are never touched.
            Dim tab As TabControl
            ' ctl is typed as plain Control because only its Controls collection is needed. This
            ' lets one variable serve both GroupBox and Panel without a cast, at the tab-page
            ' depth and at the container depth.
            Dim ctl As Control
            Dim rtx As RichTextBox
            Dim amt As Czz_Ctl_TextAmount
            Dim codeFind As Czz_Ctl_DBCodeFind_Ctl
            Dim dbCmb As Czz_Ctl_DBCombo
            Dim newPost As Czz_Ctl_NewPostCode
            Dim pgCodeFind As Czz_Ctl_DBPGCodeFind_Ctl
            Dim cBtn As Czz_Ctl_Button
            ' pcbBtn is never locked or cleared. It only carries the button into the class-level
            ' list when collecting is switched on.
            Dim pcbBtn As Czz_Ctl_PcbButton
            ' j means different things depending on the branch. It is the tab page child index in
            ' the TabControl branch and the container child index in the GroupBox/Panel branch.
            ' The branches never run together, so sharing it is harmless.
            Dim i, j, k, m As Integer

            ' This loop goes by index over the live Controls collection. Nothing below adds or
            ' removes controls, so the count stays fixed during the walk.
            For i = 0 To pPnlOrGrpName.Controls.Count - 1
                ' Matching is on the upper-cased short runtime type name, so the namespace is
                ' ignored. A subclass with its own class name, such as one derived from TextBox,
                ' falls through every Case and is left untouched. So does any control type not
                ' listed here.
                Select Case UCase(pPnlOrGrpName.Controls(i).GetType.Name)
                    ' Every tab page is walked, including pages that are not currently selected.
                    Case "TABCONTROL"
                        ' The cast depends on the Case having matched the short type name
                        ' TABCONTROL. After this, pages and their children are reached only
                        ' through this reference.
                        tab = CType(pPnlOrGrpName.Controls(i), TabControl)
                        ' A TabControl with no pages gives an upper bound of -1, so this loop body
                        ' never runs and the TabControl is passed over without error. VB evaluates
                        ' the bound once, when the loop starts.
                        For k = 0 To tab.TabPages.Count - 1
                            ' An empty page also gives a bound of -1 and is skipped. Pages are
                            ' reached by index, not through SelectedTab, so no page is selected or
                            ' shown while it is walked.
                            For j = 0 To tab.TabPages(k).Controls.Count - 1
                                ' Each page child is matched by the same upper-cased short-name
                                ' rule as the top level. The Cases here mirror the container-level
                                ' list further down, plus the GroupBox/Panel case that opens one
                                ' more level. Every name is distinct, so the order of the Cases
                                ' has no effect on which one runs.
                                Select Case UCase(tab.TabPages(k).Controls(j).GetType.Name)
                                    ' Only one level of GroupBox or Panel inside a tab page is
                                    ' opened. Their own nested containers, and any TabControl on a
                                    ' page, are not visited.
                                    Case "GROUPBOX", "PANEL"
                                        ' ctl now refers to the GroupBox or Panel on the page. The
                                        ' state changes go to its children, not to ctl, so the
                                        ' container keeps its own Enabled state and back color.
                                        ctl = tab.TabPages(k).Controls(j)
                                        ' m is the innermost index and is used only here. An empty
                                        ' GroupBox or Panel gives a bound of -1, so nothing inside
                                        ' it runs.
                                        For m = 0 To ctl.Controls.Count - 1
                                            ' This innermost Select holds one of three copies of
                                            ' the full list of handled types. A control type added
                                            ' to one copy must be added to the other two as well,
                                            ' or it will be handled at some depths and skipped at
                                            ' others.
                                            Select Case UCase(ctl.Controls(m).GetType.Name)
                                                Case "TEXTBOX"
                                                    ' Example: with pReadOnly False and pValueClear
                                                    ' True, a text box holding text ends up empty,
                                                    ' editable and White. This holds only if the
                                                    ' authorisation check at the top did not force
                                                    ' pReadOnly to True.
                                                    txt = CType(ctl.Controls(m), TextBox)
                                                    ' The IME mode is reset on every call, whether or
                                                    ' not the field becomes read-only.
                                                    txt.ImeMode = ImeMode.NoControl
                                                    ' Setting Text raises TextChanged, so any handlers
                                                    ' attached to the field run during a clear. ReadOnly
                                                    ' does not block text set from code, so clearing
                                                    ' works on a field that is already read-only.
                                                    If pValueClear Then
                                                        ' Any TextChanged handler runs before the next line.
                                                        ' If such a handler throws, control goes straight to
                                                        ' the Catch at the end, and every control after this
                                                        ' one keeps its old state.
                                                        txt.Text = ""
                                                    End If
                                                    ' ReadOnly still lets the user focus the box and
                                                    ' select and copy its text. The combo, button and
                                                    ' check cases use Enabled instead, which also takes
                                                    ' the control out of focus and the tab order.
                                                    If pReadOnly Then
                                                        ' The field is now locked against typing. The color
                                                        ' set on the next line is what shows the lock,
                                                        ' because the walk gives an explicit BackColor
                                                        ' rather than leaving the box's default read-only
                                                        ' look.
                                                        txt.ReadOnly = True
                                                        ' Editable fields always get White, not the color
                                                        ' set in the designer. Read-only fields get
                                                        ' MilariaColor.ControlReadonlyColor. Switching back and
                                                        ' forth therefore never restores a custom back
                                                        ' color.
                                                        txt.BackColor = MilariaColor.ControlReadonlyColor
                                                    Else
                                                        ' Turning ReadOnly off here undoes an earlier call
                                                        ' made with pReadOnly True, so the same method both
                                                        ' locks and unlocks a form. Leaving aside the clears
                                                        ' and the Pcb list, a second call with the same
                                                        ' flags sets the same state again.
                                                        txt.ReadOnly = False
                                                        ' Example: a field locked by an earlier call has
                                                        ' ReadOnly True and the read-only color. A call with
                                                        ' pReadOnly False sets ReadOnly False here and then
                                                        ' White.
                                                        txt.BackColor = Color.White
                                                    End If
                                                    ' This only drops the local reference. The control
                                                    ' stays in the form's control tree.
                                                    txt = Nothing
                                                ' Amount fields need their own Case because their
                                                ' short type name is not TextBox. They get the same
                                                ' IME reset, lock and color treatment as a plain
                                                ' text box.
                                                Case "CZZ_CTL_TEXTAMOUNT"
                                                    amt = CType(ctl.Controls(m), Czz_Ctl_TextAmount)
                                                    ' As with plain text boxes, the IME reset comes
                                                    ' before any clear and runs whatever the two flags
                                                    ' are.
                                                    amt.ImeMode = ImeMode.NoControl
                                                    ' A cleared amount field is set to the text "0", not
                                                    ' left empty.
                                                    If pValueClear Then
                                                        If amt.EnableEmptyValue Then
                                                            amt.Text = "0"
                                                        Else
                                                            amt.Text = "0"
                                                        End If
                                                    End If
                                                    ' Example: with pReadOnly True and pValueClear True,
                                                    ' an amount field ends up showing "0", read-only and
                                                    ' in the read-only color. With pValueClear False it
                                                    ' keeps its current amount, and only its lock and
                                                    ' color change.
                                                    If pReadOnly Then
                                                        amt.ReadOnly = True
                                                        amt.BackColor = MilariaColor.ControlReadonlyColor
                                                    Else
                                                        amt.ReadOnly = False
                                                        amt.BackColor = Color.White
                                                    End If
                                                    amt = Nothing
                                                Case "COMBOBOX"
                                                    ' A plain ComboBox matches only through its exact
                                                    ' short name. The database combo further down has
                                                    ' its own Case.
                                                    cmb = CType(ctl.Controls(m), ComboBox)
                                                    If pValueClear Then
                                                        ' Setting SelectedIndex to -1 removes the selection
                                                        ' and raises SelectedIndexChanged if an item was
                                                        ' selected.
                                                        cmb.SelectedIndex = -1
                                                    End If
                                                    ' Because Enabled is used here, a locked combo also
                                                    ' leaves the tab order. Its selected item stays as
                                                    ' it was unless pValueClear is True.
                                                    If pReadOnly Then
                                                        ' ComboBox has no ReadOnly property, so it is
                                                        ' disabled instead. A disabled combo cannot take
                                                        ' focus or open its list.
                                                        cmb.Enabled = False
                                                        cmb.BackColor = MilariaColor.ControlReadonlyColor
                                                    Else
                                                        ' Re-enabling gives back focus, list opening and
                                                        ' selection to the user, and the color is reset to
                                                        ' White at the same time.
                                                        cmb.Enabled = True
                                                        cmb.BackColor = Color.White
                                                    End If
                                                    cmb = Nothing
                                                ' Plain buttons hold no value. They are only enabled
                                                ' or disabled, and pValueClear has no effect on
                                                ' them.
                                                Case "BUTTON"
                                                    ' This Case matches only a type whose short name is
                                                    ' exactly Button. Czz_Ctl_Button has its own Case
                                                    ' further down, and other button-like types match
                                                    ' neither.
                                                    btn = CType(ctl.Controls(m), Button)
                                                    If pReadOnly Then
                                                        ' A disabled button does not raise Click from user
                                                        ' input, so any action behind a button in a locked
                                                        ' area cannot be started while it is locked.
                                                        btn.Enabled = False
                                                    Else
                                                        btn.Enabled = True
                                                    End If
                                                    btn = Nothing
                                                Case "CHECKBOX"
                                                    ' The check box is handled like the button for
                                                    ' locking. It also holds a value, so pValueClear
                                                    ' applies to it.
                                                    chk = CType(ctl.Controls(m), CheckBox)
                                                    ' Unchecking raises CheckedChanged when the box was
                                                    ' checked.
                                                    If pValueClear Then
                                                        ' Setting Checked to False also sets CheckState to
                                                        ' Unchecked, so a three-state box that is
                                                        ' Indeterminate is cleared as well.
                                                        chk.Checked = False
                                                    End If
                                                    If pReadOnly Then
                                                        ' Example: with pReadOnly True and pValueClear
                                                        ' False, a ticked box stays ticked but grayed out
                                                        ' and cannot be toggled. With pValueClear True as
                                                        ' well, it ends up unticked and grayed out.
                                                        chk.Enabled = False
                                                    Else
                                                        chk.Enabled = True
                                                    End If
                                                    chk = Nothing
                                                Case "RADIOBUTTON"
                                                    rdo = CType(ctl.Controls(m), RadioButton)
                                                    ' Unchecking happens whatever AutoCheck is, and it
                                                    ' raises CheckedChanged if the button was checked.
                                                    If pValueClear Then
                                                        ' Clearing every radio button in a container leaves
                                                        ' that group with no selection at all. Nothing here
                                                        ' selects a default afterwards.
                                                        rdo.Checked = False
                                                    End If
                                                    ' Radio buttons with AutoCheck False keep their
                                                    ' current Enabled state in both modes. Only
                                                    ' AutoCheck buttons follow pReadOnly.
                                                    If rdo.AutoCheck Then
                                                        If pReadOnly Then
                                                            rdo.Enabled = False
                                                        Else
                                                            ' Example: three radios, two with AutoCheck True and
                                                            ' one with it False, called with pReadOnly True and
                                                            ' pValueClear True: all three are unchecked, but
                                                            ' only the two AutoCheck ones are disabled.
                                                            rdo.Enabled = True
                                                        End If
                                                    End If
                                                    rdo = Nothing
                                                Case "CZZ_CTL_TEXTCALENDAR"
                                                    ' Unlike the plain text box and post-code cases, no
                                                    ' IME mode is set here, neither on the composite nor
                                                    ' on its inner text box.
                                                    txtCal = CType(ctl.Controls(m), Czz_Ctl_TextCalendar)
                                                    ' The text box is taken by position: the second
                                                    ' child, Controls(1), of the calendar control is
                                                    ' cast to TextBox. If that child order changes,
                                                    ' CType throws InvalidCastException or the index is
                                                    ' out of range, and the walk ends in the Catch
                                                    ' below.
                                                    txt = CType(txtCal.Controls(1), TextBox)
                                                    ' Clearing uses the text-calendar's own Clear
                                                    ' method. The walk never sets txt.Text directly, so
                                                    ' clearing means whatever that method does.
                                                    If pValueClear Then
                                                        ' Clearing runs before the read-only switch, so
                                                        ' values are cleared in both modes.
                                                        txtCal.Clear()
                                                    End If
                                                    ' Example: pReadOnly True gives txt.ReadOnly True,
                                                    ' DataEnabled False and the read-only TextBackColor.
                                                    ' pReadOnly False reverses all three, with White as
                                                    ' the text color.
                                                    If pReadOnly Then
                                                        txt.ReadOnly = True
                                                        ' Both the inner text box and DataEnabled are
                                                        ' switched together. Changing only one would leave
                                                        ' the calendar part and the text part out of step.
                                                        txtCal.DataEnabled = False
                                                        ' The color is set through the composite's
                                                        ' TextBackColor property, while ReadOnly is set on
                                                        ' the inner txt. The lock and the color reach the
                                                        ' control by two different routes.
                                                        txtCal.TextBackColor = MilariaColor.ControlReadonlyColor
                                                    Else
                                                        txt.ReadOnly = False
                                                        txtCal.DataEnabled = True
                                                        txtCal.TextBackColor = Color.White
                                                    End If
                                                    ' Both references are dropped here, and the order of
                                                    ' these two lines has no effect.
                                                    txt = Nothing
                                                    txtCal = Nothing
                                                Case "CZZ_CTL_CALENDAR"
                                                    cal = CType(ctl.Controls(m), Czz_Ctl_Calendar)
                                                    If pValueClear Then
                                                        ' The plain calendar has no inner text box reached
                                                        ' by this walk. Clearing and locking act on the
                                                        ' whole control through its own Clear and Enabled.
                                                        cal.Clear()
                                                    End If
                                                    If pReadOnly Then
                                                        ' This calendar has no read-only path here. It is
                                                        ' locked by disabling the whole control.
                                                        cal.Enabled = False
                                                    Else
                                                        ' Setting Enabled on a parent affects its children,
                                                        ' so re-enabling the calendar makes its child
                                                        ' controls usable again, as long as they are enabled
                                                        ' themselves.
                                                        cal.Enabled = True
                                                    End If
                                                    cal = Nothing
                                                Case "CZZ_CTL_POSTCODE"
                                                    post = CType(ctl.Controls(m), Czz_Ctl_PostCode)
                                                    ' The post-code control is handled by child
                                                    ' position. Controls(0) must be a TextBox for this
                                                    ' cast. Controls(1) is the child whose Enabled is
                                                    ' switched below.
                                                    txt = CType(post.Controls(0), TextBox)
                                                    ' Only the inner text box gets the IME reset here.
                                                    ' The post-code composite itself is left alone.
                                                    txt.ImeMode = ImeMode.NoControl
                                                    If pValueClear Then
                                                        ' clear is written in lower case. VB names are not
                                                        ' case-sensitive, so this calls the same member that
                                                        ' Clear would.
                                                        post.clear()
                                                    End If
                                                    If pReadOnly Then
                                                        txt.ReadOnly = True
                                                        ' The second child is disabled along with the text
                                                        ' box, so the whole post-code control is locked in
                                                        ' read-only mode.
                                                        post.Controls(1).Enabled = False
                                                        ' As with the text calendar, the color goes through
                                                        ' the composite's TextBackColor, not through
                                                        ' txt.BackColor.
                                                        post.TextBackColor = MilariaColor.ControlReadonlyColor
                                                    Else
                                                        txt.ReadOnly = False
                                                        ' Unlocking re-enables the second child by position
                                                        ' too, so the unlock depends on the same child order
                                                        ' as the lock.
                                                        post.Controls(1).Enabled = True
                                                        post.TextBackColor = Color.White
                                                    End If
                                                    txt = Nothing
                                                    post = Nothing
                                                Case "RICHTEXTBOX"
                                                    ' A rich text box is matched by its exact short
                                                    ' name. No IME mode is set for it, unlike plain text
                                                    ' boxes.
                                                    rtx = CType(ctl.Controls(m), RichTextBox)
                                                    If pValueClear Then
                                                        ' Clear removes all the text, so any rich formatting
                                                        ' held in that text goes with it.
                                                        rtx.Clear()
                                                    End If
                                                    If pReadOnly Then
                                                        ' As with TextBox, a read-only rich text box can
                                                        ' still take focus and let the user select and copy
                                                        ' its contents.
                                                        rtx.ReadOnly = True
                                                        rtx.BackColor = MilariaColor.ControlReadonlyColor
                                                    Else
                                                        rtx.ReadOnly = False
                                                        rtx.BackColor = Color.White
                                                    End If
                                                    rtx = Nothing
                                                Case "CZZ_CTL_DBCODEFIND_CTL"
                                                    ' The code-find control is used through its members
                                                    ' txtFindText, txtDescText, btnFind and Read_Only.
                                                    ' They are reached from this class, so they must
                                                    ' stay accessible here, and renaming any of them
                                                    ' breaks every copy of this Case at compile time.
                                                    codeFind = CType(ctl.Controls(m), Czz_Ctl_DBCodeFind_Ctl)
                                                    If pValueClear Then
                                                        ' Both the code text and the description text are
                                                        ' cleared, so no description is left behind for an
                                                        ' empty code.
                                                        codeFind.txtFindText.Clear()
                                                        codeFind.txtDescText.Clear()
                                                    End If
                                                    If pReadOnly Then
                                                        ' Read_Only, the find button and its color are all
                                                        ' switched together. An editable find button goes
                                                        ' back to MilariaColor.ButtonColor, not White.
                                                        codeFind.Read_Only = True
                                                        ' Disabling btnFind stops clicks on it, on top of
                                                        ' the Read_Only switch above.
                                                        codeFind.btnFind.Enabled = False
                                                        codeFind.btnFind.BackColor = MilariaColor.ControlReadonlyColor
                                                    Else
                                                        ' Unlocking reverses all three settings: Read_Only
                                                        ' off, the button enabled and the button color
                                                        ' restored.
                                                        codeFind.Read_Only = False
                                                        codeFind.btnFind.Enabled = True
                                                        codeFind.btnFind.BackColor = MilariaColor.ButtonColor
                                                    End If
                                                    codeFind = Nothing
                                                Case "CZZ_CTL_DBCOMBO"
                                                    ' The database combo is matched only by its own
                                                    ' short name. Even if it derives from ComboBox, the
                                                    ' COMBOBOX Case would not catch it.
                                                    dbCmb = CType(ctl.Controls(m), Czz_Ctl_DBCombo)
                                                    If pValueClear Then
                                                        ' Both the shown text and the value are blanked, so
                                                        ' the value does not keep pointing at an entry after
                                                        ' the text is cleared.
                                                        dbCmb.SelectedText = ""
                                                        dbCmb.SelectedValue = ""
                                                    End If
                                                    If pReadOnly Then
                                                        ' Like the plain ComboBox, the database combo is
                                                        ' locked through Enabled rather than a read-only
                                                        ' flag.
                                                        dbCmb.Enabled = False
                                                        dbCmb.BackColor = MilariaColor.ControlReadonlyColor
                                                    Else
                                                        dbCmb.Enabled = True
                                                        dbCmb.BackColor = Color.White
                                                    End If
                                                    dbCmb = Nothing
                                                Case "CZZ_CTL_NEWPOSTCODE"
                                                    ' The newer post-code control exposes txtZip by
                                                    ' name. Its second child, Controls(1), is still
                                                    ' reached by position.
                                                    newPost = CType(ctl.Controls(m), Czz_Ctl_NewPostCode)
                                                    ' The IME mode is reset on txtZip every call, in
                                                    ' both modes.
                                                    newPost.txtZip.ImeMode = ImeMode.NoControl
                                                    If pValueClear Then
                                                        ' clear resolves by the same case-insensitive name
                                                        ' rule as in the older post-code Case.
                                                        newPost.clear()
                                                    End If
                                                    If pReadOnly Then
                                                        newPost.txtZip.ReadOnly = True
                                                        ' As with the post-code control, Controls(1) is
                                                        ' disabled by position together with txtZip.
                                                        newPost.Controls(1).Enabled = False
                                                        ' The zip box's color is set through the composite's
                                                        ' txtZipBackColor property, while ReadOnly is set on
                                                        ' txtZip itself.
                                                        newPost.txtZipBackColor = MilariaColor.ControlReadonlyColor
                                                    Else
                                                        newPost.txtZip.ReadOnly = False
                                                        ' Unlocking re-enables Controls(1) by position,
                                                        ' matching the lock above.
                                                        newPost.Controls(1).Enabled = True
                                                        newPost.txtZipBackColor = Color.White
                                                    End If
                                                    newPost = Nothing
                                                Case "CZZ_CTL_DBPGCODEFIND_CTL"
                                                    ' This control gets exactly the same treatment as
                                                    ' Czz_Ctl_DBCodeFind_Ctl, but it needs its own Case
                                                    ' because matching is by short type name.
                                                    pgCodeFind = CType(ctl.Controls(m), Czz_Ctl_DBPGCodeFind_Ctl)
                                                    ' This is the same two-field clear as the code-find
                                                    ' control above.
                                                    If pValueClear Then
                                                        pgCodeFind.txtFindText.Clear()
                                                        pgCodeFind.txtDescText.Clear()
                                                    End If
                                                    If pReadOnly Then
                                                        ' This is the same locking as the code-find control:
                                                        ' Read_Only, button enabled and button color.
                                                        pgCodeFind.Read_Only = True
                                                        pgCodeFind.btnFind.Enabled = False
                                                        pgCodeFind.btnFind.BackColor = MilariaColor.ControlReadonlyColor
                                                    Else
                                                        ' As with the other code-find control, unlocking
                                                        ' restores MilariaColor.ButtonColor on the find
                                                        ' button.
                                                        pgCodeFind.Read_Only = False
                                                        pgCodeFind.btnFind.Enabled = True
                                                        pgCodeFind.btnFind.BackColor = MilariaColor.ButtonColor
                                                    End If
                                                    pgCodeFind = Nothing
                                                Case "CZZ_CTL_BUTTON"
                                                    ' Czz_Ctl_Button is matched separately from the
                                                    ' plain Button Case, and is switched only through
                                                    ' Enabled.
                                                    cBtn = CType(ctl.Controls(m), Czz_Ctl_Button)
                                                    ' This control has no value to clear. Only Enabled
                                                    ' follows pReadOnly.
                                                    If pReadOnly Then
                                                        ' Example: with pReadOnly True, a Czz_Ctl_Button
                                                        ' ends up disabled whatever pValueClear is. With
                                                        ' pReadOnly False it ends up enabled.
                                                        cBtn.Enabled = False
                                                    Else
                                                        cBtn.Enabled = True
                                                    End If
                                                    cBtn = Nothing
                                                Case "CZZ_CTL_PCBBUTTON"
                                                    ' The cast runs even when cPcbButtonAdd is False, in
                                                    ' which case the button is looked at and left
                                                    ' untouched.
                                                    pcbBtn = CType(ctl.Controls(m), Czz_Ctl_PcbButton)
                                                    ' Pcb buttons are never enabled, disabled or cleared
                                                    ' here. They are only appended to cPcbButtonArList
                                                    ' when cPcbButtonAdd is True. Each call appends
                                                    ' again, and nothing here checks whether the button
                                                    ' is already in the list.
                                                    If cPcbButtonAdd Then
                                                        ' cPcbButtonArList must exist before a call made
                                                        ' with cPcbButtonAdd True. If it is Nothing, Add
                                                        ' throws and the walk ends in the Catch at this
                                                        ' button. Example: two such calls over a container
                                                        ' holding three Pcb buttons leave six entries in the
                                                        ' list.
                                                        cPcbButtonArList.Add(pcbBtn)
                                                    End If
                                                    pcbBtn = Nothing
                                            End Select
                                        Next
                                        ' This drops only the reference to the GroupBox or Panel
                                        ' on the page. The walk then moves on to the next child of
                                        ' the same page.
                                        ctl = Nothing
                                    ' Controls placed directly on a tab page get the same handling
                                    ' as those inside a GroupBox or Panel on the page.
                                    Case "TEXTBOX"
                                        ' At this depth the text box is reached through the page's
                                        ' Controls collection, indexed by j.
                                        txt = CType(tab.TabPages(k).Controls(j), TextBox)
                                        txt.ImeMode = ImeMode.NoControl
                                        If pValueClear Then
                                            txt.Text = ""
                                        End If
                                        ' Example: a screen with an empty UserAuth calls with
                                        ' pReadOnly False, yet this text box on a tab page still
                                        ' becomes read-only, because the flag was overwritten
                                        ' before the walk began.
                                        If pReadOnly Then
                                            txt.ReadOnly = True
                                            txt.BackColor = MilariaColor.ControlReadonlyColor
                                        Else
                                            txt.ReadOnly = False
                                            txt.BackColor = Color.White
                                        End If
                                        txt = Nothing
                                    Case "CZZ_CTL_TEXTAMOUNT"
                                        ' Amount fields on a page are reached through the page's
                                        ' Controls collection by j. They get the same "0" clear
                                        ' and ReadOnly switch as elsewhere.
                                        amt = CType(tab.TabPages(k).Controls(j), Czz_Ctl_TextAmount)
                                        amt.ImeMode = ImeMode.NoControl
                                        If pValueClear Then
                                            If amt.EnableEmptyValue Then
                                                amt.Text = "0"
                                            Else
                                                amt.Text = "0"
                                            End If
                                        End If
                                        If pReadOnly Then
                                            amt.ReadOnly = True
                                            amt.BackColor = MilariaColor.ControlReadonlyColor
                                        Else
                                            amt.ReadOnly = False
                                            amt.BackColor = Color.White
                                        End If
                                        amt = Nothing
                                    Case "COMBOBOX"
                                        ' A combo lying directly on a tab page is handled here.
                                        cmb = CType(tab.TabPages(k).Controls(j), ComboBox)
                                        If pValueClear Then
                                            ' Setting SelectedIndex to -1 is allowed even when the
                                            ' combo has no items, so an empty combo does not throw
                                            ' here.
                                            cmb.SelectedIndex = -1
                                        End If
                                        If pReadOnly Then
                                            cmb.Enabled = False
                                            cmb.BackColor = MilariaColor.ControlReadonlyColor
                                        Else
                                            cmb.Enabled = True
                                            cmb.BackColor = Color.White
                                        End If
                                        cmb = Nothing
                                    Case "BUTTON"
                                        ' A plain button on a page follows pReadOnly only, and
                                        ' pValueClear has no effect on it.
                                        btn = CType(tab.TabPages(k).Controls(j), Button)
                                        If pReadOnly Then
                                            btn.Enabled = False
                                        Else
                                            btn.Enabled = True
                                        End If
                                        btn = Nothing
                                    Case "CHECKBOX"
                                        chk = CType(tab.TabPages(k).Controls(j), CheckBox)
                                        If pValueClear Then
                                            ' A check box on a page is unticked like one inside a
                                            ' container, and a three-state box ends up Unchecked
                                            ' too.
                                            chk.Checked = False
                                        End If
                                        If pReadOnly Then
                                            chk.Enabled = False
                                        Else
                                            chk.Enabled = True
                                        End If
                                        chk = Nothing
                                    Case "RADIOBUTTON"
                                        rdo = CType(tab.TabPages(k).Controls(j), RadioButton)
                                        If pValueClear Then
                                            rdo.Checked = False
                                        End If
                                        ' On a tab page the radio buttons form one group with no
                                        ' selection after a clear. AutoCheck decides, button by
                                        ' button, whether Enabled is touched.
                                        If rdo.AutoCheck Then
                                            If pReadOnly Then
                                                rdo.Enabled = False
                                            Else
                                                rdo.Enabled = True
                                            End If
                                        End If
                                        rdo = Nothing
                                    Case "CZZ_CTL_TEXTCALENDAR"
                                        ' A text calendar lying directly on a page is handled
                                        ' here. Its inner text box again gets no IME reset.
                                        txtCal = CType(tab.TabPages(k).Controls(j), Czz_Ctl_TextCalendar)
                                        ' The calendar text box is taken by position here as well:
                                        ' Controls(1) must be a TextBox.
                                        txt = CType(txtCal.Controls(1), TextBox)
                                        If pValueClear Then
                                            txtCal.Clear()
                                        End If
                                        If pReadOnly Then
                                            txt.ReadOnly = True
                                            ' DataEnabled and the inner ReadOnly change together
                                            ' on a page as well, so both parts of the calendar
                                            ' stay in the same state.
                                            txtCal.DataEnabled = False
                                            txtCal.TextBackColor = MilariaColor.ControlReadonlyColor
                                        Else
                                            txt.ReadOnly = False
                                            txtCal.DataEnabled = True
                                            txtCal.TextBackColor = Color.White
                                        End If
                                        txt = Nothing
                                        txtCal = Nothing
                                    Case "CZZ_CTL_CALENDAR"
                                        ' A plain calendar on a page is locked by disabling the
                                        ' whole control, which also disables its children.
                                        cal = CType(tab.TabPages(k).Controls(j), Czz_Ctl_Calendar)
                                        If pValueClear Then
                                            cal.Clear()
                                        End If
                                        If pReadOnly Then
                                            cal.Enabled = False
                                        Else
                                            cal.Enabled = True
                                        End If
                                        cal = Nothing
                                    Case "CZZ_CTL_POSTCODE"
                                        ' A post-code control directly on a page is handled here.
                                        ' Its first two children must be a TextBox and the child
                                        ' whose Enabled is switched.
                                        post = CType(tab.TabPages(k).Controls(j), Czz_Ctl_PostCode)
                                        ' Here too the post-code control relies on child order:
                                        ' Controls(0) is cast to TextBox and Controls(1) is
                                        ' switched.
                                        txt = CType(post.Controls(0), TextBox)
                                        txt.ImeMode = ImeMode.NoControl
                                        If pValueClear Then
                                            ' This clear runs before the lock, so a read-only
                                            ' result still starts from cleared values when
                                            ' pValueClear is True.
                                            post.clear()
                                        End If
                                        If pReadOnly Then
                                            txt.ReadOnly = True
                                            post.Controls(1).Enabled = False
                                            post.TextBackColor = MilariaColor.ControlReadonlyColor
                                        Else
                                            txt.ReadOnly = False
                                            post.Controls(1).Enabled = True
                                            post.TextBackColor = Color.White
                                        End If
                                        txt = Nothing
                                        post = Nothing
                                    Case "RICHTEXTBOX"
                                        ' A rich text box on a page is cleared and locked the same
                                        ' way as one inside a container.
                                        rtx = CType(tab.TabPages(k).Controls(j), RichTextBox)
                                        If pValueClear Then
                                            rtx.Clear()
                                        End If
                                        If pReadOnly Then
                                            rtx.ReadOnly = True
                                            rtx.BackColor = MilariaColor.ControlReadonlyColor
                                        Else
                                            rtx.ReadOnly = False
                                            rtx.BackColor = Color.White
                                        End If
                                        rtx = Nothing
                                    Case "CZZ_CTL_DBCODEFIND_CTL"
                                        ' A code-find control directly on a page is handled here.
                                        ' Its find and description texts are cleared together.
                                        codeFind = CType(tab.TabPages(k).Controls(j), Czz_Ctl_DBCodeFind_Ctl)
                                        If pValueClear Then
                                            codeFind.txtFindText.Clear()
                                            codeFind.txtDescText.Clear()
                                        End If
                                        If pReadOnly Then
                                            codeFind.Read_Only = True
                                            ' The find button is disabled together with Read_Only,
                                            ' so the lookup control cannot be used from a locked
                                            ' page.
                                            codeFind.btnFind.Enabled = False
                                            codeFind.btnFind.BackColor = MilariaColor.ControlReadonlyColor
                                        Else
                                            codeFind.Read_Only = False
                                            codeFind.btnFind.Enabled = True
                                            codeFind.btnFind.BackColor = MilariaColor.ButtonColor
                                        End If
                                        codeFind = Nothing
                                    Case "CZZ_CTL_DBCOMBO"
                                        ' A database combo on a page is cleared by blanking both
                                        ' SelectedText and SelectedValue.
                                        dbCmb = CType(tab.TabPages(k).Controls(j), Czz_Ctl_DBCombo)
                                        If pValueClear Then
                                            dbCmb.SelectedText = ""
                                            dbCmb.SelectedValue = ""
                                        End If
                                        If pReadOnly Then
                                            dbCmb.Enabled = False
                                            dbCmb.BackColor = MilariaColor.ControlReadonlyColor
                                        Else
                                            dbCmb.Enabled = True
                                            dbCmb.BackColor = Color.White
                                        End If
                                        dbCmb = Nothing
                                    Case "CZZ_CTL_NEWPOSTCODE"
                                        ' A newer post-code control on a page gets the txtZip IME
                                        ' reset in both modes.
                                        newPost = CType(tab.TabPages(k).Controls(j), Czz_Ctl_NewPostCode)
                                        newPost.txtZip.ImeMode = ImeMode.NoControl
                                        If pValueClear Then
                                            newPost.clear()
                                        End If
                                        If pReadOnly Then
                                            newPost.txtZip.ReadOnly = True
                                            ' On a page, too, the second child is switched by
                                            ' position together with txtZip.
                                            newPost.Controls(1).Enabled = False
                                            newPost.txtZipBackColor = MilariaColor.ControlReadonlyColor
                                        Else
                                            newPost.txtZip.ReadOnly = False
                                            newPost.Controls(1).Enabled = True
                                            newPost.txtZipBackColor = Color.White
                                        End If
                                        newPost = Nothing
                                    Case "CZZ_CTL_DBPGCODEFIND_CTL"
                                        ' The second code-find type on a page receives the same
                                        ' two-field clear and three-part lock.
                                        pgCodeFind = CType(tab.TabPages(k).Controls(j), Czz_Ctl_DBPGCodeFind_Ctl)
                                        If pValueClear Then
                                            pgCodeFind.txtFindText.Clear()
                                            pgCodeFind.txtDescText.Clear()
                                        End If
                                        If pReadOnly Then
                                            pgCodeFind.Read_Only = True
                                            pgCodeFind.btnFind.Enabled = False
                                            pgCodeFind.btnFind.BackColor = MilariaColor.ControlReadonlyColor
                                        Else
                                            pgCodeFind.Read_Only = False
                                            pgCodeFind.btnFind.Enabled = True
                                            pgCodeFind.btnFind.BackColor = MilariaColor.ButtonColor
                                        End If
                                        pgCodeFind = Nothing
                                    Case "CZZ_CTL_BUTTON"
                                        ' A Czz_Ctl_Button on a page follows pReadOnly through
                                        ' Enabled only.
                                        cBtn = CType(tab.TabPages(k).Controls(j), Czz_Ctl_Button)
                                        If pReadOnly Then
                                            cBtn.Enabled = False
                                        Else
                                            cBtn.Enabled = True
                                        End If
                                        cBtn = Nothing
                                    Case "CZZ_CTL_PCBBUTTON"
                                        pcbBtn = CType(tab.TabPages(k).Controls(j), Czz_Ctl_PcbButton)
                                        ' Pcb buttons directly on a tab page are only collected,
                                        ' with the same repeat-append behaviour as above.
                                        If cPcbButtonAdd Then
                                            cPcbButtonArList.Add(pcbBtn)
                                        End If
                                        pcbBtn = Nothing
                                End Select
                            Next
                        Next
                        ' This drops only the local reference. The TabControl itself is unchanged
                        ' apart from its children.
                        tab = Nothing
                    ' Only the direct children of this GroupBox or Panel are visited. Nested
                    ' GroupBox, Panel or TabControl children are not opened.
                    Case "GROUPBOX", "PANEL"
                        ' ctl now holds a direct GroupBox or Panel child of the container passed
                        ' in. This is the only place where the walk goes one level below the top
                        ' without passing through a tab page.
                        ctl = pPnlOrGrpName.Controls(i)
                        ' Here j indexes the container's children. An empty GroupBox or Panel
                        ' gives a bound of -1 and is skipped.
                        For j = 0 To ctl.Controls.Count - 1
                            Select Case UCase(ctl.Controls(j).GetType.Name)
                                Case "TEXTBOX"
                                    ' Inside a direct GroupBox or Panel the text box is found by
                                    ' j, with the same IME reset, clear, lock and color as at the
                                    ' other depths.
                                    txt = CType(ctl.Controls(j), TextBox)
                                    txt.ImeMode = ImeMode.NoControl
                                    If pValueClear Then
                                        txt.Text = ""
                                    End If
                                    ' Example: a GroupBox holding two text boxes, called with
                                    ' pReadOnly True and pValueClear False: both keep their text,
                                    ' become read-only and take the read-only color.
                                    If pReadOnly Then
                                        txt.ReadOnly = True
                                        txt.BackColor = MilariaColor.ControlReadonlyColor
                                    Else
                                        txt.ReadOnly = False
                                        txt.BackColor = Color.White
                                    End If
                                    txt = Nothing
                                Case "CZZ_CTL_TEXTAMOUNT"
                                    ' Amount fields inside the container follow the same rules as
                                    ' on tab pages.
                                    amt = CType(ctl.Controls(j), Czz_Ctl_TextAmount)
                                    amt.ImeMode = ImeMode.NoControl
                                    If pValueClear Then
                                        If amt.EnableEmptyValue Then
                                            amt.Text = "0"
                                        Else
                                            amt.Text = "0"
                                        End If
                                    End If
                                    If pReadOnly Then
                                        amt.ReadOnly = True
                                        amt.BackColor = MilariaColor.ControlReadonlyColor
                                    Else
                                        amt.ReadOnly = False
                                        amt.BackColor = Color.White
                                    End If
                                    amt = Nothing
                                Case "COMBOBOX"
                                    cmb = CType(ctl.Controls(j), ComboBox)
                                    If pValueClear Then
                                        ' The same -1 selection reset applies to a combo inside a
                                        ' direct GroupBox or Panel.
                                        cmb.SelectedIndex = -1
                                    End If
                                    If pReadOnly Then
                                        ' The combo is disabled here rather than made read-only,
                                        ' as at the other depths.
                                        cmb.Enabled = False
                                        cmb.BackColor = MilariaColor.ControlReadonlyColor
                                    Else
                                        cmb.Enabled = True
                                        cmb.BackColor = Color.White
                                    End If
                                    cmb = Nothing
                                Case "BUTTON"
                                    ' Buttons inside a direct container are switched through
                                    ' Enabled only.
                                    btn = CType(ctl.Controls(j), Button)
                                    If pReadOnly Then
                                        btn.Enabled = False
                                    Else
                                        btn.Enabled = True
                                    End If
                                    btn = Nothing
                                Case "CHECKBOX"
                                    chk = CType(ctl.Controls(j), CheckBox)
                                    If pValueClear Then
                                        ' Unticking here also raises CheckedChanged, so handlers
                                        ' tied to the box run during the walk. If one of them
                                        ' throws, the walk stops at this box.
                                        chk.Checked = False
                                    End If
                                    If pReadOnly Then
                                        chk.Enabled = False
                                    Else
                                        chk.Enabled = True
                                    End If
                                    chk = Nothing
                                Case "RADIOBUTTON"
                                    rdo = CType(ctl.Controls(j), RadioButton)
                                    If pValueClear Then
                                        rdo.Checked = False
                                    End If
                                    ' Radio buttons inside the container keep the AutoCheck rule:
                                    ' the ones whose AutoCheck is False keep whatever Enabled
                                    ' state they already had.
                                    If rdo.AutoCheck Then
                                        If pReadOnly Then
                                            rdo.Enabled = False
                                        Else
                                            rdo.Enabled = True
                                        End If
                                    End If
                                    rdo = Nothing
                                Case "CZZ_CTL_TEXTCALENDAR"
                                    txtCal = CType(ctl.Controls(j), Czz_Ctl_TextCalendar)
                                    ' The calendar text box is taken by child position inside the
                                    ' container as well.
                                    txt = CType(txtCal.Controls(1), TextBox)
                                    If pValueClear Then
                                        ' The text calendar's own Clear runs first, before the
                                        ' ReadOnly and DataEnabled switch.
                                        txtCal.Clear()
                                    End If
                                    If pReadOnly Then
                                        txt.ReadOnly = True
                                        txtCal.DataEnabled = False
                                        txtCal.TextBackColor = MilariaColor.ControlReadonlyColor
                                    Else
                                        txt.ReadOnly = False
                                        txtCal.DataEnabled = True
                                        txtCal.TextBackColor = Color.White
                                    End If
                                    txt = Nothing
                                    txtCal = Nothing
                                Case "CZZ_CTL_CALENDAR"
                                    cal = CType(ctl.Controls(j), Czz_Ctl_Calendar)
                                    If pValueClear Then
                                        ' A plain calendar inside the container is cleared through
                                        ' its own Clear and locked through Enabled.
                                        cal.Clear()
                                    End If
                                    If pReadOnly Then
                                        cal.Enabled = False
                                    Else
                                        cal.Enabled = True
                                    End If
                                    cal = Nothing
                                Case "CZZ_CTL_POSTCODE"
                                    post = CType(ctl.Controls(j), Czz_Ctl_PostCode)
                                    ' The post-code control again relies on child order:
                                    ' Controls(0) as TextBox and Controls(1) as the switched
                                    ' child.
                                    txt = CType(post.Controls(0), TextBox)
                                    txt.ImeMode = ImeMode.NoControl
                                    If pValueClear Then
                                        ' Clearing the post-code control goes through its own
                                        ' clear method. The inner text box is not emptied
                                        ' directly.
                                        post.clear()
                                    End If
                                    If pReadOnly Then
                                        txt.ReadOnly = True
                                        ' The second child is disabled by position here too,
                                        ' together with the inner text box.
                                        post.Controls(1).Enabled = False
                                        post.TextBackColor = MilariaColor.ControlReadonlyColor
                                    Else
                                        txt.ReadOnly = False
                                        post.Controls(1).Enabled = True
                                        post.TextBackColor = Color.White
                                    End If
                                    txt = Nothing
                                    post = Nothing
                                Case "RICHTEXTBOX"
                                    rtx = CType(ctl.Controls(j), RichTextBox)
                                    If pValueClear Then
                                        ' Clear on a rich text box inside the container removes
                                        ' all of its text.
                                        rtx.Clear()
                                    End If
                                    If pReadOnly Then
                                        rtx.ReadOnly = True
                                        rtx.BackColor = MilariaColor.ControlReadonlyColor
                                    Else
                                        rtx.ReadOnly = False
                                        rtx.BackColor = Color.White
                                    End If
                                    rtx = Nothing
                                Case "CZZ_CTL_DBCODEFIND_CTL"
                                    codeFind = CType(ctl.Controls(j), Czz_Ctl_DBCodeFind_Ctl)
                                    If pValueClear Then
                                        ' The code-find control inside the container has both text
                                        ' fields cleared together.
                                        codeFind.txtFindText.Clear()
                                        codeFind.txtDescText.Clear()
                                    End If
                                    If pReadOnly Then
                                        codeFind.Read_Only = True
                                        codeFind.btnFind.Enabled = False
                                        ' When locked, the find button takes the read-only color.
                                        ' When unlocked, it gets MilariaColor.ButtonColor back,
                                        ' not White.
                                        codeFind.btnFind.BackColor = MilariaColor.ControlReadonlyColor
                                    Else
                                        codeFind.Read_Only = False
                                        codeFind.btnFind.Enabled = True
                                        codeFind.btnFind.BackColor = MilariaColor.ButtonColor
                                    End If
                                    codeFind = Nothing
                                Case "CZZ_CTL_DBCOMBO"
                                    dbCmb = CType(ctl.Controls(j), Czz_Ctl_DBCombo)
                                    If pValueClear Then
                                        ' The database combo inside the container has both its
                                        ' shown text and its value blanked.
                                        dbCmb.SelectedText = ""
                                        dbCmb.SelectedValue = ""
                                    End If
                                    If pReadOnly Then
                                        dbCmb.Enabled = False
                                        dbCmb.BackColor = MilariaColor.ControlReadonlyColor
                                    Else
                                        dbCmb.Enabled = True
                                        dbCmb.BackColor = Color.White
                                    End If
                                    dbCmb = Nothing
                                Case "CZZ_CTL_NEWPOSTCODE"
                                    newPost = CType(ctl.Controls(j), Czz_Ctl_NewPostCode)
                                    ' The IME reset on txtZip runs before the clear, as at the
                                    ' other depths.
                                    newPost.txtZip.ImeMode = ImeMode.NoControl
                                    If pValueClear Then
                                        newPost.clear()
                                    End If
                                    If pReadOnly Then
                                        newPost.txtZip.ReadOnly = True
                                        ' Controls(1) of the newer post-code control is disabled
                                        ' by position together with txtZip.
                                        newPost.Controls(1).Enabled = False
                                        newPost.txtZipBackColor = MilariaColor.ControlReadonlyColor
                                    Else
                                        newPost.txtZip.ReadOnly = False
                                        newPost.Controls(1).Enabled = True
                                        newPost.txtZipBackColor = Color.White
                                    End If
                                    newPost = Nothing
                                Case "CZZ_CTL_DBPGCODEFIND_CTL"
                                    pgCodeFind = CType(ctl.Controls(j), Czz_Ctl_DBPGCodeFind_Ctl)
                                    If pValueClear Then
                                        ' The second code-find type inside the container is
                                        ' cleared in both of its text fields.
                                        pgCodeFind.txtFindText.Clear()
                                        pgCodeFind.txtDescText.Clear()
                                    End If
                                    If pReadOnly Then
                                        pgCodeFind.Read_Only = True
                                        pgCodeFind.btnFind.Enabled = False
                                        pgCodeFind.btnFind.BackColor = MilariaColor.ControlReadonlyColor
                                    Else
                                        pgCodeFind.Read_Only = False
                                        pgCodeFind.btnFind.Enabled = True
                                        pgCodeFind.btnFind.BackColor = MilariaColor.ButtonColor
                                    End If
                                    pgCodeFind = Nothing
                                Case "CZZ_CTL_BUTTON"
                                    cBtn = CType(ctl.Controls(j), Czz_Ctl_Button)
                                    ' A Czz_Ctl_Button inside the container follows pReadOnly
                                    ' only.
                                    If pReadOnly Then
                                        cBtn.Enabled = False
                                    Else
                                        cBtn.Enabled = True
                                    End If
                                    cBtn = Nothing
                                Case "CZZ_CTL_PCBBUTTON"
                                    ' The cast happens for every Pcb button found. Only collecting
                                    ' depends on cPcbButtonAdd.
                                    pcbBtn = CType(ctl.Controls(j), Czz_Ctl_PcbButton)
                                    ' Pcb buttons inside the container are only collected, and
                                    ' each call can add them again.
                                    If cPcbButtonAdd Then
                                        cPcbButtonArList.Add(pcbBtn)
                                    End If
                                    pcbBtn = Nothing
                            End Select
                        Next
                        ' This drops only the local reference to the container. Its children keep
                        ' the state set above.
                        ctl = Nothing
                    ' From here on the same rules apply to controls placed directly in the
                    ' container passed in.
                    Case "TEXTBOX"
                        ' A text box lying directly in the container passed in is found by i, the
                        ' outermost index.
                        txt = CType(pPnlOrGrpName.Controls(i), TextBox)
                        txt.ImeMode = ImeMode.NoControl
                        If pValueClear Then
                            txt.Text = ""
                        End If
                        If pReadOnly Then
                            txt.ReadOnly = True
                            ' Example: called with pReadOnly False while UserAuth has entries and
                            ' UserAuth(3) is "R", on a container named something other than
                            ' pnlCondition: the flag was forced to True, so this box takes the
                            ' read-only color.
                            txt.BackColor = MilariaColor.ControlReadonlyColor
                        Else
                            txt.ReadOnly = False
                            txt.BackColor = Color.White
                        End If
                        txt = Nothing
                    Case "CZZ_CTL_TEXTAMOUNT"
                        ' An amount field directly in the container gets the same IME reset, "0"
                        ' clear and lock as at the deeper levels.
                        amt = CType(pPnlOrGrpName.Controls(i), Czz_Ctl_TextAmount)
                        amt.ImeMode = ImeMode.NoControl
                        If pValueClear Then
                            If amt.EnableEmptyValue Then
                                amt.Text = "0"
                            Else
                                amt.Text = "0"
                            End If
                        End If
                        If pReadOnly Then
                            amt.ReadOnly = True
                            amt.BackColor = MilariaColor.ControlReadonlyColor
                        Else
                            amt.ReadOnly = False
                            amt.BackColor = Color.White
                        End If
                        amt = Nothing
                    Case "COMBOBOX"
                        ' A combo directly in the container is cleared by index reset and locked
                        ' through Enabled.
                        cmb = CType(pPnlOrGrpName.Controls(i), ComboBox)
                        If pValueClear Then
                            cmb.SelectedIndex = -1
                        End If
                        If pReadOnly Then
                            cmb.Enabled = False
                            cmb.BackColor = MilariaColor.ControlReadonlyColor
                        Else
                            cmb.Enabled = True
                            cmb.BackColor = Color.White
                        End If
                        cmb = Nothing
                    Case "BUTTON"
                        ' A plain button directly in the container is enabled or disabled, and
                        ' nothing else happens to it.
                        btn = CType(pPnlOrGrpName.Controls(i), Button)
                        If pReadOnly Then
                            btn.Enabled = False
                        Else
                            btn.Enabled = True
                        End If
                        btn = Nothing
                    Case "CHECKBOX"
                        chk = CType(pPnlOrGrpName.Controls(i), CheckBox)
                        If pValueClear Then
                            ' A check box directly in the container is unticked when pValueClear
                            ' is True, and an Indeterminate three-state box also ends up
                            ' Unchecked.
                            chk.Checked = False
                        End If
                        If pReadOnly Then
                            chk.Enabled = False
                        Else
                            chk.Enabled = True
                        End If
                        chk = Nothing
                    Case "RADIOBUTTON"
                        rdo = CType(pPnlOrGrpName.Controls(i), RadioButton)
                        If pValueClear Then
                            rdo.Checked = False
                        End If
                        ' At the top level too, only AutoCheck radio buttons follow pReadOnly. The
                        ' others are unchecked on a clear but keep their Enabled state.
                        If rdo.AutoCheck Then
                            If pReadOnly Then
                                rdo.Enabled = False
                            Else
                                rdo.Enabled = True
                            End If
                        End If
                        rdo = Nothing
                    Case "CZZ_CTL_TEXTCALENDAR"
                        ' A text calendar directly in the container gets no IME reset, the same as
                        ' at the deeper levels.
                        txtCal = CType(pPnlOrGrpName.Controls(i), Czz_Ctl_TextCalendar)
                        ' For calendars placed directly in the container, Controls(1) must again
                        ' be a TextBox.
                        txt = CType(txtCal.Controls(1), TextBox)
                        If pValueClear Then
                            txtCal.Clear()
                        End If
                        If pReadOnly Then
                            txt.ReadOnly = True
                            ' The inner ReadOnly and DataEnabled change together, so the text part
                            ' and the calendar part of the control are locked or unlocked at the
                            ' same time.
                            txtCal.DataEnabled = False
                            txtCal.TextBackColor = MilariaColor.ControlReadonlyColor
                        Else
                            txt.ReadOnly = False
                            txtCal.DataEnabled = True
                            txtCal.TextBackColor = Color.White
                        End If
                        txt = Nothing
                        txtCal = Nothing
                    Case "CZZ_CTL_CALENDAR"
                        ' A plain calendar directly in the container is handled through Clear and
                        ' Enabled only.
                        cal = CType(pPnlOrGrpName.Controls(i), Czz_Ctl_Calendar)
                        If pValueClear Then
                            cal.Clear()
                        End If
                        If pReadOnly Then
                            cal.Enabled = False
                        Else
                            cal.Enabled = True
                        End If
                        cal = Nothing
                    Case "CZZ_CTL_POSTCODE"
                        post = CType(pPnlOrGrpName.Controls(i), Czz_Ctl_PostCode)
                        ' For post-code controls placed directly in the container, Controls(0)
                        ' must again be a TextBox.
                        txt = CType(post.Controls(0), TextBox)
                        txt.ImeMode = ImeMode.NoControl
                        If pValueClear Then
                            ' Clearing through the post-code control's own clear method happens
                            ' before the lock, as at the deeper levels.
                            post.clear()
                        End If
                        If pReadOnly Then
                            txt.ReadOnly = True
                            post.Controls(1).Enabled = False
                            post.TextBackColor = MilariaColor.ControlReadonlyColor
                        Else
                            txt.ReadOnly = False
                            post.Controls(1).Enabled = True
                            post.TextBackColor = Color.White
                        End If
                        txt = Nothing
                        post = Nothing
                    Case "RICHTEXTBOX"
                        ' A rich text box directly in the container is cleared with Clear and
                        ' locked with ReadOnly.
                        rtx = CType(pPnlOrGrpName.Controls(i), RichTextBox)
                        If pValueClear Then
                            rtx.Clear()
                        End If
                        If pReadOnly Then
                            rtx.ReadOnly = True
                            rtx.BackColor = MilariaColor.ControlReadonlyColor
                        Else
                            rtx.ReadOnly = False
                            rtx.BackColor = Color.White
                        End If
                        rtx = Nothing
                    Case "CZZ_CTL_DBCODEFIND_CTL"
                        ' A code-find control directly in the container is reached by i. Its
                        ' members txtFindText, txtDescText and btnFind are used exactly as at the
                        ' deeper levels.
                        codeFind = CType(pPnlOrGrpName.Controls(i), Czz_Ctl_DBCodeFind_Ctl)
                        If pValueClear Then
                            codeFind.txtFindText.Clear()
                            codeFind.txtDescText.Clear()
                        End If
                        If pReadOnly Then
                            codeFind.Read_Only = True
                            codeFind.btnFind.Enabled = False
                            codeFind.btnFind.BackColor = MilariaColor.ControlReadonlyColor
                        Else
                            codeFind.Read_Only = False
                            codeFind.btnFind.Enabled = True
                            codeFind.btnFind.BackColor = MilariaColor.ButtonColor
                        End If
                        codeFind = Nothing
                    Case "CZZ_CTL_DBCOMBO"
                        ' A database combo directly in the container is cleared in both
                        ' SelectedText and SelectedValue, then locked through Enabled.
                        dbCmb = CType(pPnlOrGrpName.Controls(i), Czz_Ctl_DBCombo)
                        If pValueClear Then
                            dbCmb.SelectedText = ""
                            dbCmb.SelectedValue = ""
                        End If
                        If pReadOnly Then
                            dbCmb.Enabled = False
                            dbCmb.BackColor = MilariaColor.ControlReadonlyColor
                        Else
                            dbCmb.Enabled = True
                            dbCmb.BackColor = Color.White
                        End If
                        dbCmb = Nothing
                    Case "CZZ_CTL_NEWPOSTCODE"
                        ' A newer post-code control directly in the container gets the IME reset
                        ' on txtZip, then the clear and the lock.
                        newPost = CType(pPnlOrGrpName.Controls(i), Czz_Ctl_NewPostCode)
                        newPost.txtZip.ImeMode = ImeMode.NoControl
                        If pValueClear Then
                            newPost.clear()
                        End If
                        If pReadOnly Then
                            newPost.txtZip.ReadOnly = True
                            ' Locking disables the second child by position, so a change to the
                            ' child order of the newer post-code control affects all three depths
                            ' at once.
                            newPost.Controls(1).Enabled = False
                            newPost.txtZipBackColor = MilariaColor.ControlReadonlyColor
                        Else
                            newPost.txtZip.ReadOnly = False
                            newPost.Controls(1).Enabled = True
                            newPost.txtZipBackColor = Color.White
                        End If
                        newPost = Nothing
                    Case "CZZ_CTL_DBPGCODEFIND_CTL"
                        ' The second code-find type directly in the container is handled the same
                        ' way as the first.
                        pgCodeFind = CType(pPnlOrGrpName.Controls(i), Czz_Ctl_DBPGCodeFind_Ctl)
                        If pValueClear Then
                            pgCodeFind.txtFindText.Clear()
                            pgCodeFind.txtDescText.Clear()
                        End If
                        If pReadOnly Then
                            pgCodeFind.Read_Only = True
                            pgCodeFind.btnFind.Enabled = False
                            pgCodeFind.btnFind.BackColor = MilariaColor.ControlReadonlyColor
                        Else
                            pgCodeFind.Read_Only = False
                            pgCodeFind.btnFind.Enabled = True
                            pgCodeFind.btnFind.BackColor = MilariaColor.ButtonColor
                        End If
                        pgCodeFind = Nothing
                    Case "CZZ_CTL_BUTTON"
                        ' A Czz_Ctl_Button directly in the container is only switched through
                        ' Enabled.
                        cBtn = CType(pPnlOrGrpName.Controls(i), Czz_Ctl_Button)
                        If pReadOnly Then
                            cBtn.Enabled = False
                        Else
                            cBtn.Enabled = True
                        End If
                        cBtn = Nothing
                    Case "CZZ_CTL_PCBBUTTON"
                        ' Pcb buttons directly in the container are looked at on every call,
                        ' whatever pReadOnly and pValueClear are.
                        pcbBtn = CType(pPnlOrGrpName.Controls(i), Czz_Ctl_PcbButton)
                        ' Pcb buttons directly in the container are only collected when
                        ' cPcbButtonAdd is True, and each call appends again.
                        If cPcbButtonAdd Then
                            ' Example: with cPcbButtonAdd True, one Pcb button directly in the
                            ' container and one inside a GroupBox add two entries to the list per
                            ' call. With cPcbButtonAdd False, the list is left unchanged.
                            cPcbButtonArList.Add(pcbBtn)
                        End If
                        pcbBtn = Nothing
                End Select
            Next

            ' This runs only after the whole walk above has finished without an exception. It
            ' receives the possibly forced pReadOnly, not the caller's value.
            SetControlInDetail(pPnlOrGrpName, pReadOnly, pValueClear)

        Catch ex As Exception
            ' Any exception stops the walk at the failing control and is shown instead of
            ' rethrown. Controls handled before the failure keep their new state, and later
            ' controls keep their old state. SetControlInDetail is skipped in that case. The
            ' bracketed label is what the message shows, whatever this method is named.
            Czz_Ctl_Message.DisplayMsg(ex, "[sbBodySetting@Milaria.Forms.Czz_uif_Base]")
        End Try
    End Sub

#End Region

End Class
