Imports cwUDTDEF
Imports cwLanguage
Imports cwOPTDEF

Public Class ctlViaFilterCtl
    Private objECAD As clsUDTDEF  'copy of main data structure
    Private objRules As clsRules  'Rules structure
    ' Rule numbers
    Private BigRuleNo As Integer
    Private SmallRuleNo As Integer
    Private ConvFactor As Double        ' constant to convert displayed values to metric
    ''' <summary>
    ''' Guards every change handler. Code that sets controls itself turns this off first, so those
    ''' writes do not change rules or recalculate.
    ''' </summary>
    Private AllowRecalc As Boolean = False
    Private MaxViaSize As Double = 0.0
    Private MinViaSize As Double = 0.0
    Private AddedLayers As New List(Of Integer)
    ''' <summary>
    ''' Sizes are stored in mm and shown divided by ConvFactor, so 0.254 mm shows as 10 thou.
    ''' </summary>
    Const UnitsThou As Double = 0.0254
    Const UnitsMM As Double = 1.0

    Public Event Recalculated()
    Public Event SendMessage(ByVal MessageText As String, ByVal Type As Byte)

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        clsLanguage.CurrentLanguage = clsOptions.Instance.CurrentLanguage
        ' The language is set before the captions are translated.
        Me.TranslateForm()
        ' allow listchanged events to happen
        AllowRecalc = True

    End Sub
    Private Sub TranslateForm()
        Me.gpSize.Text = clsLanguage.langStr(1584) & ": "
        Me.gpLayerFilter.Text = clsLanguage.langStr(1588) & ": "
        Me.chkIncludeLarge.Text = clsLanguage.langStr(755)
        Me.chkIncludeSmall.Text = clsLanguage.langStr(756)

        Me.ToolTip1.SetToolTip(Me.chkIncludeLarge, clsLanguage.langStr(755))
    End Sub
    ''' <summary>
    ''' Takes the board data and rule set, works out the via size range, fills the layer list and
    ''' shows the current rules. Any exception returns False.
    ''' </summary>
    Public Function LoadData(ByRef objECADIn As clsUDTDEF, ByRef objRulesIn As clsRules) As Boolean
        Dim FoundVia As Boolean = False ' this is to flag whether there are vias in the .mid file or not
        Dim UnitLabel As String
        Try
            objECAD = objECADIn
            objRules = objRulesIn
            Select Case clsOptions.Instance.DisplayUnits
                Case clsOptions.enmDisplayUnits.iMil
                    UnitLabel = clsLanguage.langStr(1015) ' Thou
                    ConvFactor = UnitsThou
                Case Else
                    UnitLabel = clsLanguage.langStr(1014) ' mm
                    ConvFactor = UnitsMM
            End Select
            ' Define Units
            lblUnits1.Text = UnitLabel
            lblUnits2.Text = UnitLabel
            ' First we need to figure out the sizes of vias. Not only get the largest and smallest but also get some way of blocking off similar sizes
            ' Do not use equality for sizes - they are floating point so equality may not be ideal.
            For via As Integer = 0 To objECAD.Boards(0).nVias - 1
                For segment As Integer = 0 To objECAD.Boards(0).Vias(via).Shape.Extrusions(0).nLineSegments - 1
                    If objECAD.Boards(0).Vias(via).Shape.Extrusions(0).LineSegments(segment).segType = clsLineSegment.enumsegType.Circle Then
                        If FoundVia = False Then
                            MaxViaSize = objECAD.Boards(0).Vias(via).Shape.Extrusions(0).LineSegments(segment).Diameter
                            MinViaSize = objECAD.Boards(0).Vias(via).Shape.Extrusions(0).LineSegments(segment).Diameter
                            FoundVia = True
                        End If
                        If objECAD.Boards(0).Vias(via).Shape.Extrusions(0).LineSegments(segment).Diameter < MinViaSize Then MinViaSize = objECAD.Boards(0).Vias(via).Shape.Extrusions(0).LineSegments(segment).Diameter
                        If objECAD.Boards(0).Vias(via).Shape.Extrusions(0).LineSegments(segment).Diameter > MaxViaSize Then MaxViaSize = objECAD.Boards(0).Vias(via).Shape.Extrusions(0).LineSegments(segment).Diameter
                    End If
                Next
            Next

            SetSliderValues()
            ' Next we find the different layers which are used for the vias
            ' clear anything that was in the checked list
            Me.CheckedListLayers.Items.Clear()
            ' AddedLayers runs parallel to CheckedListLayers: item n of the list is layer
            ' AddedLayers(n).
            If AddedLayers IsNot Nothing Then AddedLayers.Clear()
            For layer As Integer = 0 To objECAD.nLayers - 1
                If objECAD.Layers(layer).type = clsLayer.layerType.Conductive Then
                    ' hopefully each conductive layer will be present in the list only once
                    Me.CheckedListLayers.Items.Add(objECAD.Layers(layer).name)
                    AddedLayers.Add(layer)
                End If
            Next
            ' This runs after SetSliderValues so that saved rules override the default slider
            ' positions.
            DisplayRules()
            Return True
        Catch
            Return False
        End Try
    End Function
    Private Sub SetSliderValues()
        Dim MaxValue As Double
        Dim MinValue As Double

        AllowRecalc = False
        ' assume that the sliders are in thou and smallest step is 1 thou so we can get a reasonable max
        MaxValue = Math.Round((MaxViaSize / ConvFactor * 1000) + 1, 3)
        MinValue = Math.Round((MinViaSize / ConvFactor * 1000) - 1, 3)
        If MaxValue < 0 Then MaxValue = 0
        If MinValue < 0 Then MinValue = 0
        tbMax.Maximum = MaxValue  ' this should set the slider step appropriately
        tbMax.Minimum = MinValue
        tbMin.Maximum = MaxValue ' this should set the slider step appropriately
        tbMin.Minimum = MinValue
        ' AllowRecalc is off here, so moving the sliders to their ends does not write the text
        ' boxes. The text is set below from the unpadded sizes.
        tbMin.Value = tbMin.Minimum
        tbMax.Value = tbMax.Maximum
        txtMinViaSize.Text = MinViaSize / ConvFactor
        txtMaxViaSize.Text = MaxViaSize / ConvFactor
        AllowRecalc = True
    End Sub
    Private Sub DisplayRules()
        Dim i As Integer
        Dim RuleValue As Double


        ' Reset every size control to off first. Any enabled via rule found below turns its group
        ' back on. If several rules of one type exist, the last one sets the rule number.
        AllowRecalc = False
        Me.chkIncludeSmall.Checked = False
        Me.txtMaxViaSize.Enabled = False
        Me.lblUnits2.Enabled = False
        Me.tbMax.Enabled = False
        Me.chkIncludeLarge.Checked = False
        Me.txtMinViaSize.Enabled = False
        Me.lblUnits1.Enabled = False
        Me.tbMin.Enabled = False

        For i = 0 To objRules.nRules - 1
            If objRules.Rules(i).Enabled = True AndAlso objRules.Rules(i).RuleGeometry = clsBaseComponent.ComponentType.Via Then
                Select Case objRules.Rules(i).RuleType
                    Case clsRule.enmRuleType.ViaLess
                        SmallRuleNo = i
                        Me.chkIncludeSmall.Checked = True
                        Me.txtMinViaSize.Enabled = True
                        Me.lblUnits2.Enabled = True
                        Me.tbMin.Enabled = True
                        RuleValue = objRules.Rules(i).RuleArgument / ConvFactor
                        ' The rule argument in mm is turned into slider units. A 0.254 mm rule
                        ' shown in thou is 10, so the slider value is 10000. A value outside the
                        ' slider's range puts the slider at its nearer end.
                        Me.tbMin.Value = Math.Max(tbMin.Minimum, Math.Min(tbMin.Maximum, RuleValue * 1000))
                        Me.txtMinViaSize.Text = RuleValue
                    Case clsRule.enmRuleType.ViaGreater
                        BigRuleNo = i
                        Me.chkIncludeLarge.Checked = True
                        Me.txtMaxViaSize.Enabled = True
                        Me.lblUnits1.Enabled = True
                        Me.tbMax.Enabled = True
                        RuleValue = objRules.Rules(i).RuleArgument / ConvFactor
                        Me.tbMax.Value = Math.Max(tbMax.Minimum, Math.Min(tbMax.Maximum, RuleValue * 1000))
                        Me.txtMaxViaSize.Text = RuleValue
                End Select
            End If
        Next

        ' allow listchanged events to happen
        AllowRecalc = True
    End Sub
    ''' <summary>
    ''' Applies the via rules to board 0 and reports the counts. While AllowRecalc is off it does
    ''' nothing but still returns True. Any exception returns False.
    ''' </summary>
    Public Function Recalculate() As Boolean
        Dim TotalVias As Integer
        Dim FilteredVias As Integer

        Try
            If AllowRecalc = True Then
                objECAD.Boards(0).ApplyViaRules(objRules)

                TotalVias = objECAD.Boards(0).nVias
                FilteredVias = objECAD.Boards(0).nFilteredVias()
                ' Message type 2 is sent when there are no vias or when the filtered count equals
                ' the total. Type 1 is sent when the two counts differ.
                If TotalVias = 0 Then
                    RaiseEvent SendMessage(clsLanguage.langStr(1558), 2)
                ElseIf TotalVias = FilteredVias Then
                    RaiseEvent SendMessage(clsLanguage.langStr(1559, TotalVias.ToString), 2)
                Else
                    RaiseEvent SendMessage(clsLanguage.langStr(1560, TotalVias.ToString, FilteredVias.ToString), 1)
                End If
                RaiseEvent Recalculated()
            End If
            Return True
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Points BigRuleNo and SmallRuleNo at the rules matching the current text. If no rule matches,
    ''' the old number is kept.
    ''' </summary>
    Private Sub RecalcBigSmallRuleNos()
        Dim BigRule As New clsRule
        Dim SmallRule As New clsRule
        Dim RuleIndex As Integer

        'create a rule to search for big rule within rule array
        BigRule.RuleType = clsRule.enmRuleType.ViaGreater
        BigRule.RuleGeometry = clsBaseComponent.ComponentType.Via
        ' Multiplying the text by ConvFactor relies on implicit string-to-Double conversion. Text
        ' that does not convert throws here.
        BigRule.RuleArgument = (Me.txtMaxViaSize.Text * ConvFactor)
        If objRules.GetRuleNo(BigRule, RuleIndex) Then
            BigRuleNo = RuleIndex
        End If

        'create a rule to search for small rule within rule array
        SmallRule.RuleType = clsRule.enmRuleType.ViaLess
        SmallRule.RuleGeometry = clsBaseComponent.ComponentType.Via
        SmallRule.RuleArgument = (Me.txtMinViaSize.Text * ConvFactor)
        If objRules.GetRuleNo(SmallRule, RuleIndex) Then
            SmallRuleNo = RuleIndex
        End If
    End Sub
    Private Sub chkIncludeLarge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeLarge.CheckedChanged
        Dim BigRule As New clsRule
        Dim RuleIndex As Integer

        If AllowRecalc = True Then
            If Me.chkIncludeLarge.Checked = True Then
                Me.txtMaxViaSize.Enabled = True
                Me.lblUnits1.Enabled = True
                Me.tbMax.Enabled = True
            Else
                Me.txtMaxViaSize.Enabled = False
                Me.lblUnits1.Enabled = False
                Me.tbMax.Enabled = False
            End If

            If Me.txtMaxViaSize.Text = "" Then Me.txtMaxViaSize.Text = MaxViaSize / ConvFactor
            'create a rule to search for bigger rule
            BigRule.RuleType = clsRule.enmRuleType.ViaGreater
            BigRule.RuleGeometry = clsBaseComponent.ComponentType.Via
            ' Text that does not convert gives "0", as in the TextChanged handlers.
            BigRule.RuleArgument = If(IsNumeric(Me.txtMaxViaSize.Text), Me.txtMaxViaSize.Text * ConvFactor, "0")
            If objRules.GetRuleNo(BigRule, RuleIndex) Then
                If Me.chkIncludeLarge.Checked = True Then
                    objRules.Rules(RuleIndex).RuleArgument = BigRule.RuleArgument
                Else
                    objRules.DeleteRule(RuleIndex + 1)
                    ' Deleting a rule shifts later rules down one place, so SmallRuleNo is moved
                    ' down to keep naming the same rule.
                    If SmallRuleNo > RuleIndex Then SmallRuleNo = SmallRuleNo - 1
                End If
            ElseIf Me.chkIncludeLarge.Checked = True Then
                ' A new rule goes at the end of the list, so its number is nRules - 1.
                objRules.AddExistingRule(BigRule)
                RuleIndex = objRules.nRules - 1
            End If
            BigRuleNo = RuleIndex
            Recalculate()
        End If
    End Sub
    Private Sub chkIncludeSmall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeSmall.CheckedChanged
        Dim SmallRule As New clsRule
        Dim RuleIndex As Integer
        If AllowRecalc = True Then
            If Me.chkIncludeSmall.Checked = True Then
                Me.txtMinViaSize.Enabled = True
                Me.lblUnits2.Enabled = True
                Me.tbMin.Enabled = True
            Else
                Me.txtMinViaSize.Enabled = False
                Me.lblUnits2.Enabled = False
                Me.tbMin.Enabled = False
            End If

            If Me.txtMinViaSize.Text = "" Then Me.txtMinViaSize.Text = MinViaSize / ConvFactor
            'create a rule to search for small rule
            SmallRule.RuleType = clsRule.enmRuleType.ViaLess
            SmallRule.RuleGeometry = clsBaseComponent.ComponentType.Via
            SmallRule.RuleArgument = If(IsNumeric(Me.txtMinViaSize.Text), Me.txtMinViaSize.Text * ConvFactor, "0")
            If objRules.GetRuleNo(SmallRule, RuleIndex) Then
                If Me.chkIncludeSmall.Checked = True Then
                    objRules.Rules(RuleIndex).RuleArgument = SmallRule.RuleArgument
                Else
                    objRules.DeleteRule(RuleIndex + 1)
                    ' Same shift as for the large rule: BigRuleNo follows its rule down after the
                    ' delete.
                    If BigRuleNo > RuleIndex Then BigRuleNo = BigRuleNo - 1
                End If
            ElseIf Me.chkIncludeSmall.Checked = True Then
                objRules.AddExistingRule(SmallRule)
                RuleIndex = objRules.nRules - 1
            End If
            SmallRuleNo = RuleIndex
            Recalculate()
        End If
    End Sub
    Private Sub txtMaxViaSize_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxViaSize.KeyPress
        ' Characters 44 to 57 and backspace are let through, then '-' and '/' are dropped. This
        ' leaves digits, ',' and '.'.
        If Asc(e.KeyChar) < 44 Or Asc(e.KeyChar) > 57 Then
            If Asc(e.KeyChar) <> 8 Then e.Handled = True ' Do not reject the BACKSPACE key.
        End If
        If Asc(e.KeyChar) = 45 Or Asc(e.KeyChar) = 47 Then e.Handled = True ' do not allow - and / in numbers
    End Sub
    Private Sub txtMinViaSize_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinViaSize.KeyPress
        If Asc(e.KeyChar) < 44 Or Asc(e.KeyChar) > 57 Then
            If Asc(e.KeyChar) <> 8 Then e.Handled = True ' Do not reject the BACKSPACE key.
        End If
        If Asc(e.KeyChar) = 45 Or Asc(e.KeyChar) = 47 Then e.Handled = True ' do not allow - and / in numbers
    End Sub
    Private Sub txtMaxViaSize_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaxViaSize.TextChanged
        If AllowRecalc = True Then
            If Me.txtMaxViaSize.Text = "" Then
                ' An empty box sets the rule argument to "0" rather than removing the rule. Text
                ' that fails to convert does the same.
                objRules.Rules(BigRuleNo).RuleArgument = "0"
            Else
                Try
                    objRules.Rules(BigRuleNo).RuleArgument = (Me.txtMaxViaSize.Text * ConvFactor)
                Catch
                    objRules.Rules(BigRuleNo).RuleArgument = "0"
                End Try
            End If
            Recalculate()
        End If
    End Sub
    Private Sub txtMinViaSize_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinViaSize.TextChanged
        If AllowRecalc = True Then
            If Me.txtMinViaSize.Text = "" Then
                objRules.Rules(SmallRuleNo).RuleArgument = "0"
            Else
                Try
                    objRules.Rules(SmallRuleNo).RuleArgument = (Me.txtMinViaSize.Text * ConvFactor)
                Catch
                    objRules.Rules(SmallRuleNo).RuleArgument = "0"
                End Try
            End If
            Recalculate()
        End If
    End Sub
    Private Sub tbMax_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMax.ValueChanged
        If AllowRecalc = True Then
            ' Slider units back to display units, so 601 becomes 0.601. Setting Text raises
            ' TextChanged, which updates the rule and recalculates.
            txtMaxViaSize.Text = tbMax.Value / 1000
        End If
    End Sub
    Private Sub tbMin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMin.ValueChanged
        If AllowRecalc = True Then
            txtMinViaSize.Text = tbMin.Value / 1000
        End If
    End Sub
    Private Sub CheckedListLayers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListLayers.SelectedIndexChanged, CheckedListLayers.ItemCheck
        Dim rule As New clsRule
        Dim LayerList As String = ""
        Dim ruleNo As Integer

        If AllowRecalc = True Then
            rule.RuleGeometry = clsBaseComponent.ComponentType.Via
            rule.RuleType = clsRule.enmRuleType.Layers
            With Me.CheckedListLayers
                For ctr As Integer = 0 To .Items.Count - 1
                    ' A check made by keyboard, or on the selected item, changes no selection:
                    ' ItemCheck then comes before the check changes, so that item counts as it will
                    ' be.
                    Dim State As CheckState = .GetItemCheckState(ctr)
                    If TypeOf e Is ItemCheckEventArgs AndAlso CType(e, ItemCheckEventArgs).Index = ctr Then State = CType(e, ItemCheckEventArgs).NewValue
                    If State = CheckState.Checked Then
                        ' Each checked layer number is put in front of the list, with a trailing
                        ' comma. Checked items for layers 2 then 5 give "5,2,".
                        LayerList = AddedLayers.Item(ctr).ToString & "," & LayerList
                    End If
                Next
            End With
            rule.RuleArgument = LayerList
            ' When AddExistingRule returns False, the existing layers rule is found and its
            ' argument is replaced instead.
            If objRules.AddExistingRule(rule) = False Then
                objRules.GetRuleNo(rule, ruleNo)
                objRules.Rules(ruleNo).RuleArgument = LayerList
            End If
            Recalculate()
        End If

    End Sub
End Class
