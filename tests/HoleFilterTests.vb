Imports cwOPTDEF
Imports Assoc = cwUDTDEF.clsBaseComponent.enmAssociation
Imports HoleType = cwUDTDEF.clsHole.enmHoleType

''' <summary>
''' Tests clsHoleFilter in its plated view (LoadData with True) and its coupon view (False). The
''' coupons are the non-plated holes.
''' </summary>
Public Class HoleFilterTests
    ''' <summary>
    ''' Three plated holes (0.3 mm via, 1.0 mm pin, 3.2 mm mounting and not circular) and two
    ''' coupons.
    ''' </summary>
    Private Shared Function HoleBoard() As clsUDTDEF
        Dim ECAD As clsUDTDEF = NewBoard()
        With ECAD.Boards(0).Holes
            .Add(New clsHole(0.3, True, HoleType.Via, Assoc.ECAD, True))
            .Add(New clsHole(1.0, True, HoleType.Pin, Assoc.MCAD, True))
            .Add(New clsHole(3.2, True, HoleType.Mounting, Assoc.NoAssociation, False))
            .Add(New clsHole(2.0, False, HoleType.NoType, Assoc.NoAssociation, True))
            .Add(New clsHole(1.5, False, HoleType.Tool, Assoc.MCAD, True))
        End With
        Return ECAD
    End Function

    <Fact>
    Public Sub PlatedViewFiltersByTypeAndSize()
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMM
        Dim ECAD = HoleBoard(), Rules As New clsRules, Message As String = ""
        Dim Filter = Show(New cwFilterCtl.clsHoleFilter)
        AddHandler Filter.SendMessage, Sub(Text, Kind) Message = Text
        Assert.True(Filter.LoadData(ECAD, Rules, True))
        ' The size boxes start at the smallest and largest plated diameters, 0.3 and 3.2. The
        ' non-plated 2.0 and 1.5 are left out.
        Assert.Equal("0.3", Find(Of TextBox)(Filter, "txtMinHoleSize").Text)
        Assert.Equal("3.2", Find(Of TextBox)(Filter, "txtMaxHoleSize").Text)

        ' This filters the 3.2 mm mounting hole, leaving 2 of 3.
        Find(Of CheckBox)(Filter, "chkFilterMtg").Checked = True
        Assert.Equal("Only 2 of 3 detected holes pass the relevant criteria.", Message)
        Find(Of CheckBox)(Filter, "chkIncludeLarge").Checked = True
        ' A maximum of 0.5 also filters the 1.0 mm pin, leaving only the 0.3 mm via.
        Find(Of TextBox)(Filter, "txtMaxHoleSize").Text = "0.5"
        Assert.Equal("Only 1 of 3 detected holes pass the relevant criteria.", Message)
        Assert.True(ECAD.Boards(0).Holes(0).Passed)
        ' Unticking both boxes removes both rules, so all three holes pass again.
        Find(Of CheckBox)(Filter, "chkFilterMtg").Checked = False
        Find(Of CheckBox)(Filter, "chkIncludeLarge").Checked = False
        Assert.Equal("All 3 detected holes pass the relevant criteria.", Message)
    End Sub

    <Fact>
    Public Sub AnEmptiedBoxIsRefilledInTheDisplayUnits()
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMil
        Dim ECAD = HoleBoard(), Rules As New clsRules
        Dim Filter = Show(New cwFilterCtl.clsHoleFilter)
        Filter.LoadData(ECAD, Rules, True)
        Dim Larger = Find(Of CheckBox)(Filter, "chkIncludeLarge"), Box = Find(Of TextBox)(Filter, "txtMaxHoleSize")
        Larger.Checked = True
        ' The box is emptied while its rule is active. Unticking refills it with the largest
        ' diameter in mil: 3.2 / 0.0254 ≈ 125.98.
        Box.Text = ""
        Larger.Checked = False
        Assert.Equal(3.2 / 0.0254, CDbl(Box.Text), 6)
        ' Rules keep millimetres whatever the display units are, so ticking the box again stores
        ' 3.2 rather than the mil figure.
        Larger.Checked = True
        Assert.Equal(3.2, CDbl(Rules.Rules(0).RuleArgument), 6)
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMM
    End Sub

    <Fact>
    Public Sub AStoredSizeBeyondTheSliderLoadsAndALoneDecimalMarkCountsAsZero()
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMM
        Dim ECAD = HoleBoard(), Rules As New clsRules
        ' 5 mm is above the largest plated hole (3.2), yet the rule loads and the box shows 5.
        Rules.AddExistingRule(New clsRule With {.RuleType = clsRule.enmRuleType.cwIncludeIfLargerThan, .RuleGeometry = clsBaseComponent.ComponentType.cwVia, .RuleArgument = "5"})
        Dim Filter = Show(New cwFilterCtl.clsHoleFilter)
        Assert.True(Filter.LoadData(ECAD, Rules, True))
        Assert.Equal("5", Find(Of TextBox)(Filter, "txtMaxHoleSize").Text)

        Dim Smaller = Find(Of CheckBox)(Filter, "chkIncludeSmall")
        Smaller.Checked = True
        ' A lone "." counts as zero. Unticking then removes the rule it created, leaving only the
        ' stored one.
        Find(Of TextBox)(Filter, "txtMinHoleSize").Text = "."
        Smaller.Checked = False
        Assert.Equal(1, Rules.nRules)
    End Sub

    <Fact>
    Public Sub CouponViewCountsOnlyCouponsAndIgnoresPlatedRules()
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMM
        Dim ECAD = HoleBoard(), Rules As New clsRules, Message As String = ""
        ' This rule has plated (cwVia) geometry, so the coupon view leaves chkFilterTool unticked.
        ' Its minimum box starts at 1.5, the smallest coupon.
        Rules.AddExistingRule(New clsRule With {.RuleType = clsRule.enmRuleType.cwIncludeToolHoles, .RuleGeometry = clsBaseComponent.ComponentType.cwVia})
        Dim Coupons = Show(New cwFilterCtl.clsHoleFilter)
        AddHandler Coupons.SendMessage, Sub(Text, Kind) Message = Text
        Assert.True(Coupons.LoadData(ECAD, Rules, False))
        Assert.False(Find(Of CheckBox)(Coupons, "chkFilterTool").Checked)
        Assert.Equal("1.5", Find(Of TextBox)(Coupons, "txtMinHoleSize").Text)

        ' This filters the coupon with no association (2.0 mm), leaving 1 of 2. The plated count
        ' of 3 is unchanged.
        Find(Of CheckBox)(Coupons, "chkFilterUnowned").Checked = True
        Assert.Equal("Only 1 of 2 detected coupons pass the relevant criteria.", Message)
        Assert.Equal(3, ECAD.Boards(0).nFilteredPlatedHoles)
        Assert.True(Show(New cwFilterCtl.clsHoleFilter).LoadData(ECAD, Rules, False))
        Assert.True(Find(Of CheckBox)(Coupons, "chkFilterUnowned").Checked)
    End Sub
End Class

''' <summary>
''' Each rule type is added twice: with cwVia geometry and the case's argument, and with cwHole
''' geometry and "9". The second rule leaves the plated results alone.
''' </summary>
Public Class HoleRuleTests
    <Theory>
    <InlineData(clsRule.enmRuleType.cwIncludeIfLargerThan, "0.8", "0.3,0.5,0.8")>
    <InlineData(clsRule.enmRuleType.cwIncludeIfSmallerThan, "0.8", "0.8,1,3.2")>
    <InlineData(clsRule.enmRuleType.cwIncludeMountingHoles, "", "0.3,0.5,0.8,1")>
    <InlineData(clsRule.enmRuleType.cwIncludePinHoles, "", "0.3,0.5,0.8,3.2")>
    <InlineData(clsRule.enmRuleType.cwReturnOnlyVias, "", "0.5,0.8,1,3.2")>
    <InlineData(clsRule.enmRuleType.cwIncludeToolHoles, "", "0.3,0.5,1,3.2")>
    <InlineData(clsRule.enmRuleType.cwIncludeHolesNoSpecifiType, "", "0.3,0.8,1,3.2")>
    <InlineData(clsRule.enmRuleType.cwIncludeHolesAssociatedWithECAD, "", "0.5,1,3.2")>
    <InlineData(clsRule.enmRuleType.cwIncludeHolesAssociatedWithMCAD, "", "0.3,0.8,3.2")>
    <InlineData(clsRule.enmRuleType.cwIncludeHolesNoAssociation, "", "0.3,0.5,0.8,1")>
    <InlineData(clsRule.enmRuleType.cwIncludeNonCircular, "", "0.3,0.5,0.8,1")>
    Public Sub EachRuleFiltersItsPlatedHolesAndLeavesCoupons(ByVal Kind As clsRule.enmRuleType, ByVal Argument As String, ByVal Expected As String)
        ' Five plated holes and one non-plated hole. Expected lists follow this order, and a
        ' diameter of 1.0 prints as "1" when joined.
        Dim ECAD As clsUDTDEF = NewBoard(), Rules As New clsRules
        With ECAD.Boards(0).Holes
            .Add(New clsHole(0.3, True, HoleType.Via, Assoc.ECAD, True))
            .Add(New clsHole(0.5, True, HoleType.NoType, Assoc.MCAD, True))
            .Add(New clsHole(0.8, True, HoleType.Tool, Assoc.ECAD, True))
            .Add(New clsHole(1.0, True, HoleType.Pin, Assoc.MCAD, True))
            .Add(New clsHole(3.2, True, HoleType.Mounting, Assoc.NoAssociation, False))
            .Add(New clsHole(0.3, False, HoleType.Via, Assoc.ECAD, False))
        End With
        Rules.AddExistingRule(New clsRule With {.RuleType = Kind, .RuleGeometry = clsBaseComponent.ComponentType.cwVia, .RuleArgument = Argument})
        ' Size cases keep the boundary hole. cwIncludeIfLargerThan "0.8" still keeps 0.8 and
        ' removes 1 and 3.2, and cwIncludeIfSmallerThan "0.8" does the same for the smaller holes.
        Rules.AddExistingRule(New clsRule With {.RuleType = Kind, .RuleGeometry = clsBaseComponent.ComponentType.cwHole, .RuleArgument = "9"})
        ECAD.Boards(0).ApplyHoleRules(Rules, True)
        ' Only plated holes are compared, so the non-plated hole does not affect the expected
        ' list. It is checked on its own on the next line.
        Assert.Equal(Expected, String.Join(",", ECAD.Boards(0).Holes.Where(Function(H) H.Plated And H.Passed).Select(Function(H) H.Diameter)))
        Assert.Equal(1, ECAD.Boards(0).nFilteredNonPlatedHoles)
    End Sub
End Class
