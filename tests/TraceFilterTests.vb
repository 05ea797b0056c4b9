Imports cwOPTDEF

Public Class TraceFilterTests
    <Fact>
    Public Sub FiltersByWidthAndLayerAndShowsTheRulesOnReload()
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMM
        Dim ECAD As clsUDTDEF = NewBoard(), Rules As New clsRules, Message As String = ""
        ' Widths in order: 0.1 on layer 0, 0.2 on layer 2 and 0.5 on layer 2.
        ECAD.Boards(0).Traces.Add(New clsTrace(0, 0.1))
        ECAD.Boards(0).Traces.Add(New clsTrace(2, 0.2))
        ECAD.Boards(0).Traces.Add(New clsTrace(2, 0.5))
        Dim Filter = Show(New cwFilterCtl.ctlTraceFilter)
        AddHandler Filter.SendMessage, Sub(Text, Kind) Message = Text
        Assert.True(Filter.LoadData(ECAD, Rules))

        Find(Of CheckBox)(Filter, "chkIncludeLarge").Checked = True
        Find(Of TextBox)(Filter, "txtMaxTraceSize").Text = "0.3"
        ' A maximum of 0.3 fails only the 0.5 trace.
        Assert.Equal("Only 2 of 3 traces pass the relevant criteria (1 filtered out).", Message)
        TickLayer(Find(Of CheckedListBox)(Filter, "CheckedListLayers"), 0, True)
        ' The layer tick fails one more trace. Step 329 shows it is the 0.1 trace on layer 0.
        Assert.Equal("Only 1 of 3 traces pass the relevant criteria (2 filtered out).", Message)

        Dim Reloaded = Show(New cwFilterCtl.ctlTraceFilter)
        AddHandler Reloaded.SendMessage, Sub(Text, Kind) Message = Text
        Assert.True(Reloaded.LoadData(ECAD, Rules))
        Assert.True(Find(Of CheckBox)(Reloaded, "chkIncludeLarge").Checked)
        Assert.Equal("0.3", Find(Of TextBox)(Reloaded, "txtMaxTraceSize").Text)
        ' The reloaded control restores the tick, the text and layer index 0 from Rules.
        Assert.Equal({0}, Find(Of CheckedListBox)(Reloaded, "CheckedListLayers").CheckedIndices.Cast(Of Integer).ToArray())
        ' The reloaded control edits the stored rule.
        Find(Of TextBox)(Reloaded, "txtMaxTraceSize").Text = "0.15"
        ' At 0.15 the 0.2 and 0.5 traces fail on width, and the layer rule already fails the 0.1
        ' trace, so none pass.
        Assert.Equal("Only 0 of 3 traces pass the relevant criteria (3 filtered out).", Message)
    End Sub

    <Fact>
    Public Sub AStoredWidthBeyondTheSliderLoadsAndBoxesAndKeyboardTicksAreRead()
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMM
        Dim ECAD As clsUDTDEF = NewBoard(), Rules As New clsRules, Message As String = ""
        ECAD.Boards(0).Traces.Add(New clsTrace(0, 0.1))
        ECAD.Boards(0).Traces.Add(New clsTrace(2, 0.5))
        ' A stored minimum of 0 loads as "0" in the minimum box.
        Rules.AddExistingRule(New clsRule With {.RuleType = clsRule.enmRuleType.iMinimum, .RuleGeometry = clsBaseComponent.ComponentType.Traces, .RuleArgument = "0"})
        Dim Filter = Show(New cwFilterCtl.ctlTraceFilter)
        AddHandler Filter.SendMessage, Sub(Text, Kind) Message = Text
        Assert.True(Filter.LoadData(ECAD, Rules))
        Assert.Equal("0", Find(Of TextBox)(Filter, "txtMinTraceSize").Text)

        Dim Wider = Find(Of CheckBox)(Filter, "chkIncludeLarge")
        Wider.Checked = True
        Find(Of TextBox)(Filter, "txtMaxTraceSize").Text = ".."
        Wider.Checked = False
        ' Typing ".." and unticking leaves only the stored minimum rule.
        Assert.Equal(1, Rules.nRules)

        Dim Layers = Find(Of CheckedListBox)(Filter, "CheckedListLayers")
        Layers.SelectedIndex = 0
        Layers.SetItemChecked(0, True)
        ' Index 0 is selected first, so the tick comes without a selection change and still
        ' filters: the layer-0 trace fails, giving 1 of 2.
        Assert.Equal("Only 1 of 2 traces pass the relevant criteria (1 filtered out).", Message)
    End Sub

    <Fact>
    Public Sub NarrowerAndLayerRulesFilterTheirTraces()
        Dim ECAD As clsUDTDEF = NewBoard(), Rules As New clsRules
        Dim Board = ECAD.Boards(0)
        Board.Traces.Add(New clsTrace(0, 0.1))
        Board.Traces.Add(New clsTrace(2, 0.2))
        Board.Traces.Add(New clsTrace(2, 0.5))
        Rules.AddExistingRule(New clsRule With {.RuleType = clsRule.enmRuleType.iMinimum, .RuleGeometry = clsBaseComponent.ComponentType.Traces, .RuleArgument = "0.15"})
        Board.ApplyTraceRules(Rules)
        ' A minimum of 0.15 fails only the 0.1 trace.
        Assert.Equal({False, True, True}, Board.Traces.Select(Function(T) T.Passed).ToArray())
        Rules.Rules(0).RuleType = clsRule.enmRuleType.iExclude
        ' The exclude argument is a comma-ended layer list. "2," fails both traces on layer 2.
        Rules.Rules(0).RuleArgument = "2,"
        Board.ApplyTraceRules(Rules)
        Assert.Equal({True, False, False}, Board.Traces.Select(Function(T) T.Passed).ToArray())
    End Sub
End Class
