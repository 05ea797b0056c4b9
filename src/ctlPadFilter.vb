' A Windows Forms control that edits pad-entity filter rules by pad type and by conductive layer,
' then reapplies those rules to the first board. LoadData must run first: it stores the board data
' and rule collection, lists the conductive layers, and sets the type check boxes from the enabled
' rules. After that, each check box change adds, deletes or updates a rule, and Recalculate
' applies the rules to Boards(0). Recalculate reports pad counts through SendMessage and raises
' Recalculated. The AllowRecalc flag keeps check changes made by code from touching the rules.
Imports cwUDTDEF.clsBaseComponent
Imports cwUDTDEF.clsRule
Imports cwLanguage.clsLanguage
Imports cwOPTDEF.clsOptions

Public Class ctlPadFilter
    Private objECAD As cwUDTDEF.clsUDTDEF
    Private objRules As cwUDTDEF.clsRules
    ''' <summary>
    ''' Maps each row of CheckedListLayers to its index in objECAD.Layers. For example, if layers 0
    ''' and 2 are conductive and layer 1 is not, row 0 holds 0 and row 1 holds 2.
    ''' </summary>
    Private AddedLayers As New List(Of Integer)
    ''' <summary>
    ''' False until LoadData finishes, and False while RefreshRules sets the check boxes. Every
    ''' handler tests it, so syncing the screen never adds or deletes rules.
    ''' </summary>
    Private AllowRecalc As Boolean


    Public Sub New()
        'THIS call is required by the designer
        InitializeComponent()

        'Set the current language
        cwLanguage.clsLanguage.CurrentLanguage = cwOPTDEF.clsOptions.Instance.CurrentLanguage

        'Add any initialization after the InitializeComponent() call.
        Call TranslateForm()
    End Sub

    ''' <summary>
    ''' Captions and tooltips come from the language table, and each tooltip reuses its check box
    ''' caption string.
    ''' </summary>
    Private Sub TranslateForm()
        gpFilterType.Text = langStr(1581) 'Filter by type
        chkFilterBondwire.Text = langStr(772)
        chkFilterConnector.Text = langStr(773)
        chkFilterPin.Text = langStr(774)
        chkFilterTestpoint.Text = langStr(775)
        chkFilterVia.Text = langStr(776)
        chkFilterUnspecified.Text = langStr(777)
        gpLayerFilter.Text = langStr(1588) & ": " 'Filter by Layer
        ToolTip1.SetToolTip(chkFilterBondwire, langStr(772)) '"Filter pad entities out if they reside on a pad"
        ToolTip1.SetToolTip(chkFilterConnector, langStr(773)) '"Filter pad entities out if they reside on a connector, eg adjacent to a pin etc."
        ToolTip1.SetToolTip(chkFilterPin, langStr(774)) '"Filter pad entities out if they reside on a pin"
        ToolTip1.SetToolTip(chkFilterTestpoint, langStr(775)) '"Filter pad entities out if they reside on a testpoint"
        ToolTip1.SetToolTip(chkFilterVia, langStr(776)) '"Filter pad entities out if they reside on a via"
        ToolTip1.SetToolTip(chkFilterUnspecified, langStr(777)) '"Filter pad entities out if they reside on package of no known type"

    End Sub

    Public Event Recalculated()
    Public Event SendMessage(ByVal MessageText As String, ByVal Type As Byte)

    ''' <summary>
    ''' Both objects are kept as references, so rules added or deleted here change the caller's
    ''' collection. Any exception makes this return False.
    ''' </summary>
    Public Function LoadData(ByRef objECADIn As cwUDTDEF.clsUDTDEF, _
                             ByRef objRulesIn As cwUDTDEF.clsRules) As Boolean
        Try
            objECAD = objECADIn
            objRules = objRulesIn

            ' The list rows and AddedLayers are cleared and refilled together so row indexes stay
            ' aligned.
            CheckedListLayers.Items.Clear()
            If AddedLayers IsNot Nothing Then
                AddedLayers.Clear()
            End If

            ' Only conductive layers are offered; each added row appends its layer index, so row N
            ' of the list matches AddedLayers(N).
            For i As Integer = 0 To objECAD.nLayers - 1
                If objECAD.Layers(i).type = cwUDTDEF.clsLayer.layerType.Conductive Then
                    CheckedListLayers.Items.Add(objECAD.Layers(i).name)
                    AddedLayers.Add(i)
                End If
            Next

            ' Only the six type check boxes are restored from the rules. Rows added to the layer
            ' list start unchecked.
            Call RefreshRules()

            AllowRecalc = True
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Every box is cleared first, then checked once per enabled PadEntity rule of its type.
    ''' Disabled rules, other geometries and NetArgument rules leave boxes unchecked.
    ''' </summary>
    Private Sub RefreshRules()
        Dim i As Integer

        ' Setting Checked fires the CheckedChanged handlers. With this False they skip rule edits,
        ' and their Recalculate call does nothing.
        AllowRecalc = False

        chkFilterBondwire.Checked = False
        chkFilterConnector.Checked = False
        chkFilterPin.Checked = False
        chkFilterTestpoint.Checked = False
        chkFilterVia.Checked = False
        chkFilterUnspecified.Checked = False

        For i = 0 To objRules.nRules - 1
            If objRules.Rules(i).RuleGeometry = ComponentType.PadEntity And objRules.Rules(i).Enabled = True Then
                Select Case objRules.Rules(i).RuleType
                    Case enmRuleType.BondwireFilter
                        chkFilterBondwire.Checked = True
                    Case enmRuleType.ConnectorFilter
                        chkFilterConnector.Checked = True
                    Case enmRuleType.PinFilter
                        chkFilterPin.Checked = True
                    Case enmRuleType.TestpointFilter
                        chkFilterTestpoint.Checked = True
                    Case enmRuleType.ViaFilter
                        chkFilterVia.Checked = True
                    Case enmRuleType.UnspecifiedFilter
                        chkFilterUnspecified.Checked = True
                End Select
            End If
        Next

        AllowRecalc = True

    End Sub

    ''' <summary>
    ''' Pad rules are applied to Boards(0) only. Returns True when AllowRecalc is False and nothing
    ''' runs, and False only if an exception is thrown.
    ''' </summary>
    Private Function Recalculate() As Boolean
        Dim NoPads As Integer
        Dim NoFilteredPads As Integer

        Try
            'Perform the event recalculations
            If AllowRecalc Then
                Call objECAD.Boards(0).ApplyPadRules(objRules)

                NoPads = objECAD.Boards(0).nPads
                NoFilteredPads = objECAD.Boards(0).nFilteredPads()

                ' With no pads, a type 2 message is sent and Recalculated is not raised.
                If NoPads = 0 Then
                    RaiseEvent SendMessage(langStr(315), 2) ' "No pad entities on this board/layer"
                Else
                    ' When the filtered count equals the pad count, type 2 is used. For 40 pads
                    ' with 12 filtered, langStr(317, "40", "12") is sent as type 1.
                    If NoPads = NoFilteredPads Then
                        RaiseEvent SendMessage(langStr(316, CStr(NoPads)), 2)
                    Else
                        RaiseEvent SendMessage(langStr(317, CStr(NoPads), CStr(NoFilteredPads)), 1)
                    End If

                    RaiseEvent Recalculated()
                End If
            End If

            Recalculate = True
        Catch
            Recalculate = False
        End Try
    End Function

    ''' <summary>
    ''' The rule is built fresh with only its type and geometry set. Checking adds it and unchecking
    ''' deletes the matching rule. The other five type handlers follow the same pattern.
    ''' </summary>
    Private Sub chkFilterBondwire_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterBondwire.CheckedChanged
        Dim RuleToAdd As New cwUDTDEF.clsRule

        If AllowRecalc Then
            RuleToAdd.RuleType = enmRuleType.BondwireFilter
            RuleToAdd.RuleGeometry = ComponentType.PadEntity
            If chkFilterBondwire.Checked = True Then
                Call objRules.AddExistingRule(RuleToAdd)
            Else
                Call objRules.DeleteExistingRule(RuleToAdd)
            End If
        End If

        ' Runs even when AllowRecalc is False, but Recalculate then returns without applying
        ' rules.
        Call Recalculate()
    End Sub

    Private Sub chkFilterConnector_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterConnector.CheckedChanged
        Dim RuleToAdd As New cwUDTDEF.clsRule

        If AllowRecalc Then
            RuleToAdd.RuleType = enmRuleType.ConnectorFilter
            RuleToAdd.RuleGeometry = ComponentType.PadEntity
            If chkFilterConnector.Checked = True Then
                Call objRules.AddExistingRule(RuleToAdd)
            Else
                Call objRules.DeleteExistingRule(RuleToAdd)
            End If
        End If

        Call Recalculate()
    End Sub

    ''' <summary>
    ''' Same add-or-delete pattern as the bondwire handler, keyed on PinFilter.
    ''' </summary>
    Private Sub chkFilterPin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterPin.CheckedChanged
        Dim RuleToAdd As New cwUDTDEF.clsRule

        If AllowRecalc Then
            RuleToAdd.RuleType = enmRuleType.PinFilter
            RuleToAdd.RuleGeometry = ComponentType.PadEntity
            If chkFilterPin.Checked = True Then
                Call objRules.AddExistingRule(RuleToAdd)
            Else
                Call objRules.DeleteExistingRule(RuleToAdd)
            End If
        End If

        Call Recalculate()
    End Sub

    Private Sub chkFilterTestpoint_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterTestpoint.CheckedChanged
        Dim RuleToAdd As New cwUDTDEF.clsRule

        If AllowRecalc Then
            RuleToAdd.RuleType = enmRuleType.TestpointFilter
            RuleToAdd.RuleGeometry = ComponentType.PadEntity
            If chkFilterTestpoint.Checked = True Then
                Call objRules.AddExistingRule(RuleToAdd)
            Else
                Call objRules.DeleteExistingRule(RuleToAdd)
            End If
        End If

        Call Recalculate()
    End Sub

    ''' <summary>
    ''' Same add-or-delete pattern, keyed on ViaFilter.
    ''' </summary>
    Private Sub chkFilterVia_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterVia.CheckedChanged
        Dim RuleToAdd As New cwUDTDEF.clsRule

        If AllowRecalc Then
            RuleToAdd.RuleType = enmRuleType.ViaFilter
            RuleToAdd.RuleGeometry = ComponentType.PadEntity
            If chkFilterVia.Checked = True Then
                Call objRules.AddExistingRule(RuleToAdd)
            Else
                Call objRules.DeleteExistingRule(RuleToAdd)
            End If
        End If

        Call Recalculate()
    End Sub

    ''' <summary>
    ''' Same add-or-delete pattern, keyed on UnspecifiedFilter.
    ''' </summary>
    Private Sub chkFilterUnspecified_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterUnspecified.CheckedChanged
        Dim RuleToAdd As New cwUDTDEF.clsRule

        If AllowRecalc Then
            RuleToAdd.RuleType = enmRuleType.UnspecifiedFilter
            RuleToAdd.RuleGeometry = ComponentType.PadEntity
            If chkFilterUnspecified.Checked = True Then
                Call objRules.AddExistingRule(RuleToAdd)
            Else
                Call objRules.DeleteExistingRule(RuleToAdd)
            End If
        End If

        Call Recalculate()
    End Sub

    ''' <summary>
    ''' Runs on both selection changes and item checks. Each time, it rebuilds the whole layer list
    ''' of one NetArgument rule from the current check states rather than adding or removing a
    ''' single layer.
    ''' </summary>
    Private Sub CheckedListLayers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListLayers.SelectedIndexChanged, CheckedListLayers.ItemCheck
        Dim RuleToAdd As New cwUDTDEF.clsRule
        Dim NewRuleArgument As String = ""
        Dim RuleNumber As Integer

        If AllowRecalc Then
            RuleToAdd.RuleGeometry = ComponentType.PadEntity
            RuleToAdd.RuleType = enmRuleType.NetArgument

            For Row As Integer = 0 To CheckedListLayers.Items.Count - 1
                ' A check made by keyboard, or on the selected item, changes no selection: ItemCheck
                ' then comes before the check changes, so that item counts as it will be.
                Dim State As CheckState = CheckedListLayers.GetItemCheckState(Row)
                If TypeOf e Is ItemCheckEventArgs AndAlso CType(e, ItemCheckEventArgs).Index = Row Then State = CType(e, ItemCheckEventArgs).NewValue
                If State = CheckState.Checked Then
                    ' Each checked layer index is put in front of the string, so the order is
                    ' reversed and ends with a comma. For example, with rows 0 and 1 checked and
                    ' mapped to layers 0 and 2, row 0 gives "0," and row 1 gives "2,0,". With no
                    ' rows checked, the argument is an empty string.
                    NewRuleArgument = AddedLayers(Row).ToString & "," & NewRuleArgument
                End If
            Next

            RuleToAdd.RuleArgument = NewRuleArgument

            ' When AddExistingRule returns False, the rule's number is found with GetRuleNo and
            ' its argument is overwritten in place instead of adding another entry.
            If objRules.AddExistingRule(RuleToAdd) = False Then
                Call objRules.GetRuleNo(RuleToAdd, RuleNumber)
                objRules.Rules(RuleNumber).RuleArgument = NewRuleArgument
            End If

            ' Called only inside the AllowRecalc check, so layer changes made while loading never
            ' trigger a recalculation.
            Call Recalculate()
        End If
    End Sub
End Class
