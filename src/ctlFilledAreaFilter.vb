' Lets the user exclude every filled area, or limit filled areas to chosen conductive layers, by
' editing the shared rule set that LoadData receives. LoadData fills the layer list and syncs the
' checkbox from the existing rules. User changes then add, delete or update one ctFilledArea rule.
' Recalculate then reapplies the rules to the first board and reports counts through SendMessage.
' AllowRecalc stays False while the controls are set in code, so the handlers leave the rules
' alone while the form is being filled.
Option Explicit On
Public Class ctlFilledAreaFilter

    Private objECAD As cwUDTDEF.clsUDTDEF
    Private objRules As cwUDTDEF.clsRules
    ''' <summary>
    ''' Maps each CheckedListLayers position to its index in objECAD.Layers; if layer 0 is skipped,
    ''' list item 0 maps to layer 1.
    ''' </summary>
    Private AddedLayers As New List(Of Integer)
    ''' <summary>
    ''' Gates both handlers and Recalculate; it is False until LoadData completes.
    ''' </summary>
    Private AllowRecalc As Boolean
    Public Event Recalculated()
    Public Event SendMessage(ByVal MessageText As String, ByVal Type As Byte)

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        cwLanguage.clsLanguage.CurrentLanguage = cwOPTDEF.clsOptions.Instance.CurrentLanguage
        TranslateForm()

    End Sub

    Private Sub TranslateForm()
        Me.chkFilterFilledAreas.Text = cwLanguage.clsLanguage.langStr(1032)
        Me.gpLayerFilter.Text = cwLanguage.clsLanguage.langStr(1588) & ": "
        Me.ToolTip1.SetToolTip(Me.chkFilterFilledAreas, cwLanguage.clsLanguage.langStr(1032))
    End Sub
    ''' <summary>
    ''' Must run before any user edit, because the handlers and Recalculate use objECAD and objRules
    ''' without null checks; returns False if any step throws.
    ''' </summary>
    Public Function LoadData(ByRef objECADIn As cwUDTDEF.clsUDTDEF, ByRef objRulesIn As cwUDTDEF.clsRules) As Boolean
        Try
            objECAD = objECADIn
            objRules = objRulesIn
            'Load layers to the list
            Me.CheckedListLayers.Items.Clear()
            If Not AddedLayers Is Nothing Then
                AddedLayers.Clear()
            End If
            For iLayer As Integer = 0 To objECAD.nLayers - 1
                If objECAD.Layers(iLayer).type = cwUDTDEF.clsLayer.layerType.Conductive Then  'drill layers not supported
                    CheckedListLayers.Items.Add(objECAD.Layers(iLayer).name)
                    AddedLayers.Add(iLayer)
                End If
            Next

            RefreshRules()
            AllowRecalc = True
            Return True
        Catch
            Return False
        End Try
    End Function
    Private Sub RefreshRules()
        ' Setting Checked below raises CheckedChanged, and this flag keeps that handler from
        ' adding or deleting a rule.
        Me.AllowRecalc = False
        chkFilterFilledAreas.Checked = False
        For iRule As Integer = 0 To objRules.nRules - 1
            With objRules.Rules(iRule)
                ' The box ends ticked if any enabled ctFilledArea rule is of type rtExclude.
                If .RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.ctFilledArea And .Enabled Then
                    If .RuleType = cwUDTDEF.clsRule.enmRuleType.rtExclude Then
                        Me.chkFilterFilledAreas.Checked = True
                    End If
                End If
            End With
        Next
        ' As when the box is ticked by hand, excluding every filled area disables the layer list.
        gpLayerFilter.Enabled = Not chkFilterFilledAreas.Checked
        AllowRecalc = True
    End Sub
    Private Function Recalculate() As Boolean
        Try
            If AllowRecalc Then
                ' Only the first board is filtered and counted.
                objECAD.Boards(0).ApplyFilledAreaRules(objRules)
                Dim nFilledAreas As Integer = objECAD.Boards(0).nFilledAreas
                Dim nFilteredFilledAreas As Integer = objECAD.Boards(0).nFilteredFilledAreas()
                ' With no filled areas only message 293 is sent, and Recalculated is not raised.
                If nFilledAreas = 0 Then
                    RaiseEvent SendMessage(cwLanguage.clsLanguage.langStr(293), 2)
                Else
                    If nFilledAreas = nFilteredFilledAreas Then
                        RaiseEvent SendMessage(cwLanguage.clsLanguage.langStr(294, nFilledAreas.ToString), 2)
                    Else
                        RaiseEvent SendMessage(cwLanguage.clsLanguage.langStr(295, nFilledAreas.ToString, nFilteredFilledAreas.ToString), 1)
                    End If
                    RaiseEvent Recalculated()
                End If
            End If
            Return True
        Catch
            Return False
        End Try

    End Function

    Private Sub chkFilterFilledAreas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilterFilledAreas.CheckedChanged
        ' The new rule carries only a type and a geometry, so AddExistingRule and
        ' DeleteExistingRule receive no layer argument.
        Dim objRule As New cwUDTDEF.clsRule
        If AllowRecalc = True Then
            objRule.RuleType = cwUDTDEF.clsRule.enmRuleType.rtExclude
            objRule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.ctFilledArea
            If chkFilterFilledAreas.Checked Then
                objRules.AddExistingRule(objRule)
                gpLayerFilter.Enabled = False
            Else
                objRules.DeleteExistingRule(objRule)
                gpLayerFilter.Enabled = True
            End If
        End If
        ' Runs even while AllowRecalc is False, but Recalculate then does nothing.
        Recalculate()
    End Sub

    Private Sub CheckedListLayers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListLayers.SelectedIndexChanged, CheckedListLayers.ItemCheck
        Dim objRule As New cwUDTDEF.clsRule
        Dim Layers As String = ""
        Dim iRule As Integer
        If AllowRecalc = True Then
            objRule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.ctFilledArea
            objRule.RuleType = cwUDTDEF.clsRule.enmRuleType.rtFilter
            'prepare the rule's argument
            For iLayer As Integer = 0 To CheckedListLayers.Items.Count - 1
                ' A check made by keyboard, or on the selected item, changes no selection: ItemCheck
                ' then comes before the check changes, so that item counts as it will be.
                Dim State As CheckState = CheckedListLayers.GetItemCheckState(iLayer)
                If TypeOf e Is ItemCheckEventArgs AndAlso CType(e, ItemCheckEventArgs).Index = iLayer Then State = CType(e, ItemCheckEventArgs).NewValue
                If State = CheckState.Checked Then
                    ' Prepends with a trailing comma, so ticking the items that map to layers 1
                    ' and 3 builds "1," and then "3,1,".
                    Layers = AddedLayers.Item(iLayer).ToString & "," & Layers
                End If
            Next iLayer
            objRule.RuleArgument = Layers
            ' When AddExistingRule returns False, GetRuleNo finds the matching rule, and that rule
            ' takes the new layer list instead.
            If Not objRules.AddExistingRule(objRule) Then
                objRules.GetRuleNo(objRule, iRule)
                objRules.Rules(iRule).RuleArgument = Layers
            End If
            Recalculate()
        End If
    End Sub
End Class
