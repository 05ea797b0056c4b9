' A hole filter panel that lets the user edit the hole rules for the first board of an ECAD model
' and shows how many holes pass them. LoadData must be called first: it stores the model and rule
' set and picks display units. It then reads the board's size range for plated holes or for
' non-plated coupons, sets up the sliders, and shows the existing rules in the check boxes and
' size boxes. After that, each check box, size box and slider handler edits the rule list and
' calls Recalculate, which reapplies the rules and reports a count summary. AllowRecalc gates the
' handlers so the control's own updates do not write back into the rules. BigRuleNo and
' SmallRuleNo hold the list positions of the two size rules so the text boxes can edit those rules
' in place.
Imports cwUDTDEF
Imports cwLanguage.clsLanguage

Public Class clsHoleFilter
    ''' <summary>
    ''' Model whose first board supplies the hole size range and the total and passing hole counts;
    ''' unset until LoadData runs.
    ''' </summary>
    Private objECAD As clsUDTDEF
    Private objRules As clsRules
    ''' <summary>
    ''' List indexes of the larger-than and smaller-than rules for the current kind of hole. The
    ''' size text boxes write straight into these entries, so they must be kept in step whenever a
    ''' rule is deleted or added.
    ''' </summary>
    Private BigRuleNo As Integer
    Private SmallRuleNo As Integer
    ''' <summary>
    ''' True when editing plated holes, whose rules carry via geometry, and False for non-plated
    ''' coupons, whose rules carry hole geometry; set by SetSliderValues.
    ''' </summary>
    Private lPlated As Boolean
    ''' <summary>
    ''' Millimetres per display unit. Rule arguments and board sizes are in millimetres, so dividing
    ''' by this gives display units and multiplying converts back.
    ''' </summary>
    Private ConvFactor As Double
    ''' <summary>
    ''' Gate read by every change handler and by Recalculate; it is cleared while the code itself
    ''' sets check boxes, text and sliders, so those changes are not treated as user edits.
    ''' </summary>
    Private AllowRecalc As Boolean = False
    ''' <summary>
    ''' Board hole size range in millimetres, filled by HoleSizeRange in LoadData; each load fills
    ''' and reads only the pair for the kind being shown.
    ''' </summary>
    Private MaxPlatedSize As Double = 0#
    Private MinPlatedSize As Double = 0#
    Private MaxNonPlatedSize As Double = 0#
    Private MinNonPlatedSize As Double = 0#
    ''' <summary>
    ''' One thou is 0.0254 mm.
    ''' </summary>
    Private Const UnitsThou As Double = 0.0254
    Private Const UnitsMM As Double = 1
    ''' <summary>
    ''' Raised each time the rules have actually been reapplied to the board.
    ''' </summary>
    Public Event Recalculated()
    ''' <summary>
    ''' Carries a translated count summary; Type is 2 when the board has none of the current kind or
    ''' all of them pass, and 1 when only some pass.
    ''' </summary>
    Public Event SendMessage(ByVal MessageText As String, ByVal Type As Byte)
    ''' <summary>
    ''' The language is set before the captions are translated, and AllowRecalc is only raised at
    ''' the end, so check box events fired during designer setup skip their rule work; objECAD and
    ''' objRules stay unset until LoadData.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        cwLanguage.clsLanguage.CurrentLanguage = cwOPTDEF.clsOptions.Instance.CurrentLanguage
        TranslateForm()
        AllowRecalc = True
    End Sub
    ''' <summary>
    ''' Captions and tooltips come from the language table by numeric id; each tooltip repeats its
    ''' check box caption, and the three group titles get ": " appended.
    ''' </summary>
    Private Sub TranslateForm()
        gpSizeShape.Text = cwLanguage.clsLanguage.langStr(1580) & ": "
        gpType.Text = cwLanguage.clsLanguage.langStr(1581) & ": "
        gpAssociation.Text = cwLanguage.clsLanguage.langStr(1582) & ": "

        chkIncludeLarge.Text = cwLanguage.clsLanguage.langStr(755) '" Filter larger than:"
        chkIncludeSmall.Text = cwLanguage.clsLanguage.langStr(756) '" Filter smaller than:"
        chkFilterMtg.Text = cwLanguage.clsLanguage.langStr(757) '"Filter mounting holes"
        chkFilterPin.Text = cwLanguage.clsLanguage.langStr(758) '"Filter pin holes"
        chkFilterVia.Text = cwLanguage.clsLanguage.langStr(759) '"Filter via holes"
        chkFilterTool.Text = cwLanguage.clsLanguage.langStr(760) '"Filter tool holes"
        chkFilterOther.Text = cwLanguage.clsLanguage.langStr(761) '"Filter holes of no specified type"
        chkFilterECAD.Text = cwLanguage.clsLanguage.langStr(762) '"Filter holes associated with ECAD"
        chkFilterMCAD.Text = cwLanguage.clsLanguage.langStr(763) '"Filter holes associated with MCAD"
        chkFilterUnowned.Text = cwLanguage.clsLanguage.langStr(764) '"Filter holes not associated with ECAD or MCAD"
        chkNonCircular.Text = cwLanguage.clsLanguage.langStr(1583) 'Filter out noncircular holes

        ToolTip1.SetToolTip(chkFilterMtg, cwLanguage.clsLanguage.langStr(757)) '"Filter mounting holes"
        ToolTip1.SetToolTip(chkFilterPin, cwLanguage.clsLanguage.langStr(758)) '"Filter pin holes"
        ToolTip1.SetToolTip(chkFilterVia, cwLanguage.clsLanguage.langStr(759)) '"Filter via holes"
        ToolTip1.SetToolTip(chkFilterTool, cwLanguage.clsLanguage.langStr(760)) '"Filter tool holes"
        ToolTip1.SetToolTip(chkFilterOther, cwLanguage.clsLanguage.langStr(761)) '"Filter holes of no specified type"
        ToolTip1.SetToolTip(chkFilterECAD, cwLanguage.clsLanguage.langStr(762)) '"Filter holes associated with ECAD"
        ToolTip1.SetToolTip(chkFilterMCAD, cwLanguage.clsLanguage.langStr(763)) '"Filter holes associated with MCAD"
        ToolTip1.SetToolTip(chkFilterUnowned, cwLanguage.clsLanguage.langStr(764)) '"Filter holes not associated with ECAD or MCAD"
        ToolTip1.SetToolTip(chkNonCircular, cwLanguage.clsLanguage.langStr(1583)) 'Filter out noncircular holes
    End Sub
    ''' <summary>
    ''' Returns True when set-up completes and False if any step throws, for example when the model
    ''' has no board at index 0. ShowAsPlated selects which kind of hole, and so which rule
    ''' geometry, the control edits until the next call.
    ''' </summary>
    Public Function LoadData(ByRef objECADIn As cwUDTDEF.clsUDTDEF, _
                        ByRef objRulesIn As cwUDTDEF.clsRules, _
                                     ByVal ShowAsPlated As Boolean) As Boolean
        ' Used to initialize the control to display Holes/ Coupons filter rules

        Try
            objECAD = objECADIn
            objRules = objRulesIn

            Dim DisplayUnitsString As String
            ' Only the mil setting gives thou; every other display unit falls back to millimetres.
            Select Case cwOPTDEF.clsOptions.Instance.DisplayUnits
                Case cwOPTDEF.clsOptions.enmDisplayUnits.iMil
                    DisplayUnitsString = cwLanguage.clsLanguage.langStr(1015) ' Thou
                    ConvFactor = UnitsThou
                Case Else
                    DisplayUnitsString = cwLanguage.clsLanguage.langStr(1014) ' mm 
                    ConvFactor = UnitsMM
            End Select

            lblUnits1.Text = DisplayUnitsString
            lblUnits2.Text = DisplayUnitsString

            ' HoleSizeRange returns the minimum and maximum through the two ByRef size fields, and
            ' only the range for the chosen kind is refreshed.
            If ShowAsPlated Then
                objECAD.Boards(0).HoleSizeRange(True, MinPlatedSize, MaxPlatedSize)
            Else
                objECAD.Boards(0).HoleSizeRange(False, MinNonPlatedSize, MaxNonPlatedSize)
            End If

            ' SetSliderValues must run before DisplayRules, because it sets lPlated, which
            ' DisplayRules uses to pick rules, and the slider ranges that DisplayRules clamps
            ' stored sizes into.
            Call SetSliderValues(ShowAsPlated)
            Call DisplayRules()

            LoadData = True
        Catch ex As Exception
            LoadData = False
        End Try


    End Function

    ''' <summary>
    ''' Sliders count whole thousandths of a display unit, and the range is widened by one step at
    ''' each end. Example: a plated range of 0.3 to 1.2 mm in millimetre units gives 299 to 1201. In
    ''' thou, 1.2 / 0.0254 × 1000 + 1 rounds to about 47245.094, and CInt makes it 47245.
    ''' </summary>
    Private Sub SetSliderValues(ByVal ShowPlated As Boolean)
        Dim MaxValue As Double
        Dim MinValue As Double

        AllowRecalc = False
        lPlated = ShowPlated
        If ShowPlated Then
            MaxValue = Math.Round((MaxPlatedSize / ConvFactor) * 1000 + 1, 3)
            MinValue = Math.Round((MinPlatedSize / ConvFactor) * 1000 - 1, 3)
        Else ' ie non plated
            MaxValue = Math.Round((MaxNonPlatedSize / ConvFactor) * 1000 + 1, 3)
            MinValue = Math.Round((MinNonPlatedSize / ConvFactor) * 1000 - 1, 3)
        End If

        ' Clamping at zero keeps a zero-size minimum, which would give -1, from going negative;
        ' CInt then rounds to whole slider steps.
        If MaxValue < 0 Then MaxValue = 0
        If MinValue < 0 Then MinValue = 0
        tbMax.Maximum = CInt(MaxValue)
        tbMax.Minimum = CInt(MinValue)
        tbMin.Maximum = CInt(MaxValue)
        tbMin.Minimum = CInt(MinValue)
        ' Both sliders start at the ends of the range and the text boxes show the exact board
        ' range; with AllowRecalc False, none of these changes alters a rule.
        tbMin.Value = tbMin.Minimum
        tbMax.Value = tbMax.Maximum
        If ShowPlated Then
            txtMinHoleSize.Text = MinPlatedSize / ConvFactor
            txtMaxHoleSize.Text = MaxPlatedSize / ConvFactor
        Else
            txtMinHoleSize.Text = MinNonPlatedSize / ConvFactor
            txtMaxHoleSize.Text = MaxNonPlatedSize / ConvFactor
        End If
        ' Raised again here, although DisplayRules clears it straight after when called from
        ' LoadData.
        AllowRecalc = True
    End Sub

    ''' <summary>
    ''' Resets every check box and size control to off, then walks the rule list and turns on the
    ''' control for each enabled rule of the current kind; disabled rules and rules for the other
    ''' kind leave their controls off.
    ''' </summary>
    Private Sub DisplayRules()
        ' Called only once from LoadData.
        ' Uses the global variable AllowRecalc to stop unwanted change events.
        AllowRecalc = False


        chkIncludeSmall.Checked = False
        txtMaxHoleSize.Enabled = False
        lblUnits2.Enabled = False
        tbMax.Enabled = False
        chkIncludeLarge.Checked = False
        txtMinHoleSize.Enabled = False
        lblUnits1.Enabled = False
        tbMin.Enabled = False
        chkFilterMtg.Checked = False
        chkFilterPin.Checked = False
        chkFilterVia.Checked = False
        chkFilterTool.Checked = False
        chkFilterOther.Checked = False
        chkFilterECAD.Checked = False
        chkFilterMCAD.Checked = False
        chkFilterUnowned.Checked = False
        chkNonCircular.Checked = False

        For LoopCount As Integer = 0 To objRules.nRules - 1
            If objRules.Rules(LoopCount).Enabled Then
                ' Plated goes with via geometry and non-plated with hole geometry, the same
                ' pairing the handlers use when they build rules.
                If ((objRules.Rules(LoopCount).RuleGeometry = clsBaseComponent.ComponentType.cwVia) And lPlated) Or _
                    ((objRules.Rules(LoopCount).RuleGeometry = clsBaseComponent.ComponentType.cwHole) And Not lPlated) Then
                    Select Case objRules.Rules(LoopCount).RuleType
                        Case cwUDTDEF.clsRule.enmRuleType.cwIncludeIfLargerThan
                            ' If the list holds more than one larger-than rule for this kind, the
                            ' last one seen sets the index.
                            BigRuleNo = LoopCount
                            chkIncludeLarge.Checked = True
                            txtMaxHoleSize.Enabled = True
                            lblUnits1.Enabled = True
                            tbMax.Enabled = True
                            ' Rule arguments are stored in millimetres and shown in display units,
                            ' so the stored value is divided by the factor here and multiplied by
                            ' it when written back. A size outside the slider's range puts the
                            ' slider at its nearer end.
                            Dim HoleSize As Double = CDbl(objRules.Rules(LoopCount).RuleArgument) / ConvFactor
                            ' Example: a stored 0.5 mm in millimetre units puts the slider at 500;
                            ' in thou it is 19.685… display units, which CInt turns into 19685
                            ' steps.
                            tbMax.Value = Math.Max(tbMax.Minimum, Math.Min(tbMax.Maximum, CInt(HoleSize * 1000)))
                            txtMaxHoleSize.Text = HoleSize
                        Case cwUDTDEF.clsRule.enmRuleType.cwIncludeHolesAssociatedWithECAD
                            chkFilterECAD.Checked = True
                        Case cwUDTDEF.clsRule.enmRuleType.cwIncludeHolesAssociatedWithMCAD
                            chkFilterMCAD.Checked = True
                        Case cwUDTDEF.clsRule.enmRuleType.cwIncludePinHoles
                            chkFilterPin.Checked = True
                        Case cwUDTDEF.clsRule.enmRuleType.cwIncludeMountingHoles
                            chkFilterMtg.Checked = True
                        Case cwUDTDEF.clsRule.enmRuleType.cwIncludeToolHoles
                            chkFilterTool.Checked = True
                        Case cwUDTDEF.clsRule.enmRuleType.cwIncludeHolesNoSpecifiType
                            chkFilterOther.Checked = True
                        Case cwUDTDEF.clsRule.enmRuleType.cwIncludeNonCircular
                            chkNonCircular.Checked = True
                        Case cwUDTDEF.clsRule.enmRuleType.cwIncludeIfSmallerThan
                            ' As with the larger-than rule, the last matching smaller-than rule
                            ' sets the index.
                            SmallRuleNo = LoopCount
                            chkIncludeSmall.Checked = True
                            txtMinHoleSize.Enabled = True
                            lblUnits2.Enabled = True
                            tbMin.Enabled = True
                            Dim HoleSize As Double = CDbl(objRules.Rules(LoopCount).RuleArgument) / ConvFactor
                            tbMin.Value = Math.Max(tbMin.Minimum, Math.Min(tbMin.Maximum, CInt(HoleSize * 1000)))
                            txtMinHoleSize.Text = HoleSize
                        Case cwUDTDEF.clsRule.enmRuleType.cwIncludeHolesNoAssociation
                            chkFilterUnowned.Checked = True
                        Case cwUDTDEF.clsRule.enmRuleType.cwReturnOnlyVias
                            chkFilterVia.Checked = True
                    End Select
                End If
            End If
        Next

        ' Handlers respond to user edits again from here on.
        AllowRecalc = True


    End Sub
    ''' <summary>
    ''' While AllowRecalc is False, it does nothing but return True. Otherwise it applies the rules
    ''' to the first board for the current kind, compares the total and passing counts, sends the
    ''' matching message and raises Recalculated. It returns False if any of this throws.
    ''' </summary>
    Private Function Recalculate() As Boolean
        Try
            If AllowRecalc Then
                objECAD.Boards(0).ApplyHoleRules(objRules, lPlated)
                If lPlated Then
                    Dim TotalHoles As Integer = objECAD.Boards(0).nPlatedHoles
                    Dim FilteredHoles As Integer = objECAD.Boards(0).nFilteredPlatedHoles
                    ' Example: 40 plated holes with 40 passing give the all-pass message with type
                    ' 2; 40 with 25 passing give the partial message with type 1 and both counts.
                    If TotalHoles = 0 Then
                        RaiseEvent SendMessage(cwLanguage.clsLanguage.langStr(298), 2) ' No holes detected on this board.
                    ElseIf TotalHoles = FilteredHoles Then
                        RaiseEvent SendMessage(cwLanguage.clsLanguage.langStr(299, TotalHoles.ToString), 2) '"All " & TotalHoles.ToString & " detected holes pass the relevant criteria."
                    Else
                        RaiseEvent SendMessage(cwLanguage.clsLanguage.langStr(300, TotalHoles.ToString, FilteredHoles.ToString), 1) '"Only " & FilteredHoles.ToString & " of " & TotalHoles.ToString & " detected holes pass the relevant criteria."
                    End If
                Else 'Coupons
                    ' Non-plated holes use the same three-way check with their own counts and the
                    ' coupon wording.
                    Dim TotalHoles As Integer = objECAD.Boards(0).nNonPlatedHoles
                    Dim FilteredHoles As Integer = objECAD.Boards(0).nFilteredNonPlatedHoles
                    If TotalHoles = 0 Then
                        RaiseEvent SendMessage(cwLanguage.clsLanguage.langStr(301), 2) ' No coupons detected on this board.
                    ElseIf TotalHoles = FilteredHoles Then
                        RaiseEvent SendMessage(cwLanguage.clsLanguage.langStr(302, TotalHoles.ToString), 2) '"All " & TotalHoles.ToString & " detected coupons pass the relevant criteria."
                    Else
                        RaiseEvent SendMessage(cwLanguage.clsLanguage.langStr(303, TotalHoles.ToString, FilteredHoles.ToString), 1) '"Only " & FilteredHoles.ToString & " of " & TotalHoles.ToString & " detected coupons pass the relevant criteria."
                    End If
                End If


                RaiseEvent Recalculated()
            End If
            Recalculate = True
        Catch
            Recalculate = False
        End Try
    End Function
    ''' <summary>
    ''' Finds both size-rule indexes again after a check box handler deletes a rule, since a
    ''' deletion can move later entries down. Each probe carries the current geometry and the size
    ''' from its text box converted to millimetres, and GetRuleNo gives its position; when no match
    ''' is found, the old index is kept.
    ''' </summary>
    Private Sub RecalcBigSmallRuleNos()
        Dim BigRule As New clsRule
        Dim SmallRule As New clsRule
        Dim RuleNo As Integer
        Dim HoleSize As Double = 0
        BigRule.RuleType = clsRule.enmRuleType.cwIncludeIfLargerThan
        If lPlated Then
            BigRule.RuleGeometry = clsBaseComponent.ComponentType.cwVia
        Else
            BigRule.RuleGeometry = clsBaseComponent.ComponentType.cwHole
        End If

        ' As in the size check box handlers, text that does not parse gives an argument of "0".
        If Double.TryParse(txtMaxHoleSize.Text, HoleSize) Then
            BigRule.RuleArgument = CStr(HoleSize * ConvFactor)
        Else
            BigRule.RuleArgument = "0"
        End If
        If objRules.GetRuleNo(BigRule, RuleNo) Then
            BigRuleNo = RuleNo
        End If

        SmallRule.RuleType = clsRule.enmRuleType.cwIncludeIfSmallerThan
        If lPlated Then
            SmallRule.RuleGeometry = clsBaseComponent.ComponentType.cwVia
        Else
            SmallRule.RuleGeometry = clsBaseComponent.ComponentType.cwHole
        End If

        If Double.TryParse(txtMinHoleSize.Text, HoleSize) Then
            SmallRule.RuleArgument = CStr(HoleSize * ConvFactor)
        Else
            SmallRule.RuleArgument = "0"
        End If
        If objRules.GetRuleNo(SmallRule, RuleNo) Then
            SmallRuleNo = RuleNo
        End If
    End Sub
    ''' <summary>
    ''' Turns the smaller-than size rule on or off. It enables the size controls to match, fills an
    ''' empty size box from the board's minimum, then updates, deletes or appends the rule, and
    ''' records its index in SmallRuleNo before recounting.
    ''' </summary>
    Private Sub chkIncludeSmall_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeSmall.CheckedChanged
        Dim aRule As New clsRule
        Dim RuleNo As Integer
        Dim HoleSize As Double = 0

        If AllowRecalc Then
            If chkIncludeSmall.Checked Then
                txtMinHoleSize.Enabled = True
                lblUnits2.Enabled = True
                tbMin.Enabled = True
            Else
                txtMinHoleSize.Enabled = False
                lblUnits2.Enabled = False
                tbMin.Enabled = False
            End If

            ' Setting the text here raises TextChanged while AllowRecalc is True, so that handler
            ' runs first, with the SmallRuleNo value held before this handler reassigns it.
            If txtMinHoleSize.Text = "" Then
                If lPlated Then
                    txtMinHoleSize.Text = CStr(MinPlatedSize / ConvFactor)
                Else
                    txtMinHoleSize.Text = CStr(MinNonPlatedSize / ConvFactor)
                End If
            End If
            aRule.RuleType = clsRule.enmRuleType.cwIncludeIfSmallerThan
            If lPlated Then
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwVia
            Else
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwHole
            End If

            ' The text is read with the current culture, so either decimal mark typed into the
            ' box is read the way the system locale reads it. Text that does not parse gives "0".
            If Double.TryParse(txtMinHoleSize.Text, HoleSize) Then
                aRule.RuleArgument = CStr(HoleSize * ConvFactor)
            Else
                aRule.RuleArgument = "0"
            End If
            ' When a matching rule exists, it takes the current size if the box is checked and is
            ' removed if not. DeleteRule is given the position one above the index used with
            ' Rules(). Removing an entry moves later ones down, so BigRuleNo drops by one if it
            ' sat after the removed rule. Example: a smaller-than rule at 2 and a larger-than rule
            ' at 5 leave the larger-than rule at 4.
            If objRules.GetRuleNo(aRule, RuleNo) Then
                If chkIncludeSmall.Checked Then
                    objRules.Rules(RuleNo).RuleArgument = aRule.RuleArgument
                Else
                    objRules.DeleteRule(RuleNo + 1)
                    If BigRuleNo > RuleNo Then BigRuleNo -= 1
                End If
            ElseIf chkIncludeSmall.Checked Then
                objRules.AddExistingRule(aRule)
                RuleNo = objRules.nRules - 1
            End If
            SmallRuleNo = RuleNo
            Recalculate()
        End If

    End Sub


    ''' <summary>
    ''' Same steps as the smaller-than handler, applied to the larger-than rule: an empty size box
    ''' defaults to the board's maximum, and a deletion lowers SmallRuleNo when it sat after the
    ''' removed rule.
    ''' </summary>
    Private Sub chkIncludeLarge_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeLarge.CheckedChanged
        Dim aRule As New clsRule
        Dim RuleNo As Integer
        Dim HoleSize As Double = 0

        If AllowRecalc Then
            If chkIncludeLarge.Checked Then
                txtMaxHoleSize.Enabled = True
                lblUnits1.Enabled = True
                tbMax.Enabled = True
            Else
                txtMaxHoleSize.Enabled = False
                lblUnits1.Enabled = False
                tbMax.Enabled = False
            End If

            If txtMaxHoleSize.Text = "" Then
                If lPlated Then
                    txtMaxHoleSize.Text = CStr(MaxPlatedSize / ConvFactor)
                Else
                    txtMaxHoleSize.Text = CStr(MaxNonPlatedSize / ConvFactor)
                End If
            End If
            aRule.RuleType = clsRule.enmRuleType.cwIncludeIfLargerThan
            If lPlated Then
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwVia
            Else
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwHole
            End If

            If Double.TryParse(txtMaxHoleSize.Text, HoleSize) Then
                aRule.RuleArgument = CStr(HoleSize * ConvFactor)
            Else
                aRule.RuleArgument = "0"
            End If
            If objRules.GetRuleNo(aRule, RuleNo) Then
                If chkIncludeLarge.Checked Then
                    objRules.Rules(RuleNo).RuleArgument = aRule.RuleArgument
                Else
                    objRules.DeleteRule(RuleNo + 1)
                    If SmallRuleNo > RuleNo Then SmallRuleNo -= 1
                End If

            ElseIf chkIncludeLarge.Checked Then
                objRules.AddExistingRule(aRule)
                RuleNo = objRules.nRules - 1
            End If
            BigRuleNo = RuleNo
            Recalculate()
        End If
    End Sub


    ''' <summary>
    ''' Each type and association check box follows this pattern. Checking adds a rule of its type
    ''' for the current geometry. Unchecking removes the matching rule and then finds the size-rule
    ''' indexes again, because the removal may move them. Either way the board is recounted. Adding
    ''' needs no index refresh, since the size handlers rely on new rules going to the end.
    ''' </summary>
    Private Sub chkFilterMtg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterMtg.CheckedChanged

        If AllowRecalc Then
            Dim aRule As New clsRule
            aRule.RuleType = clsRule.enmRuleType.cwIncludeMountingHoles
            If lPlated Then
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwVia
            Else
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwHole
            End If
            If chkFilterMtg.Checked Then
                objRules.AddExistingRule(aRule)
            Else
                objRules.DeleteExistingRule(aRule)
                RecalcBigSmallRuleNos()
            End If
            Recalculate()
        End If
    End Sub

    ''' <summary>
    ''' Pin-hole rule, with the same add, remove and recount steps as the mounting-hole box.
    ''' </summary>
    Private Sub chkFilterPin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterPin.CheckedChanged
        If AllowRecalc Then
            Dim aRule As New clsRule
            aRule.RuleType = clsRule.enmRuleType.cwIncludePinHoles
            If lPlated Then
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwVia
            Else
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwHole
            End If
            If chkFilterPin.Checked Then
                objRules.AddExistingRule(aRule)
            Else
                objRules.DeleteExistingRule(aRule)
                RecalcBigSmallRuleNos()
            End If
            Recalculate()
        End If
    End Sub

    ''' <summary>
    ''' This box uses the cwReturnOnlyVias rule type rather than an include type; otherwise its
    ''' steps match the mounting-hole box.
    ''' </summary>
    Private Sub chkFilterVia_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterVia.CheckedChanged
        If AllowRecalc Then
            Dim aRule As New clsRule
            aRule.RuleType = clsRule.enmRuleType.cwReturnOnlyVias
            If lPlated Then
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwVia
            Else
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwHole
            End If
            If chkFilterVia.Checked Then
                objRules.AddExistingRule(aRule)
            Else
                objRules.DeleteExistingRule(aRule)
                RecalcBigSmallRuleNos()
            End If
            Recalculate()
        End If
    End Sub

    ''' <summary>
    ''' Tool-hole rule, handled like the mounting-hole box.
    ''' </summary>
    Private Sub chkFilterTool_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterTool.CheckedChanged
        If AllowRecalc Then
            Dim aRule As New clsRule
            aRule.RuleType = clsRule.enmRuleType.cwIncludeToolHoles
            If lPlated Then
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwVia
            Else
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwHole
            End If
            If chkFilterTool.Checked Then
                objRules.AddExistingRule(aRule)
            Else
                objRules.DeleteExistingRule(aRule)
                RecalcBigSmallRuleNos()
            End If
            Recalculate()
        End If
    End Sub

    ''' <summary>
    ''' Rule for holes with no specified type, handled like the mounting-hole box.
    ''' </summary>
    Private Sub chkFilterOther_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterOther.CheckedChanged
        If AllowRecalc Then
            Dim aRule As New clsRule
            aRule.RuleType = clsRule.enmRuleType.cwIncludeHolesNoSpecifiType
            If lPlated Then
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwVia
            Else
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwHole
            End If
            If chkFilterOther.Checked Then
                objRules.AddExistingRule(aRule)
            Else
                objRules.DeleteExistingRule(aRule)
                RecalcBigSmallRuleNos()
            End If
            Recalculate()
        End If
    End Sub

    ''' <summary>
    ''' Rule for holes associated with ECAD, handled like the mounting-hole box.
    ''' </summary>
    Private Sub chkFilterECAD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterECAD.CheckedChanged
        If AllowRecalc Then
            Dim aRule As New clsRule
            aRule.RuleType = clsRule.enmRuleType.cwIncludeHolesAssociatedWithECAD
            If lPlated Then
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwVia
            Else
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwHole
            End If
            If chkFilterECAD.Checked Then
                objRules.AddExistingRule(aRule)
            Else
                objRules.DeleteExistingRule(aRule)
                RecalcBigSmallRuleNos()
            End If
            Recalculate()
        End If
    End Sub

    ''' <summary>
    ''' Rule for holes associated with MCAD, handled like the mounting-hole box.
    ''' </summary>
    Private Sub chkFilterMCAD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterMCAD.CheckedChanged
        If AllowRecalc Then
            Dim aRule As New clsRule
            aRule.RuleType = clsRule.enmRuleType.cwIncludeHolesAssociatedWithMCAD
            If lPlated Then
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwVia
            Else
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwHole
            End If

            If chkFilterMCAD.Checked Then
                objRules.AddExistingRule(aRule)
            Else
                objRules.DeleteExistingRule(aRule)
                RecalcBigSmallRuleNos()
            End If
            Recalculate()
        End If
    End Sub

    ''' <summary>
    ''' Rule for holes with no association, handled like the mounting-hole box.
    ''' </summary>
    Private Sub chkFilterUnowned_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterUnowned.CheckedChanged
        If AllowRecalc Then
            Dim aRule As New clsRule
            aRule.RuleType = clsRule.enmRuleType.cwIncludeHolesNoAssociation
            If lPlated Then
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwVia
            Else
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwHole
            End If

            If chkFilterUnowned.Checked Then
                objRules.AddExistingRule(aRule)
            Else
                objRules.DeleteExistingRule(aRule)
                RecalcBigSmallRuleNos()
            End If
            Recalculate()
        End If
    End Sub

    ''' <summary>
    ''' Non-circular rule, handled like the mounting-hole box.
    ''' </summary>
    Private Sub chkNonCircular_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNonCircular.CheckedChanged
        If AllowRecalc Then
            Dim aRule As New clsRule
            aRule.RuleType = clsRule.enmRuleType.cwIncludeNonCircular
            If lPlated Then
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwVia
            Else
                aRule.RuleGeometry = clsBaseComponent.ComponentType.cwHole
            End If

            If chkNonCircular.Checked Then
                objRules.AddExistingRule(aRule)
            Else
                objRules.DeleteExistingRule(aRule)
                RecalcBigSmallRuleNos()
            End If
            Recalculate()
        End If
    End Sub
    ''' <summary>
    ''' Character codes 44 to 57 are comma, minus, full stop, slash and the digits. Anything outside
    ''' that range except backspace (8) is swallowed, and minus and slash are swallowed too. That
    ''' leaves digits, both decimal marks and backspace. Pasted text does not pass through this
    ''' handler, so TextChanged still guards its conversion.
    ''' </summary>
    Private Sub txtMinHoleSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinHoleSize.KeyPress
        'Only permits numbers
        If Asc(e.KeyChar) < 44 Or Asc(e.KeyChar) > 57 Then
            If Asc(e.KeyChar) <> 8 Then 'Backspace?
                e.Handled = True
            End If
        Else 'Disallows only those characters that we have deemed acceptable but serve no purpose
            If Asc(e.KeyChar) = 45 Or Asc(e.KeyChar) = 47 Then ' - or /
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same character filter as the minimum size box.
    ''' </summary>
    Private Sub txtMaxHoleSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxHoleSize.KeyPress
        'Only permits numbers
        If Asc(e.KeyChar) < 44 Or Asc(e.KeyChar) > 57 Then
            If Asc(e.KeyChar) <> 8 Then 'Backspace?
                e.Handled = True
            End If
        Else 'Disallows only those characters that we have deemed acceptable but serve no purpose
            If Asc(e.KeyChar) = 45 Or Asc(e.KeyChar) = 47 Then ' - or /
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the typed size, converted from display units to millimetres, into the rule at
    ''' SmallRuleNo and recounts; an empty box, or text CDbl cannot convert, stores "0". Example: 40
    ''' typed in thou is stored as 40 × 0.0254 = 1.016 mm. Typed text does not move the slider.
    ''' </summary>
    Private Sub txtMinHoleSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinHoleSize.TextChanged
        If AllowRecalc Then
            If txtMinHoleSize.Text = "" Then
                objRules.Rules(SmallRuleNo).RuleArgument = "0"
            Else
                Try
                    objRules.Rules(SmallRuleNo).RuleArgument = CStr(CDbl(txtMinHoleSize.Text) * ConvFactor)
                Catch
                    objRules.Rules(SmallRuleNo).RuleArgument = "0"
                End Try
            End If
            Recalculate()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the minimum box for the larger-than rule at BigRuleNo.
    ''' </summary>
    Private Sub txtMaxHoleSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxHoleSize.TextChanged
        If AllowRecalc Then
            If txtMaxHoleSize.Text = "" Then
                objRules.Rules(BigRuleNo).RuleArgument = "0"
            Else
                Try
                    objRules.Rules(BigRuleNo).RuleArgument = CStr(CDbl(txtMaxHoleSize.Text) * ConvFactor)
                Catch
                    objRules.Rules(BigRuleNo).RuleArgument = "0"
                End Try
            End If
            Recalculate()
        End If
    End Sub

    ''' <summary>
    ''' Slider steps are thousandths of a display unit, so 1201 shows as 1.201; setting the text
    ''' raises TextChanged, which updates the rule and recounts.
    ''' </summary>
    Private Sub tbMax_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMax.ValueChanged
        If AllowRecalc Then
            txtMaxHoleSize.Text = CStr(tbMax.Value / 1000)
        End If
    End Sub

    ''' <summary>
    ''' Same path for the minimum slider, ending in the smaller-than rule at SmallRuleNo.
    ''' </summary>
    Private Sub tbMin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMin.ValueChanged
        If AllowRecalc Then
            txtMinHoleSize.Text = CStr(tbMin.Value / 1000)
        End If
    End Sub
End Class
