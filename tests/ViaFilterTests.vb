Imports cwOPTDEF

Public Class ViaFilterTests
    <Fact>
    Public Sub ListsConductiveLayersAndFiltersByLayerAndSize()
        ' Millimetres are set on the shared options instance before loading.
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMM
        Dim ECAD As clsUDTDEF = NewBoard(), Rules As New clsRules, Message As String = ""
        ECAD.Boards(0).Vias.Add(New clsVia(0, 0.3))
        ECAD.Boards(0).Vias.Add(New clsVia(2, 0.6))
        ECAD.Boards(0).Vias.Add(New clsVia(2, 1.0))
        Dim Filter = Show(New cwFilterCtl.ctlViaFilterCtl)
        AddHandler Filter.SendMessage, Sub(Text, Kind) Message = Text
        Assert.True(Filter.LoadData(ECAD, Rules))
        Dim Layers = Find(Of CheckedListBox)(Filter, "CheckedListLayers")
        ' Only conductive layers are listed and DRILL is skipped, so list index 1 is BOTTOM, board
        ' layer 2.
        Assert.Equal({"TOP", "BOTTOM"}, Layers.Items.Cast(Of String).ToArray())

        TickLayer(Layers, 1, True)
        ' Ticking BOTTOM fails the 0.6 and 1.0 vias on layer 2, leaving 1 of 3.
        Assert.Equal("Only 1 of 3 vias pass the relevant criteria.", Message)
        TickLayer(Layers, 1, False)
        Assert.Equal("All 3 vias pass the relevant criteria.", Message)

        Find(Of CheckBox)(Filter, "chkIncludeLarge").Checked = True
        Find(Of TextBox)(Filter, "txtMaxViaSize").Text = "0.5"
        ' A maximum of 0.5 fails the 0.6 and 1.0 vias, and only the 0.3 via passes.
        Assert.Equal("Only 1 of 3 vias pass the relevant criteria.", Message)
        Assert.True(ECAD.Boards(0).Vias(0).Passed)
    End Sub

    <Fact>
    Public Sub ASavedSizeBeyondTheSliderLoadsAndBoxesAndKeyboardTicksAreRead()
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMM
        Dim ECAD As clsUDTDEF = NewBoard(), Rules As New clsRules, Message As String = ""
        ECAD.Boards(0).Vias.Add(New clsVia(0, 0.3))
        ECAD.Boards(0).Vias.Add(New clsVia(2, 0.6))
        ' The stored ViaLess argument "2" appears as written in the minimum box.
        Rules.AddExistingRule(New clsRule With {.RuleType = clsRule.enmRuleType.ViaLess, .RuleGeometry = clsBaseComponent.ComponentType.Via, .RuleArgument = "2"})
        Dim Filter = Show(New cwFilterCtl.ctlViaFilterCtl)
        AddHandler Filter.SendMessage, Sub(Text, Kind) Message = Text
        Assert.True(Filter.LoadData(ECAD, Rules))
        Assert.Equal("2", Find(Of TextBox)(Filter, "txtMinViaSize").Text)

        Dim Larger = Find(Of CheckBox)(Filter, "chkIncludeLarge")
        Larger.Checked = True
        ' After "." is typed and the box unticked, the stored ViaLess rule is still the only rule,
        ' so DeleteRule(1) removes it.
        Find(Of TextBox)(Filter, "txtMaxViaSize").Text = "."
        Larger.Checked = False
        ' The host drops the rule; unticking then finds none and adds none.
        Rules.DeleteRule(1)
        ' Unticking the small box with its rule already gone must not add one, so the count stays
        ' 0.
        Find(Of CheckBox)(Filter, "chkIncludeSmall").Checked = False
        Assert.Equal(0, Rules.nRules)

        Dim Layers = Find(Of CheckedListBox)(Filter, "CheckedListLayers")
        Layers.SelectedIndex = 1
        Layers.SetItemChecked(1, True)
        ' With BOTTOM selected first, the tick alone fails the 0.6 via on layer 2.
        Assert.Equal("Only 1 of 2 vias pass the relevant criteria.", Message)
    End Sub

    <Fact>
    Public Sub SizeRulesReadCirclesOnlyAndLayerListsTakeSeveralLayers()
        Dim ECAD As clsUDTDEF = NewBoard(), Rules As New clsRules
        Dim Board = ECAD.Boards(0)
        Board.Vias.Add(New clsVia(0, 0.3))
        Board.Vias.Add(New clsVia(2, 0.6))
        Board.Vias.Add(New clsVia(1, 1.0))
        ' Via 0 gets an extra line segment, and via 2's first segment becomes an arc.
        Board.Vias(0).Shape.Extrusions(0).LineSegments.Add(New clsLineSegment(clsLineSegment.enumsegType.Line, 5))
        Board.Vias(2).Shape.Extrusions(0).LineSegments(0).segType = clsLineSegment.enumsegType.Arc
        Dim Size As New clsRule With {.RuleType = clsRule.enmRuleType.ViaGreater, .RuleGeometry = clsBaseComponent.ComponentType.Via, .RuleArgument = "0.5"}
        Rules.AddExistingRule(Size)
        Board.ApplyViaRules(Rules)
        ' Greater than 0.5 fails the 0.6 via. The 1.0 via, whose segment is now an arc, still
        ' passes, so the size rule skips it.
        Assert.Equal({True, False, True}, Board.Vias.Select(Function(V) V.Passed).ToArray())

        Size.RuleType = clsRule.enmRuleType.ViaLess
        Board.ApplyViaRules(Rules)
        ' Less than 0.5 fails the 0.3 via despite its extra line segment, while the arc via again
        ' passes.
        Assert.Equal({False, True, True}, Board.Vias.Select(Function(V) V.Passed).ToArray())

        Size.RuleType = clsRule.enmRuleType.Layers
        ' "2,0," lists two layers. Vias on layers 2 and 0 fail, and the count of 1 is the via on
        ' layer 1.
        Size.RuleArgument = "2,0,"
        Board.ApplyViaRules(Rules)
        Assert.Equal(1, Board.nFilteredVias)
    End Sub
End Class
