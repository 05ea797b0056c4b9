Imports PadType = cwUDTDEF.clsPad.enmPadType

Public Class PadFilterTests
    <Fact>
    Public Sub FiltersPinPadsAndALayerAndUntickingRestoresAll()
        Dim ECAD As clsUDTDEF = NewBoard(), Rules As New clsRules, Message As String = ""
        ' Pins sit on layers 0 and 2, the via on 0 and the testpoint on 2, four pads in all.
        For Each Pad As clsPad In {New clsPad(0, PadType.Pin), New clsPad(2, PadType.Pin), New clsPad(0, PadType.Via), New clsPad(2, PadType.Testpoint)}
            ECAD.Boards(0).Pads.Add(Pad)
        Next
        Dim Filter = Show(New cwFilterCtl.ctlPadFilter)
        AddHandler Filter.SendMessage, Sub(Text, Kind) Message = Text
        Assert.True(Filter.LoadData(ECAD, Rules))
        Assert.Equal("Pin Pads", Find(Of CheckBox)(Filter, "chkFilterPin").Text)

        Find(Of CheckBox)(Filter, "chkFilterPin").Checked = True
        ' Both pins fail, so 2 of the 4 pads pass.
        Assert.Equal("Only 2 of 4 pad entities pass the relevant criteria.", Message)
        Dim Layers = Find(Of CheckedListBox)(Filter, "CheckedListLayers")
        ' TickLayer changes the selection after the check, as a mouse click does. The layer tick
        ' fails one more pad, giving 1 of 4.
        TickLayer(Layers, 1, True)
        Assert.Equal("Only 1 of 4 pad entities pass the relevant criteria.", Message)
        Dim Reloaded = Show(New cwFilterCtl.ctlPadFilter)
        Assert.True(Reloaded.LoadData(ECAD, Rules))
        ' The pin tick is read back from Rules by a new control.
        Assert.True(Find(Of CheckBox)(Reloaded, "chkFilterPin").Checked)
        Find(Of CheckBox)(Filter, "chkFilterPin").Checked = False
        TickLayer(Layers, 1, False)
        ' Clearing the pin tick and the layer tick restores all four pads.
        Assert.Equal("All 4 pad entities pass the relevant criteria.", Message)
        ' A keyboard tick on the selected layer changes no selection.
        Layers.SetItemChecked(1, True)
        ' Index 1 is still selected from TickLayer, so only the check change is seen. The layer
        ' alone fails two of the four pads.
        Assert.Equal("Only 2 of 4 pad entities pass the relevant criteria.", Message)
    End Sub

    <Theory>
    <InlineData(clsRule.enmRuleType.BondwireFilter, PadType.Bondwire)>
    <InlineData(clsRule.enmRuleType.ConnectorFilter, PadType.Connector)>
    <InlineData(clsRule.enmRuleType.PinFilter, PadType.Pin)>
    <InlineData(clsRule.enmRuleType.TestpointFilter, PadType.Testpoint)>
    <InlineData(clsRule.enmRuleType.ViaFilter, PadType.Via)>
    <InlineData(clsRule.enmRuleType.UnspecifiedFilter, PadType.Unspecified)>
    Public Sub EachTypeRuleFiltersOnlyItsPads(ByVal Kind As clsRule.enmRuleType, ByVal Filtered As PadType)
        Dim ECAD As clsUDTDEF = NewBoard(), Rules As New clsRules
        ' One pad of each enum value, all on layer 0. The single-element expected array shows that
        ' each type rule fails exactly one pad, the one paired with it in InlineData.
        For Each Type As PadType In [Enum].GetValues(GetType(PadType))
            ECAD.Boards(0).Pads.Add(New clsPad(0, Type))
        Next
        Rules.AddExistingRule(New clsRule With {.RuleType = Kind, .RuleGeometry = clsBaseComponent.ComponentType.PadEntity})
        ECAD.Boards(0).ApplyPadRules(Rules)
        Assert.Equal({Filtered}, ECAD.Boards(0).Pads.Where(Function(P) Not P.Passed).Select(Function(P) P.PadType).ToArray())
    End Sub
End Class
