' Edits the trace-filter rules for the first board: a minimum-width rule, a maximum-width rule and
' a layer-exclusion rule, shown as checkboxes, text boxes, sliders and a checked list of
' conductive layers. LoadData must run first. It stores the board data and rule set, sizes the
' sliders from the narrowest and widest trace, lists the conductive layers, and then RefreshRules
' copies the enabled trace rules into the controls. The AllowRecalc flag is shared by every
' handler and is off while controls are set from code, so those changes leave the rules alone.
' When it is on, each user edit updates BigRule, SmallRule or the exclusion rule, then Recalculate
' applies the rules to the board and reports counts through SendMessage and Recalculated.
Imports cwLanguage.clsLanguage
Imports cwOPTDEF.clsOptions
Imports cwUDTDEF

Public Class ctlTraceFilter
    'object variables
    Private objECAD As clsUDTDEF
    Private objRules As clsRules
    ''' <summary>
    ''' Start as fresh rules. RefreshRules replaces them with matching stored rules, and the
    ''' checkbox handlers add them to or remove them from objRules, so text and slider edits reach
    ''' the rule set only through these same objects.
    ''' </summary>
    Private BigRule As New clsRule
    Private SmallRule As New clsRule
    'other variables
    Private ConvFactor As Double
    ''' <summary>
    ''' Gate checked by every handler. It is False while LoadData and RefreshRules set controls, so
    ''' the events those settings raise change no rule and start no recalculation.
    ''' </summary>
    Private AllowRecalc As Boolean
    ''' <summary>
    ''' Layer index in objECAD.Layers for each item of CheckedListLayers, in the same order, so item
    ''' j stands for layer AddedLayers(j).
    ''' </summary>
    Private AddedLayers As New List(Of Integer)
    'constants
    Private Const UnitsThou As Double = 0.0254
    Private Const UnitsMM As Double = 1
    'events
    Public Event Recalculated()
    Public Event SendMessage(ByVal MessageText As String, ByVal Type As Byte)

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The language comes from the options instance before TranslateForm looks up any string.
        CurrentLanguage = Instance.CurrentLanguage
        TranslateForm()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub TranslateForm()
        'translate all text on the form according to the current language
        gpSize.Text = LangStr(1584) & ": "
        chkIncludeSmall.Text = LangStr(784)
        chkIncludeLarge.Text = LangStr(785)
        gpLayerFilter.Text = LangStr(1588) & ": "
    End Sub

    ''' <summary>
    ''' Returns False if anything throws. If that happens after AllowRecalc is cleared, the flag
    ''' stays False and every handler does nothing until a later load succeeds.
    ''' </summary>
    Public Function LoadData(ByRef objECADIn As clsUDTDEF, ByRef objRulesIn As clsRules) As Boolean
        'set the object and load current rules
        'answer true if successfull
        Dim i As Integer
        Dim nTraces As Integer = 0
        Dim MaxTraceSize As Double = 0
        Dim MinTraceSize As Double = 0
        Dim TracesPresent As Boolean = False

        Try
            objECAD = objECADIn
            objRules = objRulesIn
            AllowRecalc = False
            'Get Max and Min Trace Thickness 
            nTraces = objECAD.Boards(0).nTraces
            Dim MaxTraceSizeCalc As Double 'used solely for purpose of flooring and ceiling
            Dim MinTraceSizeCalc As Double
            Dim UnitString As String
            Select Case Instance.DisplayUnits
                Case cwOPTDEF.clsOptions.enmDisplayUnits.iMil
                    UnitString = LangStr(1015)
                    ConvFactor = UnitsThou
                Case Else '.iMM, .iInch
                    UnitString = LangStr(1014)
                    ConvFactor = UnitsMM
            End Select

            lblUnits2.Text = UnitString
            lblUnits1.Text = UnitString

            ' The first trace seeds both extremes and TracesPresent stops further seeding. Only
            ' the first extrusion of each trace's shape is measured.
            For i = 0 To nTraces - 1
                If Not TracesPresent Then
                    MaxTraceSize = (objECAD.Boards(0).Traces(i).Shape.Extrusions(0).LineWidth)
                    MinTraceSize = (objECAD.Boards(0).Traces(i).Shape.Extrusions(0).LineWidth)
                    TracesPresent = True
                End If

                If (objECAD.Boards(0).Traces(i).Shape.Extrusions(0).LineWidth) < MinTraceSize Then
                    MinTraceSize = (objECAD.Boards(0).Traces(i).Shape.Extrusions(0).LineWidth)
                End If
                If (objECAD.Boards(0).Traces(i).Shape.Extrusions(0).LineWidth) > MaxTraceSize Then
                    MaxTraceSize = (objECAD.Boards(0).Traces(i).Shape.Extrusions(0).LineWidth)
                End If
            Next

            ' Slider units are display units times 100, padded one step each way and rounded to 3
            ' places. Example in mils: a widest trace of 0.254 mm is 10 mil, giving 1001, and a
            ' narrowest of 0.127 mm is 5 mil, giving 499.
            MaxTraceSizeCalc = Math.Round(((MaxTraceSize / ConvFactor) * 100) + 1, 3)
            MinTraceSizeCalc = Math.Round(((MinTraceSize / ConvFactor) * 100) - 1, 3)

            ' Clamped at zero. With no traces the minimum would be -1 and becomes 0, while the
            ' maximum is 1.
            If MaxTraceSizeCalc < 0 Then
                MaxTraceSizeCalc = 0
            End If

            If MinTraceSizeCalc < 0 Then
                MinTraceSizeCalc = 0
            End If

            'Here we correct for small values, but note this makes the slider 'range' inaccurate
            tbMax.Maximum = MaxTraceSizeCalc
            tbMax.Minimum = MinTraceSizeCalc
            tbMin.Maximum = MaxTraceSizeCalc
            tbMin.Minimum = MinTraceSizeCalc

            ' Moving the sliders raises ValueChanged, which writes their text, but AllowRecalc is
            ' False, so no rule changes.
            tbMin.Value = tbMin.Minimum
            tbMax.Value = tbMax.Maximum

            ' The exact unpadded extremes replace the slider-derived text, for example 10 rather
            ' than 10.01.
            txtMinTraceSize.Text = MinTraceSize / ConvFactor
            txtMaxTraceSize.Text = MaxTraceSize / ConvFactor

            'Get conductive layers and display them
            CheckedListLayers.Items.Clear()
            ' Cleared together with the list so that item indices and AddedLayers positions start
            ' again at 0.
            If AddedLayers IsNot Nothing Then
                AddedLayers.Clear()
            End If
            For i = 0 To objECAD.nLayers - 1
                If objECAD.Layers(i).type = clsLayer.layerType.Conductive Then
                    CheckedListLayers.Items.Add(objECAD.Layers(i).name)
                    AddedLayers.Add(i)
                End If
            Next
            RefreshRules()
            AllowRecalc = True
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears the controls, then rebuilds them from the enabled trace rules. If several rules share
    ''' a type, the last one in the rule set wins.
    ''' </summary>
    Private Sub RefreshRules()
        'reset all rules - no recalc
        Dim j As Integer
        Dim i As Integer
        Dim ArgVal As Double
        Dim AddedLayerNo As Integer

        AllowRecalc = False
        chkIncludeLarge.Checked = False
        txtMaxTraceSize.Enabled = False
        lblUnits1.Enabled = False
        tbMax.Enabled = False
        chkIncludeSmall.Checked = False
        txtMinTraceSize.Enabled = False
        lblUnits2.Enabled = False
        tbMin.Enabled = False

        ' Unchecking raises ItemCheck, which the layer handler ignores while AllowRecalc is False.
        For i = 0 To CheckedListLayers.Items.Count - 1
            If CheckedListLayers.GetItemCheckState(i) = CheckState.Checked Then
                CheckedListLayers.SetItemCheckState(i, CheckState.Unchecked)
            End If
        Next

        For i = 0 To objRules.nRules - 1
            If (objRules.Rules(i).RuleGeometry = clsBaseComponent.ComponentType.Traces) And _
                (objRules.Rules(i).Enabled) Then
                Select Case objRules.Rules(i).RuleType
                    Case clsRule.enmRuleType.iMaximum
                        ' The handlers edit BigRule, so it must be the stored rule.
                        BigRule = objRules.Rules(i)
                        chkIncludeLarge.Checked = True
                        txtMaxTraceSize.Enabled = True
                        lblUnits2.Enabled = True
                        tbMax.Enabled = True
                        ' Rule arguments are stored in millimetres. Dividing by ConvFactor
                        ' converts to display units, and the slider takes that value times 100,
                        ' or its nearer end when the value lies outside its range.
                        ArgVal = CDbl(objRules.Rules(i).RuleArgument) / ConvFactor
                        tbMax.Value = Math.Max(tbMax.Minimum, Math.Min(tbMax.Maximum, CInt(ArgVal * 100)))
                        txtMaxTraceSize.Text = ArgVal
                    Case clsRule.enmRuleType.iMinimum
                        SmallRule = objRules.Rules(i)
                        chkIncludeSmall.Checked = True
                        txtMinTraceSize.Enabled = True
                        lblUnits1.Enabled = True
                        tbMin.Enabled = True
                        ArgVal = CDbl(objRules.Rules(i).RuleArgument) / ConvFactor
                        ' Example in mils: a stored 0.3 mm is 11.811 mil, so the slider gets
                        ' CInt(1181.1) = 1181, clamped into its range.
                        tbMin.Value = Math.Max(tbMin.Minimum, Math.Min(tbMin.Maximum, CInt(ArgVal * 100)))
                        txtMinTraceSize.Text = ArgVal
                    Case clsRule.enmRuleType.iExclude
                        ' the argument is a comma separated list of layers
                        Dim LayerList As String()
                        Dim AddedLayer As Integer
                        Dim Layer As String
                        ' Lists built by the layer handler end in a comma, so the last element is
                        ' empty and the check below skips it.
                        LayerList = Split(objRules.Rules(i).RuleArgument, ",")
                        For Each Layer In LayerList
                            If Layer <> "" Then
                                AddedLayerNo = CInt(Layer)
                                ' Finds the list item whose layer index matches. Layers that are
                                ' not listed as conductive match nothing and are ignored.
                                For j = 0 To AddedLayers.Count - 1
                                    AddedLayer = AddedLayers(j)
                                    If (AddedLayer = AddedLayerNo) Then
                                        CheckedListLayers.SetItemCheckState(j, CheckState.Checked)
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                End Select
            End If
        Next i
        AllowRecalc = True
    End Sub

    ''' <summary>
    ''' Returns True when AllowRecalc is off and nothing ran, and False only if applying the rules
    ''' or raising the events throws.
    ''' </summary>
    Private Function Recalculate() As Boolean
        'apply traces constraints
        Dim nTraces As Integer = 0
        Dim nFilteredTraces As Integer = 0

        Try
            If AllowRecalc Then
                objECAD.Boards(0).ApplyTraceRules(objRules)
                'assessment
                nTraces = objECAD.Boards(0).nTraces
                nFilteredTraces = objECAD.Boards(0).nFilteredTraces
                ' LangStr(325) is used when the board has no traces, 326 when the filtered count
                ' equals the total, and 327 otherwise, with the total, the filtered count and
                ' their difference.
                If nTraces = 0 Then
                    RaiseEvent SendMessage(LangStr(325), 2)
                Else
                    If nTraces = nFilteredTraces Then
                        RaiseEvent SendMessage(LangStr(326, nTraces.ToString), 2)
                    Else
                        RaiseEvent SendMessage(LangStr(327, nTraces.ToString, nFilteredTraces.ToString, (nTraces - nFilteredTraces)), 1)
                    End If
                End If
                RaiseEvent Recalculated()
            End If
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The argument is refreshed from the text box before the rule is added or deleted, so a newly
    ''' added rule carries the value currently shown.
    ''' </summary>
    Private Sub chkIncludeSmall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeSmall.CheckedChanged
        If AllowRecalc Then
            SmallRule.RuleType = clsRule.enmRuleType.iMinimum
            SmallRule.RuleGeometry = clsBaseComponent.ComponentType.Traces
            If Not IsNumeric(txtMinTraceSize.Text) Then
                SmallRule.RuleArgument = "0"
            Else
                ' Display value times ConvFactor gives millimetres, for example 10 mil * 0.0254 =
                ' 0.254. A blank or unparsable box gives "0".
                SmallRule.RuleArgument = txtMinTraceSize.Text * ConvFactor
            End If

            If chkIncludeSmall.Checked Then
                txtMinTraceSize.Enabled = True
                lblUnits1.Enabled = True
                tbMin.Enabled = True
                objRules.AddExistingRule(SmallRule)
            Else
                txtMinTraceSize.Enabled = False
                lblUnits1.Enabled = False
                tbMin.Enabled = False
                objRules.DeleteExistingRule(SmallRule)
            End If

            Recalculate()
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as the minimum handler, acting on BigRule and the maximum controls.
    ''' </summary>
    Private Sub chkIncludeLarge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeLarge.CheckedChanged
        If AllowRecalc Then
            BigRule.RuleType = clsRule.enmRuleType.iMaximum
            BigRule.RuleGeometry = clsBaseComponent.ComponentType.Traces
            If Not IsNumeric(txtMaxTraceSize.Text) Then
                BigRule.RuleArgument = "0"
            Else
                BigRule.RuleArgument = txtMaxTraceSize.Text * ConvFactor
            End If
            If chkIncludeLarge.Checked = True Then
                txtMaxTraceSize.Enabled = True
                lblUnits2.Enabled = True
                tbMax.Enabled = True
                objRules.AddExistingRule(BigRule)
            Else
                txtMaxTraceSize.Enabled = False
                lblUnits2.Enabled = False
                tbMax.Enabled = False
                objRules.DeleteExistingRule(BigRule)
            End If
            Recalculate()
        End If
    End Sub

    ''' <summary>
    ''' Lets through characters from "," to "9" except "-" and "/", which leaves digits, comma and
    ''' period, plus backspace. Pasted text is not filtered; TextChanged turns an unconvertible
    ''' value into "0".
    ''' </summary>
    Private Sub txtMaxTraceSize_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxTraceSize.KeyPress
        If (Asc(e.KeyChar) < Asc(",")) Or (Asc(e.KeyChar) > Asc("9")) Then
            If Asc(e.KeyChar) <> Asc(vbBack) Then
                e.Handled = True
            End If
        Else
            If Asc(e.KeyChar) = Asc("-") Or (Asc(e.KeyChar) = Asc("/")) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same character filter as the maximum box.
    ''' </summary>
    Private Sub txtMinTraceSize_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinTraceSize.KeyPress
        If (Asc(e.KeyChar) < Asc(",")) Or (Asc(e.KeyChar) > Asc("9")) Then
            If Asc(e.KeyChar) <> Asc(vbBack) Then
                e.Handled = True
            End If
        Else
            If Asc(e.KeyChar) = Asc("-") Or (Asc(e.KeyChar) = Asc("/")) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every keystroke and on every slider move. The new argument affects filtering only
    ''' while BigRule is held in objRules, but Recalculate runs either way.
    ''' </summary>
    Private Sub txtMaxTraceSize_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaxTraceSize.TextChanged
        If AllowRecalc Then
            If (txtMaxTraceSize.Text = "") Then
                BigRule.RuleArgument = "0"
            Else
                Try
                    BigRule.RuleArgument = txtMaxTraceSize.Text * ConvFactor
                Catch ex As Exception
                    BigRule.RuleArgument = "0"
                End Try
            End If
            Recalculate()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the maximum text handler for SmallRule.
    ''' </summary>
    Private Sub txtMinTraceSize_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinTraceSize.TextChanged
        If AllowRecalc Then
            If (txtMinTraceSize.Text = "") Then
                SmallRule.RuleArgument = "0"
            Else
                Try
                    SmallRule.RuleArgument = txtMinTraceSize.Text * ConvFactor
                Catch ex As Exception
                    SmallRule.RuleArgument = "0"
                End Try
            End If
            Recalculate()
        End If
    End Sub

    Private Sub tbMax_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbMax.ValueChanged
        ' Converts slider units back to display units, for example 1001 to 10.01. Setting the text
        ' raises TextChanged, so each slider step rewrites the rule and recalculates.
        txtMaxTraceSize.Text = tbMax.Value / 100.0#
    End Sub

    Private Sub tbMin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbMin.ValueChanged
        txtMinTraceSize.Text = tbMin.Value / 100.0#
    End Sub

    ''' <summary>
    ''' Handles both selection and check events. Arg is built by prepending, so checked items whose
    ''' layers are 1 and 4 give "4,1,". With nothing checked, Arg is empty.
    ''' </summary>
    Private Sub CheckedListLayers_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckedListLayers.SelectedIndexChanged, CheckedListLayers.ItemCheck
        Dim ChkRule As New clsRule
        Dim Arg As String = ""
        Dim nRuleNo As Integer

        If AllowRecalc Then
            ChkRule.RuleGeometry = clsBaseComponent.ComponentType.Traces
            ChkRule.RuleType = clsRule.enmRuleType.iExclude
            ' The exclusion list is rebuilt from every checked item, not just the one that
            ' changed. A check made by keyboard, or on the selected item, changes no selection:
            ' ItemCheck then comes before the check changes, so that item counts as it will be.
            For i As Integer = 0 To CheckedListLayers.Items.Count - 1
                Dim State As CheckState = CheckedListLayers.GetItemCheckState(i)
                If TypeOf e Is ItemCheckEventArgs AndAlso CType(e, ItemCheckEventArgs).Index = i Then State = CType(e, ItemCheckEventArgs).NewValue
                If State = CheckState.Checked Then
                    ' convert the layer name into arg_buffer form
                    Arg = AddedLayers(i).ToString & "," & Arg
                End If
            Next i
            ChkRule.RuleArgument = Arg
            If Not objRules.AddExistingRule(ChkRule) Then
                ' if it doesn't exist yet simply add it, otherwise update the values
                objRules.GetRuleNo(ChkRule, nRuleNo)
                objRules.Rules(nRuleNo).RuleArgument = Arg
            End If
            Recalculate()
        End If
    End Sub

End Class
