' Form that edits the component filter rules for the first board of a loaded design and reports
' how many components pass them. LoadData takes the design and the rules collection, sets the
' display unit and slider range from the tallest component, and calls RefreshRules to mirror the
' enabled component-list rules onto the checkboxes, size fields and advanced rule list. Each
' control handler then adds, changes or deletes a rule in the shared collection and calls
' Recalculate, which reapplies the rules to board 0 and raises SendMessage and Recalculated. The
' AllowRecalc flag is cleared whenever controls are set from code, so their change handlers do not
' write back to the rules. BigRuleNo and SmallRuleNo hold the indexes of the two height rules and
' must be kept current after any deletion.
Imports cwUDTDEF
Imports cwOPTDEF
Imports cwLanguage
Imports cwUDTDEF.clsUDTDEF
Imports cwUDTDEF.clsRules
Imports cwOPTDEF.clsOptions
Imports cwUDTDEF.clsRule
Imports cwLanguage.clsLanguage

''' <summary>
''' objECAD and objRules are only set in LoadData, so LoadData must run before any handler that
''' reaches them.
''' </summary>
Public Class AdvComponentFilter

    ''' <summary>
    ''' Design whose first board is filtered and counted by Recalculate.
    ''' </summary>
    Private objECAD As clsUDTDEF
    ''' <summary>
    ''' Rules collection that every handler reads and changes.
    ''' </summary>
    Private objRules As clsRules
    ''' <summary>
    ''' Zero-based index in objRules.Rules of the "too tall" rule; txtMaxCptSize_TextChanged writes
    ''' straight to this slot, so it must be moved whenever a rule before it is removed.
    ''' </summary>
    Private BigRuleNo As Integer
    ''' <summary>
    ''' Zero-based index of the "too short" rule, written to by txtMinCptSize_TextChanged and kept
    ''' in step the same way as BigRuleNo.
    ''' </summary>
    Private SmallRuleNo As Integer
    ''' <summary>
    ''' Millimetres per display unit: a display value times ConvFactor gives the stored millimetre
    ''' argument, and a stored value divided by it gives the display value.
    ''' </summary>
    Private ConvFactor As Double
    ''' <summary>
    ''' Cleared while controls are set from code, so their change handlers return at once instead of
    ''' writing rules back; it also turns Recalculate into a no-op.
    ''' </summary>
    Private AllowRecalc As Boolean
    ''' <summary>
    ''' Slider ceiling in hundredths of a display unit, set in LoadData.
    ''' </summary>
    Private tbMaxVal As Double
    ''' <summary>
    ''' Caption for the message boxes shown by btnAddRule_Click.
    ''' </summary>
    Private ShortAppName As String

    ''' <summary>
    ''' Millimetres in one thousandth of an inch.
    ''' </summary>
    Const UnitsThou As Double = 0.0254
    Const UnitsMM As Double = 1

    ''' <summary>
    ''' Raised at the end of each Recalculate that gets past its guard without an exception.
    ''' </summary>
    Public Event Recalculated()
    ''' <summary>
    ''' Carries the filter summary; Type is 2 when the board has no components or all of them pass,
    ''' and 1 when some are filtered out.
    ''' </summary>
    Public Event SendMessage(ByVal MessageText As String, ByVal Type As Byte)

    Public Sub New()
        Me.InitializeComponent()

        AllowRecalc = False
        clsLanguage.CurrentLanguage = clsOptions.Instance.CurrentLanguage
        ShortAppName = clsOptions.Instance.ShortAppName

        ' AllowRecalc is still False here, so ticking chkFilterbyName does not run the body of its
        ' handler; TranslateForm sets the flag back to True at its end.
        Me.EnableRulesFrame(clsOptions.Instance.FilterComponentsByRules)
        Me.chkFilterbyName.Checked = clsOptions.Instance.FilterComponentsByRules
        TranslateForm()
    End Sub

    ''' <summary>
    ''' Sets control texts and tooltips from language string numbers and fills the two rule combos,
    ''' whose item order btnAddRule_Click relies on.
    ''' </summary>
    Private Sub TranslateForm()

        chkIncludeSmall.Text = langStr(739)
        chkIncludeLarge.Text = langStr(740)
        chkFilterTop.Text = langStr(741)
        chkFilterBottom.Text = langStr(742)
        chkFilterPlaced.Text = langStr(743)
        chkFilterUnplaced.Text = langStr(744)
        chkFilterMCAD.Text = langStr(745)
        chkFilterECAD.Text = langStr(746)
        tabBasic.Text = langStr(747)
        tabAdvanced.Text = langStr(748)
        chkFilterbyName.Text = langStr(749)
        lblInclude.Text = langStr(750)
        lblWhere.Text = langStr(751)
        lblMatch.Text = langStr(752)
        btnAddRule.Text = langStr(753)
        btnDeleteRule.Text = langStr(754)
        gpFilterBySize.Text = langStr(1584) & ": "
        gpOtherFilters.Text = langStr(1585) & ": "

        Dim FilterTypes(1) As String
        Dim FilterObjects(2) As String

        FilterTypes(0) = langStr(283)
        FilterTypes(1) = langStr(284)
        FilterObjects(0) = langStr(285)
        FilterObjects(1) = langStr(286)
        FilterObjects(2) = langStr(287)

        Me.cboFilterType.Items.Clear()
        Me.cboFilterObjects.Items.Clear()

        Me.cboFilterType.Items.AddRange(FilterTypes)
        Me.cboFilterObjects.Items.AddRange(FilterObjects)

        Me.cboFilterType.SelectedIndex = 0
        Me.cboFilterObjects.SelectedIndex = 0
        Me.btnDeleteRule.Enabled = False

        ToolTip1.SetToolTip(chkIncludeLarge, clsLanguage.langStr(740))
        ToolTip1.SetToolTip(chkFilterTop, clsLanguage.langStr(741))
        ToolTip1.SetToolTip(chkFilterBottom, clsLanguage.langStr(742))
        ToolTip1.SetToolTip(chkFilterPlaced, clsLanguage.langStr(743))
        ToolTip1.SetToolTip(chkFilterUnplaced, clsLanguage.langStr(744))
        ToolTip1.SetToolTip(chkFilterMCAD, clsLanguage.langStr(745))
        ToolTip1.SetToolTip(chkFilterECAD, clsLanguage.langStr(746))
        ToolTip1.SetToolTip(chkFilterbyName, clsLanguage.langStr(749))

        ' From here on the change handlers act on user input.
        AllowRecalc = True
    End Sub

    ''' <summary>
    ''' Returns False if any step throws; AllowRecalc then stays False and the handlers stay blocked
    ''' until a later LoadData succeeds.
    ''' </summary>
    Public Function LoadData(ByRef objECADIn As clsUDTDEF, ByRef objRulesIn As clsRules) As Boolean
        Dim MaxCptHeight As Double = 0
        Dim MaxCptHeightSet As Boolean = False
        Try
            ' Blocks the handlers while units, sliders and controls are set below.
            AllowRecalc = False

            objECAD = objECADIn
            objRules = objRulesIn


            ' iMil selects thousandths of an inch. Any other value is treated as millimetres.
            Select Case clsOptions.Instance.DisplayUnits
                Case enmDisplayUnits.iMil
                    Me.lblUnits1.Text = langStr(1015)
                    Me.lblUnits2.Text = langStr(1015)
                    ConvFactor = UnitsThou
                Case Else
                    Me.lblUnits1.Text = langStr(1014)
                    Me.lblUnits2.Text = langStr(1014)
                    ConvFactor = UnitsMM
            End Select

            'Find largest component height (z direction)
            Dim i As Integer
            ' With no components, MaxCptHeight stays 0 and the slider ceiling becomes 100, which is
            ' one display unit.
            For i = 0 To objECAD.Boards(0).nComponents - 1
                ' The first component seeds the maximum, so the search does not depend on the
                ' starting value of 0.
                If MaxCptHeightSet = False Then
                    MaxCptHeight = objECAD.Boards(0).Components(i).Height
                    MaxCptHeightSet = True
                End If
                If objECAD.Boards(0).Components(i).Height > MaxCptHeight Then
                    MaxCptHeight = objECAD.Boards(0).Components(i).Height
                End If
            Next

            ' Example: a tallest part of 2.5 mm in mm mode gives 2.5 / 1 * 100 + 100 = 350, a
            ' range of 0 to 3.5 mm; in thou mode a 2.54 mm part is 100 thou and gives 10100. The
            ' added 100 leaves one display unit above the tallest part.
            Me.tbMaxVal = Math.Round(((MaxCptHeight / ConvFactor) * 100) + 100, 3)

            tbMax.Minimum = 0
            tbMax.Maximum = tbMaxVal
            tbMin.Minimum = 0
            tbMin.Maximum = tbMaxVal

            ' Setting the value fires tbMax_ValueChanged, which copies value / 100 into the max
            ' text box; its text handler returns early because AllowRecalc is False.
            ' RefreshRules(False) below resets tbMax to 0, then to a stored "too tall" size if one
            ' is enabled.
            If tbMax.Value = 0 Then tbMax.Value = tbMaxVal 'Initialise the large comp field



            ' False so the basic controls are cleared and rebuilt from the rules, not only the
            ' advanced list.
            RefreshRules(False)

            AllowRecalc = True
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Mirrors the rules collection onto the controls. With AdvancedOnly True only the advanced
    ''' rule list is rebuilt and the basic checkboxes, size fields and stored height indexes are
    ''' left as they are; with False those are first cleared and then set from the rules. Only
    ''' enabled rules with ComponentList geometry are considered.
    ''' </summary>
    Private Sub RefreshRules(ByVal AdvancedOnly As Boolean)

        Dim i As Integer
        Dim CptSize As Double

        ' Blocks the change handlers while controls are set below, so no rule is written back,
        ' added twice or deleted.
        AllowRecalc = False


        Me.lvRules.Items.Clear()

        If AdvancedOnly = False Then
            tbMin.Value = 0
            tbMax.Value = 0
            Me.txtMinCptSize.Text = "0"
            Me.txtMaxCptSize.Text = "0"
            Me.chkIncludeLarge.Checked = False
            Me.txtMaxCptSize.Enabled = False
            Me.lblUnits2.Enabled = False
            tbMax.Enabled = False
            Me.chkFilterBottom.Checked = False
            Me.chkFilterTop.Checked = False
            Me.chkFilterECAD.Checked = False
            Me.chkFilterMCAD.Checked = False
            Me.chkFilterPlaced.Checked = False
            Me.chkFilterUnplaced.Checked = False
            Me.chkIncludeSmall.Checked = False
            Me.txtMinCptSize.Enabled = False
            Me.lblUnits1.Enabled = False
            tbMin.Enabled = False
        End If

        For i = 0 To objRules.nRules - 1
            ' Any matching rule, basic or advanced, turns rule filtering on: it ticks
            ' chkFilterbyName, enables the advanced controls, saves the option and enables
            ' advanced rules in the collection. Ticking the box here does not run its handler's
            ' body because AllowRecalc is False.
            If objRules.Rules(i).RuleGeometry = clsBaseComponent.ComponentType.ComponentList And objRules.Rules(i).Enabled Then
                Me.chkFilterbyName.Checked = True
                Me.EnableRulesFrame(True)
                clsOptions.Instance.FilterComponentsByRules = True
                clsOptions.Instance.Save()
                Me.objRules.EnableAdvancedComponentRules(True)
                Select Case objRules.Rules(i).RuleType
                    Case enmRuleType.ComponentHeightTooBig
                        ' With AdvancedOnly the basic controls and BigRuleNo are left alone.
                        If AdvancedOnly = True Then Continue For
                        BigRuleNo = i
                        Me.chkIncludeLarge.Checked = True
                        Me.txtMaxCptSize.Enabled = True
                        Me.lblUnits2.Enabled = True
                        tbMax.Enabled = True

                        ' RuleArgument is in millimetres, and the slider works in hundredths of
                        ' the display unit. For example, "0.5" mm in mm mode gives CptSize 0.5 and
                        ' slider 50. A size beyond the slider's end puts the slider at that end.
                        CptSize = CDbl(objRules.Rules(i).RuleArgument) / Me.ConvFactor
                        ' Setting the slider also writes value / 100 into the text box, so the
                        ' text is set after it to show the exact size even when the slider was
                        ' clamped.
                        tbMax.Value = Math.Min(CptSize * 100, tbMax.Maximum)
                        Me.txtMaxCptSize.Text = CptSize
                        Continue For
                    Case enmRuleType.BottomSideOnly
                        If AdvancedOnly = True Then Continue For
                        Me.chkFilterBottom.Checked = True
                        Continue For
                    Case enmRuleType.ECADOnly
                        If AdvancedOnly = True Then Continue For
                        Me.chkFilterECAD.Checked = True
                        Continue For
                    Case enmRuleType.MCADOnly
                        If AdvancedOnly = True Then Continue For
                        Me.chkFilterMCAD.Checked = True
                        Continue For
                    Case enmRuleType.PlacedOnly
                        If AdvancedOnly = True Then Continue For
                        Me.chkFilterPlaced.Checked = True
                        Continue For
                    Case enmRuleType.UnplacedOnly
                        If AdvancedOnly = True Then Continue For
                        Me.chkFilterUnplaced.Checked = True
                        Continue For
                    ' Include and exclude rules are listed in both modes; Tag keeps the zero-based
                    ' rule index, which btnDeleteRule_Click turns into a rule number.
                    Case enmRuleType.ExcludeNamed, enmRuleType.ExcludeProps, enmRuleType.ExcludeType, _
                         enmRuleType.IncludeNamed, enmRuleType.IncludeProps, enmRuleType.IncludeType
                        Dim lvItm As New ListViewItem
                        lvItm.Text = Me.objRules.Rules(i).ToString
                        lvItm.Tag = i
                        Me.lvRules.Items.Add(lvItm)
                        Continue For
                    Case enmRuleType.ComponentHeightTooSmall
                        If AdvancedOnly = True Then Continue For
                        SmallRuleNo = i
                        Me.chkIncludeSmall.Checked = True
                        Me.txtMinCptSize.Enabled = True
                        Me.lblUnits1.Enabled = True
                        tbMin.Enabled = True
                        ' Same conversion as the "too tall" case; in thou mode a stored "0.0254"
                        ' gives CptSize 1 and slider 100.
                        CptSize = CDbl(objRules.Rules(i).RuleArgument) / ConvFactor
                        tbMin.Value = Math.Min(CptSize * 100, tbMin.Maximum)
                        Me.txtMinCptSize.Text = CptSize
                        Continue For
                    Case enmRuleType.TopSideOnly
                        ' Written differently from the other cases but with the same effect: the
                        ' box is ticked only when the basic controls are being rebuilt.
                        If AdvancedOnly = False Then Me.chkFilterTop.Checked = True
                        Continue For
                End Select
            End If
        Next

        ' The last listed rule is selected so the delete button has a target; with an empty list
        ' the button is disabled.
        If Me.lvRules.Items.Count > 0 Then
            Me.lvRules.Items.Item(lvRules.Items.Count - 1).Selected = True
            Me.btnDeleteRule.Enabled = True
        Else
            Me.btnDeleteRule.Enabled = False
        End If


        AllowRecalc = True

    End Sub

    ''' <summary>
    ''' Reapplies the rules to board 0 and reports the counts. Returns True without doing anything
    ''' while AllowRecalc is False, and False if any step throws.
    ''' </summary>
    Private Function Recalculate() As Boolean
        Dim ComponentCount As Integer
        Dim PassingComponentCount As Integer = 0
        Try
            If AllowRecalc = False Then Return True

            Me.objECAD.Boards(0).ApplyComponentRules(Me.objRules)

            'Now get the info about the number of components
            ComponentCount = objECAD.Boards(0).nComponentInstancesOfType(True, True, PassingComponentCount)

            If ComponentCount = 0 Then
                RaiseEvent SendMessage(langStr(205), 2)
            Else
                ' Example: 40 components with all 40 passing sends message 289 with type 2; with
                ' 30 passing it sends message 290 with 40, 30 and 10 excluded, type 1.
                If ComponentCount = PassingComponentCount Then
                    RaiseEvent SendMessage(langStr(289, ComponentCount.ToString), 2)
                Else
                    RaiseEvent SendMessage(langStr(290, ComponentCount.ToString, PassingComponentCount.ToString, (ComponentCount - PassingComponentCount)), 1)
                End If
            End If

            RaiseEvent Recalculated()
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when the new rule would mix include and exclude rules: an include type is refused if
    ''' any exclude rule exists, and the other way round. Every rule is checked whatever its
    ''' geometry or enabled state; any other rule type gives False.
    ''' </summary>
    Private Function CheckForMixedRules(ByVal RuleTypeIn As enmRuleType) As Boolean
        CheckForMixedRules = False
        Dim i As Integer

        For i = 0 To objRules.nRules - 1
            Select Case RuleTypeIn
                Case enmRuleType.IncludeNamed, enmRuleType.IncludeType, enmRuleType.IncludeProps
                    If objRules.Rules(i).RuleType = enmRuleType.ExcludeNamed Or objRules.Rules(i).RuleType = enmRuleType.ExcludeProps Or objRules.Rules(i).RuleType = enmRuleType.ExcludeType Then
                        CheckForMixedRules = True
                        Exit For
                    End If
                Case enmRuleType.ExcludeNamed, enmRuleType.ExcludeType, enmRuleType.ExcludeProps
                    If objRules.Rules(i).RuleType = enmRuleType.IncludeNamed Or objRules.Rules(i).RuleType = enmRuleType.IncludeProps Or objRules.Rules(i).RuleType = enmRuleType.IncludeType Then
                        CheckForMixedRules = True
                        Exit For
                    End If
            End Select
        Next
    End Function

    ''' <summary>
    ''' Compares rules by their ToString text, so two rules that print the same count as duplicates.
    ''' </summary>
    Private Function isDuplicateRule(ByRef objRuleIn As clsRule) As Boolean
        Dim i As Integer

        For i = 0 To objRules.nRules - 1
            If objRules.Rules(i).ToString = objRuleIn.ToString Then
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Sets every control on the advanced tab, including the delete button, to the same state.
    ''' </summary>
    Private Sub EnableRulesFrame(ByVal Enabled As Boolean)
        Me.cboFilterType.Enabled = Enabled
        Me.cboFilterObjects.Enabled = Enabled
        Me.lblInclude.Enabled = Enabled
        Me.lblWhere.Enabled = Enabled
        Me.lblMatch.Enabled = Enabled
        Me.txtCriteria.Enabled = Enabled
        Me.lvRules.Enabled = Enabled
        Me.btnAddRule.Enabled = Enabled
        Me.btnDeleteRule.Enabled = Enabled

    End Sub

    ''' <summary>
    ''' Re-finds the height rules after another rule was deleted, because their indexes may have
    ''' shifted. The lookup rule is built from the current text, with a blank or unparsable box meaning
    ''' "0". If no match is found, the old index is kept.
    ''' </summary>
    Private Sub RecalcBigSmallRuleNos()
        Dim BigRule As New clsRule
        Dim SmallRule As New clsRule
        Dim i As Integer

        BigRule.RuleType = enmRuleType.ComponentHeightTooBig
        BigRule.RuleGeometry = clsBaseComponent.ComponentType.ComponentList

        If Not IsNumeric(Me.txtMaxCptSize.Text) Then
            BigRule.RuleArgument = "0"
        Else
            BigRule.RuleArgument = CDbl(Me.txtMaxCptSize.Text) * ConvFactor
        End If
        ' GetRuleNo reports the found index through i; when it returns False the stored index is
        ' not touched.
        If Me.objRules.GetRuleNo(BigRule, i) Then
            BigRuleNo = i
        End If

        SmallRule.RuleType = enmRuleType.ComponentHeightTooSmall
        SmallRule.RuleGeometry = clsBaseComponent.ComponentType.ComponentList
        If Not IsNumeric(Me.txtMinCptSize.Text) Then
            SmallRule.RuleArgument = "0"
        Else
            SmallRule.RuleArgument = CDbl(Me.txtMinCptSize.Text) * ConvFactor
        End If
        If Me.objRules.GetRuleNo(SmallRule, i) Then
            SmallRuleNo = i
        End If
    End Sub

#Region " Event Handlers "
    ''' <summary>
    ''' Builds an include or exclude rule from the two combos and the criteria text, refuses it if
    ''' the text is empty or it would mix include with exclude rules, and otherwise adds it and
    ''' refreshes only the advanced list.
    ''' </summary>
    Private Sub btnAddRule_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddRule.Click
        Dim TestRule As New clsRule

        If Me.txtCriteria.Text <> "" Then
            Cursor.Current = Cursors.WaitCursor
            ' Index 0 of cboFilterType is Include and any other is Exclude; for cboFilterObjects 0
            ' is name, 1 properties and any other index type, matching the order TranslateForm
            ' fills.
            Select Case Me.cboFilterType.SelectedIndex
                Case 0 'Include
                    Select Case Me.cboFilterObjects.SelectedIndex
                        Case 0 'Name
                            TestRule.RuleType = clsRule.enmRuleType.IncludeNamed
                        Case 1 'Properties
                            TestRule.RuleType = clsRule.enmRuleType.IncludeProps
                        Case Else
                            TestRule.RuleType = clsRule.enmRuleType.IncludeType
                    End Select
                Case Else 'Exclude
                    Select Case Me.cboFilterObjects.SelectedIndex
                        Case 0 'Name
                            TestRule.RuleType = clsRule.enmRuleType.ExcludeNamed
                        Case 1 'Properties
                            TestRule.RuleType = clsRule.enmRuleType.ExcludeProps
                        Case Else
                            TestRule.RuleType = clsRule.enmRuleType.ExcludeType
                    End Select
            End Select

            TestRule.RuleArgument = Me.txtCriteria.Text
            TestRule.RuleGeometry = clsBaseComponent.ComponentType.ComponentList

            If CheckForMixedRules(TestRule.RuleType) = True Then
                DevComponents.DotNetBar.MessageBoxEx.Show(clsLanguage.langStr(291), Me.ShortAppName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                ' Refresh and recalculation run only when the collection accepts the rule;
                ' RefreshRules(True) leaves the basic controls untouched.
                If objRules.AddExistingRule(TestRule) Then
                    Call RefreshRules(True)
                    Call Recalculate()
                End If
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        Else
            DevComponents.DotNetBar.MessageBoxEx.Show(clsLanguage.langStr(292), Me.ShortAppName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Deletes the rule behind the selected list item. Tag holds the zero-based index and
    ''' DeleteRule takes a one-based number, as the other calls with i + 1 show, so Tag 3 deletes
    ''' rule number 4. With nothing selected, reading the first selected item throws, the empty
    ''' Catch ends the handler and Finally resets the cursor.
    ''' </summary>
    Private Sub btnDeleteRule_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteRule.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim ItemNo As Integer

            ItemNo = CInt(Me.lvRules.SelectedItems.Item(0).Tag) + 1
            If ItemNo >= 0 Then
                Me.objRules.DeleteRule(ItemNo)
                ' Deleting shifts later rules down, so the height rule indexes are looked up again
                ' before the text handlers use them.
                RecalcBigSmallRuleNos()
                If Me.objRules.nRules = 0 Then
                    Me.btnDeleteRule.Enabled = False
                Else
                    Me.btnDeleteRule.Enabled = True
                End If
                RefreshRules(True)
                Call Recalculate()
            End If

        Catch ex As Exception
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Turns rule filtering on or off: enables the advanced controls, saves the choice to the
    ''' options, tells the collection to enable or disable its advanced component rules and
    ''' recalculates. Exceptions are swallowed.
    ''' </summary>
    Private Sub chkFilterbyName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterbyName.CheckedChanged
        Try
            Cursor.Current = Cursors.WaitCursor

            If Me.AllowRecalc = True Then
                Me.EnableRulesFrame(chkFilterbyName.Checked)
                clsOptions.Instance.FilterComponentsByRules = chkFilterbyName.Checked
                clsOptions.Instance.Save()
                Me.objRules.EnableAdvancedComponentRules(chkFilterbyName.Checked)
                Call Recalculate()
            End If

        Catch ex As Exception
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Adds, updates or removes the single "too short" rule and keeps SmallRuleNo pointing at it.
    ''' </summary>
    Private Sub chkIncludeSmall_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeSmall.CheckedChanged
        Dim TestRule As New clsRule
        Dim i As Integer

        If Me.AllowRecalc = False Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        If Me.chkIncludeSmall.Checked Then
            txtMinCptSize.Enabled = True
            lblUnits1.Enabled = True
            tbMin.Enabled = True
        Else
            txtMinCptSize.Enabled = False
            lblUnits1.Enabled = False
            tbMin.Enabled = False
        End If

        ' This rule is built only to locate an existing "too short" rule through GetRuleNo. Its
        ' argument must match the stored one, so it is derived from the text box exactly as the
        ' stored value was: a blank or unparsable box gives "0".
        TestRule.RuleType = enmRuleType.ComponentHeightTooSmall
        TestRule.RuleGeometry = clsBaseComponent.ComponentType.ComponentList

        If Not IsNumeric(Me.txtMinCptSize.Text) Then
            TestRule.RuleArgument = "0"
        Else
            ' Example: "0.5" in thou mode gives 0.5 * 0.0254 = 0.0127 mm.
            TestRule.RuleArgument = CDbl(txtMinCptSize.Text) * ConvFactor
        End If

        If Me.objRules.GetRuleNo(TestRule, i) = True Then
            If chkIncludeSmall.Checked = True Then
                objRules.Rules(i).RuleArgument = TestRule.RuleArgument
            Else
                ' DeleteRule is one-based, hence i + 1; the "too tall" index moves down when it
                ' came after the removed rule.
                objRules.DeleteRule(i + 1)
                If BigRuleNo > i Then
                    BigRuleNo -= 1
                End If
            End If
        ElseIf chkIncludeSmall.Checked = True Then
            ' The new rule is taken to be the last one, so its index is nRules - 1.
            objRules.AddExistingRule(TestRule)
            i = objRules.nRules - 1
        End If

        SmallRuleNo = i
        Call Recalculate()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same steps as chkIncludeSmall_CheckedChanged, for the "too tall" rule and BigRuleNo.
    ''' </summary>
    Private Sub chkIncludeLarge_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeLarge.CheckedChanged
        Dim TestRule As New clsRule
        Dim i As Integer

        If Me.AllowRecalc = False Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        If Me.chkIncludeLarge.Checked = True Then
            Me.txtMaxCptSize.Enabled = True
            Me.lblUnits2.Enabled = True
            tbMax.Enabled = True
        Else
            Me.txtMaxCptSize.Enabled = False
            Me.lblUnits2.Enabled = False
            tbMax.Enabled = False
        End If
        TestRule.RuleType = enmRuleType.ComponentHeightTooBig
        TestRule.RuleGeometry = clsBaseComponent.ComponentType.ComponentList

        If Not IsNumeric(txtMaxCptSize.Text) Then
            TestRule.RuleArgument = "0"
        Else
            TestRule.RuleArgument = CDbl(txtMaxCptSize.Text) * ConvFactor
        End If

        If Me.objRules.GetRuleNo(TestRule, i) Then
            If Me.chkIncludeLarge.Checked = True Then
                objRules.Rules(i).RuleArgument = TestRule.RuleArgument
            Else
                ' One-based delete; SmallRuleNo moves down if it came after the removed rule.
                objRules.DeleteRule(i + 1)
                If SmallRuleNo > i Then
                    SmallRuleNo -= 1
                End If
            End If
        Else
            If chkIncludeLarge.Checked = True Then
                objRules.AddExistingRule(TestRule)
                i = objRules.nRules - 1
            End If
        End If
        BigRuleNo = i
        Call Recalculate()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each side, placement and source checkbox maps to one rule with no argument: ticking adds it,
    ''' unticking removes the matching rule and then re-finds the height rules, whose indexes may
    ''' have moved.
    ''' </summary>
    Private Sub chkFilterTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterTop.CheckedChanged
        If AllowRecalc Then
            Cursor.Current = Cursors.WaitCursor
            Dim TestRule As New clsRule
            TestRule.RuleType = enmRuleType.TopSideOnly
            TestRule.RuleGeometry = clsBaseComponent.ComponentType.ComponentList
            If chkFilterTop.Checked = True Then
                objRules.AddExistingRule(TestRule)
            Else
                objRules.DeleteExistingRule(TestRule)
                RecalcBigSmallRuleNos()
            End If
            Call Recalculate()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as chkFilterTop_CheckedChanged, with a bottom-side rule.
    ''' </summary>
    Private Sub chkFilterBottom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterBottom.CheckedChanged
        If AllowRecalc Then
            Cursor.Current = Cursors.WaitCursor
            Dim TestRule As New clsRule
            TestRule.RuleType = enmRuleType.BottomSideOnly
            TestRule.RuleGeometry = clsBaseComponent.ComponentType.ComponentList
            If chkFilterBottom.Checked = True Then
                objRules.AddExistingRule(TestRule)
            Else
                objRules.DeleteExistingRule(TestRule)
                RecalcBigSmallRuleNos()
            End If
            Call Recalculate()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, with a placed-only rule.
    ''' </summary>
    Private Sub chkFilterPlaced_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterPlaced.CheckedChanged
        If AllowRecalc Then
            Cursor.Current = Cursors.WaitCursor
            Dim TestRule As New clsRule
            TestRule.RuleType = enmRuleType.PlacedOnly
            TestRule.RuleGeometry = clsBaseComponent.ComponentType.ComponentList
            If chkFilterPlaced.Checked = True Then
                objRules.AddExistingRule(TestRule)
            Else
                objRules.DeleteExistingRule(TestRule)
                RecalcBigSmallRuleNos()
            End If
            Call Recalculate()
            Cursor.Current = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Same pattern, with an unplaced-only rule.
    ''' </summary>
    Private Sub chkFilterUnplaced_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterUnplaced.CheckedChanged
        If AllowRecalc Then
            Cursor.Current = Cursors.WaitCursor
            Dim TestRule As New clsRule
            TestRule.RuleType = enmRuleType.UnplacedOnly
            TestRule.RuleGeometry = clsBaseComponent.ComponentType.ComponentList
            If chkFilterUnplaced.Checked = True Then
                objRules.AddExistingRule(TestRule)
            Else
                objRules.DeleteExistingRule(TestRule)
                RecalcBigSmallRuleNos()
            End If
            Call Recalculate()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, with an MCAD-only rule.
    ''' </summary>
    Private Sub chkFilterMCAD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterMCAD.CheckedChanged
        If AllowRecalc Then
            Cursor.Current = Cursors.WaitCursor
            Dim TestRule As New clsRule
            TestRule.RuleType = enmRuleType.MCADOnly
            TestRule.RuleGeometry = clsBaseComponent.ComponentType.ComponentList
            If Me.chkFilterMCAD.Checked = True Then
                Me.objRules.AddExistingRule(TestRule)
            Else
                objRules.DeleteExistingRule(TestRule)
                RecalcBigSmallRuleNos()
            End If
            Call Recalculate()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, with an ECAD-only rule.
    ''' </summary>
    Private Sub chkFilterECAD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterECAD.CheckedChanged
        If AllowRecalc Then
            Cursor.Current = Cursors.WaitCursor
            Dim TestRule As New clsRule
            TestRule.RuleType = enmRuleType.ECADOnly
            TestRule.RuleGeometry = clsBaseComponent.ComponentType.ComponentList
            If chkFilterECAD.Checked = True Then
                objRules.AddExistingRule(TestRule)
            Else
                objRules.DeleteExistingRule(TestRule)
                RecalcBigSmallRuleNos()
            End If
            Call Recalculate()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    'Checks for numeric values in textboxes 
    Private Sub txtMinCptSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinCptSize.KeyPress
        ' Codes 48 to 57 are the digits, 44 a comma, 46 a period and 8 Backspace; these pass, and
        ' every other character, including the minus sign 45 and slash 47 that lie inside 44 to
        ' 57, is swallowed. Text such as "1.2.3" still gets through and is stored as 0 by the
        ' TextChanged handler.
        If (Asc(e.KeyChar) < 44 Or Asc(e.KeyChar) > 57) Then
            If Asc(e.KeyChar) <> 8 Then e.Handled = True
        ElseIf Asc(e.KeyChar) = 45 Or Asc(e.KeyChar) = 47 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as txtMinCptSize_KeyPress.
    ''' </summary>
    Private Sub txtMaxCptSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxCptSize.KeyPress
        If (Asc(e.KeyChar) < 44 Or Asc(e.KeyChar) > 57) Then
            If Asc(e.KeyChar) <> 8 Then e.Handled = True
        ElseIf Asc(e.KeyChar) = 45 Or Asc(e.KeyChar) = 47 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the new size straight into the rule at SmallRuleNo, so that index must point at the
    ''' "too short" rule. A blank box or text CDbl cannot parse stores "0"; otherwise the display
    ''' value times ConvFactor gives millimetres.
    ''' </summary>
    Private Sub txtMinCptSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinCptSize.TextChanged
        If Me.AllowRecalc = False Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        If txtMinCptSize.Text = "" Then
            objRules.Rules(SmallRuleNo).RuleArgument = "0"
        Else
            Try
                objRules.Rules(SmallRuleNo).RuleArgument = CDbl(txtMinCptSize.Text) * ConvFactor
            Catch
                objRules.Rules(SmallRuleNo).RuleArgument = "0"
            End Try
        End If
        Call Recalculate()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same as txtMinCptSize_TextChanged, for the rule at BigRuleNo.
    ''' </summary>
    Private Sub txtMaxCptSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxCptSize.TextChanged
        If Me.AllowRecalc = False Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        If txtMaxCptSize.Text = "" Then
            objRules.Rules(BigRuleNo).RuleArgument = "0"
        Else
            Try
                objRules.Rules(BigRuleNo).RuleArgument = CDbl(txtMaxCptSize.Text) * ConvFactor
            Catch
                objRules.Rules(BigRuleNo).RuleArgument = "0"
            End Try
        End If

        Call Recalculate()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Slider values are hundredths of a display unit, so 350 shows as 3.5; the number becomes text
    ''' in the current culture, which is also what CDbl reads back. The text change runs
    ''' txtMaxCptSize_TextChanged, which updates the rule and recalculates when AllowRecalc is True.
    ''' </summary>
    Private Sub tbMax_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMax.ValueChanged
        Me.txtMaxCptSize.Text = Me.tbMax.Value / 100
    End Sub

    ''' <summary>
    ''' Same for the minimum: slider 50 shows as 0.5 and updates the rule at SmallRuleNo through
    ''' txtMinCptSize_TextChanged.
    ''' </summary>
    Private Sub tbMin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMin.ValueChanged
        Me.txtMinCptSize.Text = Me.tbMin.Value / 100
    End Sub
#End Region

End Class
