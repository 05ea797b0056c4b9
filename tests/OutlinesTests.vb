Imports Kind = cwUDTDEF.clsBaseComponent.ComponentType

''' <summary>
''' Ticking a route keep-out box fails both RouteKeepOut areas and leaves the other two passing.
''' Ticking cutouts fails only the second extrusion. Each tick raises Recalculated once. A second
''' control loaded with the same Rules shows the cutouts tick, so the tick is kept in Rules.
''' </summary>
Public Class OutlinesTests
    <Fact>
    Public Sub CountsAreasAndFiltersAKindOrTheCutouts()
        Dim ECAD As clsUDTDEF = NewBoard(), Rules As New clsRules, Recalculated As Integer
        Dim Board = ECAD.Boards(0)
        ' Two RouteKeepOut areas, one CompKeepIn and one Group, so the route keep-out label counts
        ' 2 and the placement group label counts 1, the Group area. No via keep-out area is added,
        ' and that box is expected to be disabled.
        For Each AreaKind As Kind In {Kind.RouteKeepOut, Kind.RouteKeepOut, Kind.CompKeepIn, Kind.Group}
            Board.Areas.Add(New clsArea(AreaKind))
        Next
        Board.Shape.Extrusions.Add(New clsExtrusion)
        Board.Shape.Extrusions.Add(New clsExtrusion)
        Dim Filter = Show(New cwFilterCtl.ctlOutlines)
        ' The handler is attached before LoadData. The count of 2 after the two ticks shows that
        ' loading itself raised no Recalculated.
        AddHandler Filter.Recalculated, Sub() Recalculated += 1
        Assert.True(Filter.LoadData(ECAD, Rules))
        Dim RouteKeepOuts = Find(Of CheckBox)(Filter, "chkRouteKeepouts")
        Assert.Equal("Routing Keep-Out Areas (2)", RouteKeepOuts.Text)
        Assert.Equal("Placement Group Areas (1)", Find(Of CheckBox)(Filter, "chkPlacementGroup").Text)
        Assert.False(Find(Of CheckBox)(Filter, "chkViaKeepouts").Enabled)
        Dim Cutouts = Find(Of CheckBox)(Filter, "chkCutouts")
        Assert.True(Cutouts.Enabled)

        RouteKeepOuts.Checked = True
        ' Areas 0 and 1 are the RouteKeepOut pair, so only they fail. CompKeepIn and Group still
        ' pass.
        Assert.Equal({False, False, True, True}, Board.Areas.Select(Function(A) A.Passed).ToArray())
        Cutouts.Checked = True
        ' Only the first extrusion keeps passing after the cutouts tick.
        Assert.Equal({True, False}, Board.Shape.Extrusions.Select(Function(E) E.Passed).ToArray())
        Assert.Equal(2, Recalculated)
        ' A fresh control reads its ticks back from the shared Rules, not from the first control.
        Dim Reloaded = Show(New cwFilterCtl.ctlOutlines)
        Assert.True(Reloaded.LoadData(ECAD, Rules))
        Assert.True(Find(Of CheckBox)(Reloaded, "chkCutouts").Checked)

        RouteKeepOuts.Checked = False
        Cutouts.Checked = False
        ' Unticking both boxes restores every area and the second extrusion.
        Assert.True(Board.Areas.All(Function(A) A.Passed) And Board.Shape.Extrusions(1).Passed)
    End Sub

    <Fact>
    Public Sub TheSoldermaskBoxHasItsOwnPlaceAndFollowsItsRule()
        Dim ECAD As clsUDTDEF = NewBoard(), Rules As New clsRules
        Dim Filter = Show(New cwFilterCtl.ctlOutlines)
        Assert.True(Filter.LoadData(ECAD, Rules))
        Dim Soldermask = Find(Of CheckBox)(Filter, "chkSoldermaskKeepout")
        ' No other control in the same parent may overlap the soldermask box's bounds.
        Assert.DoesNotContain(Soldermask.Parent.Controls.Cast(Of Control), Function(C) C IsNot Soldermask AndAlso C.Bounds.IntersectsWith(Soldermask.Bounds))

        Soldermask.Checked = True
        ' The tick stores a rule whose geometry is SoldermaskKeepOut as the first rule of the
        ' empty set.
        Assert.Equal(Kind.SoldermaskKeepOut, Rules.Rules(0).RuleGeometry)
        ' Reloading the same control instance with an empty rule set must clear the tick, so
        ' LoadData resets boxes from the rules it is given.
        Assert.True(Filter.LoadData(ECAD, New clsRules))
        Assert.False(Soldermask.Checked)
    End Sub
End Class
