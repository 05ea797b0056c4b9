Imports cwUDTDEF.clsRule

Public Class ctlTextFilter
    Private objECAD As cwUDTDEF.clsUDTDEF
    Private objRules As cwUDTDEF.clsRules
    ''' <summary>
    ''' These four rule objects live as long as the control and are the instances this control adds
    ''' to and removes from objRules.
    ''' </summary>
    Private BigRule, SmallRule, IncludeRule, ExcludeRule As New cwUDTDEF.clsRule
    Private AllowRecalc As Boolean = False
    'store the data units here for future reference
    Private ConvFactor As Double
    Private strUnits As String

    'Conversion factors udt/(units)
    Private Const UnitsThou As Double = 0.0254
    Private Const UnitsMM As Double = 1.0

    Public Event Recalculated()
    Public Event SendMessage(ByVal MessageText As String, ByVal Type As Byte)

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'disable all the controls
        lblUnits1.Enabled = False
        lblUnits2.Enabled = False
        txtFilterOut.Enabled = False
        txtFilterIn.Enabled = False
        txtMaxTextSize.Enabled = False
        txtMinTextSize.Enabled = False

        'Set language for this control
        cwLanguage.clsLanguage.CurrentLanguage = cwOPTDEF.clsOptions.Instance.CurrentLanguage

        ' Runs after CurrentLanguage is set, since every caption comes from langStr.
        TranslateForm()

    End Sub
    Private Sub TranslateForm()

        gpSize.Text = cwLanguage.clsLanguage.langStr(1584) & ": "
        gpText.Text = cwLanguage.clsLanguage.langStr(1586) & ": "

        chkIncludeSmall.Text = cwLanguage.clsLanguage.langStr(739)
        chkIncludeLarge.Text = cwLanguage.clsLanguage.langStr(740)
        chkIncludeText.Text = cwLanguage.clsLanguage.langStr(781)
        chkExcludeText.Text = cwLanguage.clsLanguage.langStr(782)

        ToolTip1.SetToolTip(chkIncludeSmall, cwLanguage.clsLanguage.langStr(739))
        ToolTip1.SetToolTip(chkIncludeLarge, cwLanguage.clsLanguage.langStr(740))
        ToolTip1.SetToolTip(chkIncludeText, cwLanguage.clsLanguage.langStr(781))
        ToolTip1.SetToolTip(chkExcludeText, cwLanguage.clsLanguage.langStr(782))

    End Sub

    Public Function LoadData(ByRef objECADIn As cwUDTDEF.clsUDTDEF, ByRef objRulesIn As cwUDTDEF.clsRules) As Boolean

        Dim nNotes As Integer = 0
        Dim MaxHeight As Double = 0
        Dim MinHeight As Double = 0
        Dim FirstNote As Boolean = False
        Try
            ' Handlers stay inactive while the sliders and checkboxes are set up, so loading
            ' writes no rules. A failure returns False and leaves AllowRecalc False, so the
            ' handlers stay off until a later load succeeds.
            AllowRecalc = False
            'save local pointers
            objECAD = objECADIn
            objRules = objRulesIn

            'here need to figure out the max and min height of the tapes and the layers
            'set self in range of those plus or minus 100 percent
            'this collection contains everything that is in the picture and not a part of a component
            nNotes = objECAD.Boards(0).nNotes
            Dim MaxValue As Double, MinValue As Double
            Select Case cwOPTDEF.clsOptions.Instance.DisplayUnits
                Case cwOPTDEF.clsOptions.enmDisplayUnits.iMil
                    strUnits = cwLanguage.clsLanguage.langStr(1015)
                    ' Thousandths of an inch: one in/1000 is 0.0254 board units.
                    ConvFactor = UnitsThou
                Case Else
                    strUnits = cwLanguage.clsLanguage.langStr(1014)
                    ConvFactor = UnitsMM
            End Select
            'Update the unit labels
            lblUnits1.Text = strUnits
            lblUnits2.Text = strUnits

            ' Only Boards(0) is scanned. The first note seeds both MinHeight and MaxHeight, so a
            ' board with all heights above zero never keeps a false minimum of 0.
            For iCount As Integer = 0 To nNotes - 1
                If Not (FirstNote) Then
                    MaxHeight = objECAD.Boards(0).Notes(iCount).Height
                    MinHeight = objECAD.Boards(0).Notes(iCount).Height
                    FirstNote = True
                End If
                If (objECAD.Boards(0).Notes(iCount).Height < MinHeight) Then MinHeight = objECAD.Boards(0).Notes(iCount).Height
                If (objECAD.Boards(0).Notes(iCount).Height > MaxHeight) Then MaxHeight = objECAD.Boards(0).Notes(iCount).Height
            Next
            ' The slider works in hundredths of a display unit and spans one display unit beyond
            ' the tallest note. For example, a tallest note of 0.254 with ConvFactor 0.0254 gives
            ' 10 in/1000, so the maximum is 10*100+100 = 1100.
            MaxValue = Math.Round((MaxHeight / ConvFactor) * 100 + 100, 3)
            ' The same idea applied below the shortest note. For example, 0.127 gives 5 in/1000,
            ' so the minimum is 500-100 = 400. With no notes both heights stay 0, which gives 100
            ' and -100 before the clamp.
            MinValue = Math.Round((MinHeight / ConvFactor) * 100 - 100, 3)
            'must limit maximum or crash may occur if slider is not visible
            If (MaxValue < 0) Then MaxValue = 0
            If (MinValue < 0) Then MinValue = 0
            tbMax.Maximum = CInt(MaxValue)
            tbMax.Minimum = CInt(MinValue)
            tbMin.Maximum = CInt(MaxValue)
            tbMin.Minimum = CInt(MinValue)
            ' Only a slider still at 0 is moved to its range end, so a reload keeps an earlier
            ' position. Setting Value fires ValueChanged, which rewrites the text box; no rule
            ' changes because AllowRecalc is False.
            If (tbMin.Value = 0) Then tbMin.Value = tbMin.Minimum
            If (tbMax.Value = 0) Then tbMax.Value = tbMax.Maximum

            'now I must step through the rules and set the proper checkboxes and text values
            RefreshRules()
            AllowRecalc = True
            'success
            Return True
        Catch
            'there was an error
            Return False
        End Try

    End Function

    Private Sub RefreshRules()

        Dim iRule As Integer

        ' Checkbox changes below would otherwise fire the handlers and add duplicate rules while
        ' the existing ones are read back.
        AllowRecalc = False

        'clear all of the rules
        chkIncludeSmall.Checked = False
        chkIncludeLarge.Checked = False
        chkIncludeText.Checked = False
        chkExcludeText.Checked = False
        txtMaxTextSize.Enabled = False
        txtMinTextSize.Enabled = False
        txtFilterOut.Enabled = False
        txtFilterIn.Enabled = False
        lblUnits2.Enabled = False
        tbMax.Enabled = False
        lblUnits1.Enabled = False
        tbMin.Enabled = False
        For iRule = 0 To objRules.nRules - 1
            ' Only enabled rules with the note geometry, which this control writes on its own
            ' rules, are shown here.
            If (objRules.Rules(iRule).RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.Note And objRules.Rules(iRule).Enabled = True) Then
                Select Case objRules.Rules(iRule).RuleType
                    Case enmRuleType.tGreaterThanRule
                        ' The handlers edit these rule objects, so they must be the stored rules.
                        BigRule = objRules.Rules(iRule)
                        chkIncludeLarge.Checked = True
                        txtMaxTextSize.Enabled = True
                        lblUnits2.Enabled = True
                        tbMax.Enabled = True
                        ' CInt rounds to a whole display unit before the *100, so the slider lands
                        ' on a whole unit, or on its nearer end for a value outside its range.
                        ' Setting Value fires tbMax_ValueChanged and overwrites the text box, so
                        ' the next line must come after it for the exact value to win.
                        tbMax.Value = Math.Max(tbMax.Minimum, Math.Min(tbMax.Maximum, CInt(CDbl(objRules.Rules(iRule).RuleArgument) / ConvFactor) * 100))
                        txtMaxTextSize.Text = CStr(CDbl(objRules.Rules(iRule).RuleArgument) / ConvFactor)
                    Case enmRuleType.tSmallerThanRule
                        SmallRule = objRules.Rules(iRule)
                        chkIncludeSmall.Checked = True
                        txtMinTextSize.Enabled = True
                        lblUnits1.Enabled = True
                        tbMin.Enabled = True
                        ' Same ordering as the max slider: the slider is set first, then the exact
                        ' text overwrites what ValueChanged wrote.
                        tbMin.Value = Math.Max(tbMin.Minimum, Math.Min(tbMin.Maximum, CInt(CDbl(objRules.Rules(iRule).RuleArgument) / ConvFactor) * 100))
                        txtMinTextSize.Text = CStr(CDbl(objRules.Rules(iRule).RuleArgument) / ConvFactor)
                    Case enmRuleType.tStringExclude
                        ExcludeRule = objRules.Rules(iRule)
                        ' The exclude rule belongs to chkIncludeText and txtFilterOut, and the
                        ' include rule to chkExcludeText and txtFilterIn. Keep this pairing in
                        ' step with the two text CheckedChanged handlers.
                        chkIncludeText.Checked = True
                        txtFilterOut.Enabled = True
                        txtFilterOut.Text = objRules.Rules(iRule).RuleArgument
                    Case enmRuleType.tStringInclude
                        IncludeRule = objRules.Rules(iRule)
                        chkExcludeText.Checked = True
                        txtFilterIn.Enabled = True
                        txtFilterIn.Text = objRules.Rules(iRule).RuleArgument
                    Case Else
                        'do nothing
                        Continue For
                End Select
            End If
        Next
        AllowRecalc = True

    End Sub

    ''' <summary>
    ''' Returns True even when recalculation is skipped; False only when applying the rules throws.
    ''' </summary>
    Private Function Recalculate() As Boolean

        Dim nNotes As Integer
        Dim nVisible As Integer

        Try
            If (AllowRecalc = True) Then
                'apply rules to the selected layers and recalculate text heights
                'apply annotation rules to the tapes
                objECAD.Boards(0).ApplyAnnotationRules(objRules)

                'check to see if result is zero
                nNotes = objECAD.Boards(0).nNotes
                nVisible = objECAD.Boards(0).nFilteredNotes
                ' Message type 1 is sent only when some notes are hidden.
                If nNotes = 0 Then
                    RaiseEvent SendMessage(cwLanguage.clsLanguage.langStr(320), 2)
                ElseIf nNotes = nVisible Then
                    'generic text at size
                    RaiseEvent SendMessage(cwLanguage.clsLanguage.langStr(321, nNotes.ToString), 2)
                Else
                    RaiseEvent SendMessage(cwLanguage.clsLanguage.langStr(322, nNotes.ToString, nVisible.ToString), 1)
                End If

                'raise event to update display
                RaiseEvent Recalculated()

            End If
            Return True
        Catch
            Return False
        End Try

    End Function

    Private Sub chkIncludeSmall_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeSmall.CheckedChanged
        'if enabling of this style is selected include the small rule and enable the display control
        'collect the last best set of lower limits
        If (AllowRecalc) Then
            ' The same rule instance is reused for every toggle, so DeleteExistingRule receives
            ' the object AddExistingRule was given.
            SmallRule.RuleType = enmRuleType.tSmallerThanRule
            SmallRule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.Note
            If Not IsNumeric(txtMinTextSize.Text) Then
                SmallRule.RuleArgument = "0"
            Else
                ' Rules hold board units: text times ConvFactor. For example, 5 in/1000 * 0.0254 =
                ' 0.127. A blank or unparsable box gives "0".
                SmallRule.RuleArgument = CStr(CDbl(txtMinTextSize.Text) * ConvFactor)
            End If
            If (chkIncludeSmall.Checked = True) Then
                txtMinTextSize.Enabled = True
                lblUnits1.Enabled = True
                tbMin.Enabled = True
                objRules.AddExistingRule(SmallRule)
            Else
                txtMinTextSize.Enabled = False
                lblUnits1.Enabled = False
                tbMin.Enabled = False
                objRules.DeleteExistingRule(SmallRule)
            End If
            Recalculate()
        End If

    End Sub
    Private Sub chkIncludeLarge_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeLarge.CheckedChanged
        'if enabling of this style is selected include the large rule and enable the display control
        'collect the last best set of upper limits
        If (AllowRecalc = True) Then
            BigRule.RuleType = enmRuleType.tGreaterThanRule
            BigRule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.Note
            If Not IsNumeric(txtMaxTextSize.Text) Then
                BigRule.RuleArgument = "0"
            Else
                BigRule.RuleArgument = CStr(CDbl(txtMaxTextSize.Text) * ConvFactor)
            End If
            If (chkIncludeLarge.Checked = True) Then
                txtMaxTextSize.Enabled = True
                lblUnits2.Enabled = True
                tbMax.Enabled = True
                objRules.AddExistingRule(BigRule)
            Else
                txtMaxTextSize.Enabled = False
                lblUnits2.Enabled = False
                tbMax.Enabled = False
                objRules.DeleteExistingRule(BigRule)
            End If
            Recalculate()
        End If

    End Sub
    Private Sub txtMaxTextSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxTextSize.KeyPress
        'only allow numeric entry and back space
        If (Asc(e.KeyChar) < 44 Or Asc(e.KeyChar) > 57) Then
            'not a number
            If (Asc(e.KeyChar) <> 8) Then
                'not a backspace
                e.Handled = True
            End If
        Else
            'must be a number or back space
            'need to deal with minus and the slash / char
            If (Asc(e.KeyChar) = 45 Or Asc(e.KeyChar) = 47) Then
                ' Codes 44 to 57 also include minus and slash, so those two are dropped, leaving
                ' digits, comma, period and backspace.
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtMinTextSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinTextSize.KeyPress
        'only allow numeric entry and back space
        If (Asc(e.KeyChar) < 44 Or Asc(e.KeyChar) > 57) Then
            'not a number
            If (Asc(e.KeyChar) <> 8) Then
                'not a backspace
                e.Handled = True
            End If
        Else
            'must be a number or back space
            'need to deal with minus and the slash / char
            If (Asc(e.KeyChar) = 45 Or Asc(e.KeyChar) = 47) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtMaxTextSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxTextSize.TextChanged
        'numbers only.
        If (AllowRecalc = True) Then
            If (txtMaxTextSize.Text = "") Then
                BigRule.RuleArgument = "0"
            Else
                Try
                    ' Text that does not parse, such as a lone comma, falls back to "0" instead of
                    ' throwing.
                    BigRule.RuleArgument = CStr(CDbl(txtMaxTextSize.Text) * ConvFactor)
                Catch
                    BigRule.RuleArgument = "0"
                End Try
            End If
            Recalculate()
        End If

    End Sub
    Private Sub txtMinTextSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinTextSize.TextChanged
        'numbers only.
        If (AllowRecalc = True) Then
            If (txtMinTextSize.Text = "") Then
                SmallRule.RuleArgument = "0"
            Else
                Try
                    SmallRule.RuleArgument = CStr(CDbl(txtMinTextSize.Text) * ConvFactor)
                Catch
                    SmallRule.RuleArgument = "0"
                End Try
            End If
            Recalculate()
        End If

    End Sub
    Private Sub txtFilterOut_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilterOut.TextChanged
        'no limits
        If (AllowRecalc = True) Then
            ExcludeRule.RuleArgument = txtFilterOut.Text
            Recalculate()
        End If

    End Sub
    Private Sub txtFilterIn_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilterIn.TextChanged
        'no limits
        If (AllowRecalc = True) Then
            IncludeRule.RuleArgument = txtFilterIn.Text
            Recalculate()
        End If

    End Sub

    Private Sub chkIncludeText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeText.CheckedChanged
        'if enabling of this style is selected include the exclude rule and enable the display control
        If (AllowRecalc = True) Then
            ExcludeRule.RuleType = enmRuleType.tStringExclude
            ExcludeRule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.Note
            ExcludeRule.RuleArgument = txtFilterOut.Text
            If (chkIncludeText.Checked = True) Then
                txtFilterOut.Enabled = True
                objRules.AddExistingRule(ExcludeRule)
            Else
                txtFilterOut.Enabled = False
                objRules.DeleteExistingRule(ExcludeRule)
            End If
        End If
        ' Recalculate checks AllowRecalc itself, so this call does nothing while rules are being
        ' refreshed.
        Recalculate()

    End Sub
    Private Sub chkExcludeText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExcludeText.CheckedChanged
        'if enabling of this style is selected include the include rule and enable the display control
        If (AllowRecalc = True) Then
            IncludeRule.RuleType = enmRuleType.tStringInclude
            IncludeRule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.Note
            IncludeRule.RuleArgument = txtFilterIn.Text
            If (chkExcludeText.Checked = True) Then
                txtFilterIn.Enabled = True
                objRules.AddExistingRule(IncludeRule)
            Else
                txtFilterIn.Enabled = False
                objRules.DeleteExistingRule(IncludeRule)
            End If
        End If
        Recalculate()

    End Sub

    Private Sub tbMax_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMax.ValueChanged
        ' Slider value 500 shows as "5". The TextChanged handler then updates BigRule and
        ' recalculates, so dragging the slider changes the rule through the text box.
        txtMaxTextSize.Text = CStr(tbMax.Value / 100)
    End Sub
    Private Sub tbMin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMin.ValueChanged
        ' Same as the max slider: the text change drives SmallRule through
        ' txtMinTextSize_TextChanged.
        txtMinTextSize.Text = CStr(tbMin.Value / 100)
    End Sub
End Class
