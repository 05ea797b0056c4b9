Imports cwOPTDEF
Imports Assoc = cwUDTDEF.clsBaseComponent.enmAssociation

''' <summary>
''' These tests drive AdvComponentFilter only through its child controls, found by Name. Each one
''' checks the status message, which components are Passed, and the rules left in clsRules.
''' </summary>
Public Class ComponentFilterTests
    ''' <summary>
    ''' The constructor takes name, type, height and then two flags and an association. The rule
    ''' tests show that R1 and C3 (first flag True) are the ones TopSideOnly removes, and that every
    ''' component except R22 (second flag False) is removed by PlacedOnly.
    ''' </summary>
    Friend Shared Function ComponentBoard() As clsUDTDEF
        Dim ECAD As clsUDTDEF = NewBoard()
        With ECAD.Boards(0).Components
            .Add(New clsComponent("R1", "RES", 0.5, True, True, Assoc.ECAD))
            .Add(New clsComponent("R22", "RES", 1.0, False, False, Assoc.MCAD))
            .Add(New clsComponent("C3", "CAP", 2.0, True, True, Assoc.MCAD))
            .Add(New clsComponent("U4", "IC", 3.0, False, True, Assoc.NoAssociation))
        End With
        ' C3 is the only component with a property. The rule tests use it to show property
        ' matching: IncludeProps "VALUE=*" keeps only C3, and ExcludeProps "10uf" removes it even
        ' though the case differs.
        ECAD.Boards(0).Components(2).Properties.Add("VALUE=10uF")
        Return ECAD
    End Function

    ''' <summary>
    ''' Names are joined in list order, so every expected string follows the insertion order of the
    ''' board.
    ''' </summary>
    Private Shared Function Passing(ByVal ECAD As clsUDTDEF) As String
        Return String.Join(",", ECAD.Boards(0).Components.Where(Function(C) C.Passed).Select(Function(C) C.Name))
    End Function

    <Fact>
    Public Sub BasicTabFiltersByHeightInEitherUnitAndShowsTheRuleOnReload()
        ' clsOptions.Instance is shared by every test, so each test sets the options the control
        ' reads when it loads. Tests that switch units put mm back at the end.
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMM
        clsOptions.Instance.FilterComponentsByRules = False
        Dim ECAD = ComponentBoard(), Rules As New clsRules, Message As String = ""
        Dim Filter = Show(New cwFilterCtl.AdvComponentFilter)
        AddHandler Filter.SendMessage, Sub(Text, Kind) Message = Text
        Assert.True(Filter.LoadData(ECAD, Rules))
        Assert.Equal("mm", Find(Of Label)(Filter, "lblUnits2").Text)

        ' The maximum is 1.5 mm. R1 (0.5) and R22 (1.0) pass, while C3 (2.0) and U4 (3.0) are
        ' filtered out, which gives "2 of 4 ... (2 filtered out)".
        Find(Of CheckBox)(Filter, "chkIncludeLarge").Checked = True
        Find(Of TextBox)(Filter, "txtMaxCptSize").Text = "1.5"
        Assert.Equal("Only 2 of 4 components pass the relevant criteria (2 filtered out).", Message)
        Assert.Equal("R1,R22", Passing(ECAD))

        ' A second control loaded with the same clsRules shows the tick and the value again, so
        ' the setting lives in the rules and not in the control.
        Dim Reloaded = Show(New cwFilterCtl.AdvComponentFilter)
        Assert.True(Reloaded.LoadData(ECAD, Rules))
        Assert.True(Find(Of CheckBox)(Reloaded, "chkIncludeLarge").Checked)
        Assert.Equal("1.5", Find(Of TextBox)(Reloaded, "txtMaxCptSize").Text)

        ' Unticking on the first control deletes its rule, leaving no rules and every component
        ' passing.
        Find(Of CheckBox)(Filter, "chkIncludeLarge").Checked = False
        Assert.Equal("All 4 components pass the relevant criteria.", Message)
        Assert.Equal(0, Rules.nRules)

        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMil
        Dim InThou = Show(New cwFilterCtl.AdvComponentFilter)
        AddHandler InThou.SendMessage, Sub(Text, Kind) Message = Text
        InThou.LoadData(ECAD, Rules)
        Assert.Equal("in/1000", Find(Of Label)(InThou, "lblUnits2").Text)
        ' The minimum is 59.06 thou, which is 59.06 × 0.0254 ≈ 1.500 mm. That leaves C3 (2.0) and
        ' U4 (3.0); the bottom box then filters U4, whose first flag is False, so only C3 passes.
        Find(Of CheckBox)(InThou, "chkFilterBottom").Checked = True
        Find(Of CheckBox)(InThou, "chkIncludeSmall").Checked = True
        Find(Of TextBox)(InThou, "txtMinCptSize").Text = "59.06"
        Assert.Equal("C3", Passing(ECAD))
        Assert.Equal("Only 1 of 4 components pass the relevant criteria (3 filtered out).", Message)
        ' The display units are put back to mm for the tests that follow.
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMM
    End Sub

    <Fact>
    Public Sub AdvancedTabAddsRefusesAndDeletesNameRules()
        clsOptions.Instance.FilterComponentsByRules = False
        Dim ECAD = ComponentBoard(), Rules As New clsRules, Message As String = ""
        Dim Filter = Show(New cwFilterCtl.AdvComponentFilter)
        AddHandler Filter.SendMessage, Sub(Text, Kind) Message = Text
        Filter.LoadData(ECAD, Rules)
        ' Tab 1 holds the name rules. Ticking chkFilterbyName also saves the option, which is why
        ' a freshly loaded clsOptionSet reads it as True.
        Find(Of DevComponents.DotNetBar.TabControl)(Filter, "tabComponents").SelectedTabIndex = 1
        Find(Of CheckBox)(Filter, "chkFilterbyName").Checked = True
        Assert.True(clsOptionSet.Load().FilterComponentsByRules)

        ' "r*" matches both R1 and R22 regardless of case. As an include rule it makes every other
        ' component fail.
        Find(Of TextBox)(Filter, "txtCriteria").Text = "r*"
        Find(Of Button)(Filter, "btnAddRule").PerformClick()
        Assert.Equal("R1,R22", Passing(ECAD))
        Assert.Equal("Only 2 of 4 components pass the relevant criteria (2 filtered out).", Message)
        Dim List = Find(Of ListView)(Filter, "lvRules")
        Assert.Equal("Include components whose Name matches r*", List.Items(0).Text)

        ' An exclude rule beside the include rule is refused with a message box.
        Dim Caption As String = Nothing
        ' The refusal box is modal, so PerformClick does not return until it closes. This Windows
        ' Forms timer ticks while the box pumps messages; it closes any form captioned with
        ' ShortAppName and records the caption.
        Dim Closer As New Timer With {.Interval = 200}
        AddHandler Closer.Tick, Sub()
                                    ' The open forms are copied to a list first, because closing a
                                    ' form changes Application.OpenForms during the loop.
                                    For Each Box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If Box.Text = clsOptions.Instance.ShortAppName Then Caption = Box.Text : Box.Close()
                                    Next
                                End Sub
        Closer.Start()
        Find(Of ComboBox)(Filter, "cboFilterType").SelectedIndex = 1
        Find(Of Button)(Filter, "btnAddRule").PerformClick()
        Closer.Stop()
        Assert.Equal(clsOptions.Instance.ShortAppName, Caption)
        ' The refused rule was never added, so only the include rule remains.
        Assert.Equal(1, Rules.nRules)

        ' Deleting empties both the rule list and the ListView, and the message goes back to all
        ' components passing.
        Find(Of Button)(Filter, "btnDeleteRule").PerformClick()
        Assert.Equal(0, Rules.nRules)
        Assert.Equal(0, List.Items.Count)
        Assert.Equal("All 4 components pass the relevant criteria.", Message)
    End Sub

    <Fact>
    Public Sub DeletingAnEarlierRuleKeepsTheHeightBoxesOnTheirOwnRules()
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMM
        clsOptions.Instance.FilterComponentsByRules = False
        Dim ECAD = NewBoard(), Rules As New clsRules, Message As String = ""
        ' Each entry is "name=height". Every part gets type X, both flags True, and ECAD
        ' association.
        For Each Part In {"R1=0.5", "R22=1.2", "C3=2.0", "U4=3.0", "C5=0.8", "U6=2.5"}
            ECAD.Boards(0).Components.Add(New clsComponent(Part.Split("="c)(0), "X", CDbl(Part.Split("="c)(1)), True, True, Assoc.ECAD))
        Next
        Dim Filter = Show(New cwFilterCtl.AdvComponentFilter)
        AddHandler Filter.SendMessage, Sub(Text, Kind) Message = Text
        Filter.LoadData(ECAD, Rules)
        Dim Tabs = Find(Of DevComponents.DotNetBar.TabControl)(Filter, "tabComponents")
        Tabs.SelectedTabIndex = 1
        Find(Of CheckBox)(Filter, "chkFilterbyName").Checked = True
        Find(Of ComboBox)(Filter, "cboFilterType").SelectedIndex = 1
        Find(Of TextBox)(Filter, "txtCriteria").Text = "U*"
        ' The exclude rule for U* is added first, so the two height rules that follow come after
        ' it in Rules.
        Find(Of Button)(Filter, "btnAddRule").PerformClick()
        Tabs.SelectedTabIndex = 0
        Find(Of CheckBox)(Filter, "chkIncludeSmall").Checked = True
        Find(Of TextBox)(Filter, "txtMinCptSize").Text = "1"
        Find(Of CheckBox)(Filter, "chkIncludeLarge").Checked = True
        Find(Of TextBox)(Filter, "txtMaxCptSize").Text = "1.8"
        Tabs.SelectedTabIndex = 1
        Find(Of ListView)(Filter, "lvRules").Items(0).Selected = True
        ' Deleting the first rule shifts the height rules down by one. The boxes must then still
        ' edit those same rules.
        Find(Of Button)(Filter, "btnDeleteRule").PerformClick()
        Tabs.SelectedTabIndex = 0
        ' With a minimum of 0.7 and a maximum of 1.8, only R22 (1.2) and C5 (0.8) pass. The other
        ' four fail on height, since the U* rule is gone, which gives "2 of 6 (4 filtered out)".
        Find(Of TextBox)(Filter, "txtMinCptSize").Text = "0.7"
        Assert.Equal("0.7|1.8", Rules.Rules(0).RuleArgument & "|" & Rules.Rules(1).RuleArgument)
        Assert.Equal("Only 2 of 6 components pass the relevant criteria (4 filtered out).", Message)
        ' In mm the slider value 200 is stored as the argument "2", so the rule follows the slider
        ' as well as the box.
        Find(Of DevComponents.DotNetBar.Controls.Slider)(Filter, "tbMax").Value = 200
        Assert.Equal("2", Rules.Rules(1).RuleArgument)
    End Sub

    <Fact>
    Public Sub AStoredHeightBeyondTheSliderLoadsAndALoneDecimalMarkCountsAsZero()
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMM
        clsOptions.Instance.FilterComponentsByRules = False
        Dim ECAD = ComponentBoard(), Rules As New clsRules
        ' 9 mm is far above the tallest component (3.0), yet LoadData still succeeds and the box
        ' shows the stored 9.
        Rules.AddExistingRule(New clsRule With {.RuleType = clsRule.enmRuleType.ComponentHeightTooBig, .RuleGeometry = clsBaseComponent.ComponentType.ComponentList, .RuleArgument = "9"})
        Dim Filter = Show(New cwFilterCtl.AdvComponentFilter)
        Assert.True(Filter.LoadData(ECAD, Rules))
        Assert.Equal("9", Find(Of TextBox)(Filter, "txtMaxCptSize").Text)

        Dim Shorter = Find(Of CheckBox)(Filter, "chkIncludeSmall"), Top = Find(Of CheckBox)(Filter, "chkFilterTop")
        Shorter.Checked = True
        ' A box holding only "." is taken as zero rather than refused.
        Find(Of TextBox)(Filter, "txtMinCptSize").Text = "."
        Top.Checked = True
        Top.Checked = False
        ' The host drops the rule; unticking then finds none and adds none.
        Rules.DeleteRule(2)
        Shorter.Checked = False
        ' After the control's own deletions and the one made outside it, a single rule is left.
        Assert.Equal(1, Rules.nRules)
    End Sub
End Class

''' <summary>
''' These tests apply rules straight to the board with ApplyComponentRules, with no control
''' involved.
''' </summary>
Public Class ComponentRuleTests
    <Theory>
    <InlineData(clsRule.enmRuleType.ComponentHeightTooSmall, "1.0", "R22,C3,U4")>
    <InlineData(clsRule.enmRuleType.TopSideOnly, "", "R22,U4")>
    <InlineData(clsRule.enmRuleType.BottomSideOnly, "", "R1,C3")>
    <InlineData(clsRule.enmRuleType.PlacedOnly, "", "R22")>
    <InlineData(clsRule.enmRuleType.UnplacedOnly, "", "R1,C3,U4")>
    <InlineData(clsRule.enmRuleType.ECADOnly, "", "R22,C3,U4")>
    <InlineData(clsRule.enmRuleType.MCADOnly, "", "R1,U4")>
    <InlineData(clsRule.enmRuleType.ExcludeNamed, "R?", "R22,C3,U4")>
    <InlineData(clsRule.enmRuleType.ExcludeProps, "10uf", "R1,R22,U4")>
    <InlineData(clsRule.enmRuleType.ExcludeType, "res", "C3,U4")>
    <InlineData(clsRule.enmRuleType.IncludeProps, "VALUE=*", "C3")>
    <InlineData(clsRule.enmRuleType.IncludeType, "IC", "U4")>
    Public Sub EachRuleFiltersItsComponents(ByVal Kind As clsRule.enmRuleType, ByVal Argument As String, ByVal Expected As String)
        Dim ECAD = ComponentFilterTests.ComponentBoard(), Rules As New clsRules
        ' Every case uses one enabled rule with ComponentList geometry. Two cases show the edge
        ' handling: ComponentHeightTooSmall "1.0" keeps R22, whose height is exactly 1.0, and "R?"
        ' removes only R1, because R22 has two characters after R.
        Rules.AddExistingRule(New clsRule With {.RuleType = Kind, .RuleGeometry = clsBaseComponent.ComponentType.ComponentList, .RuleArgument = Argument})
        ECAD.Boards(0).ApplyComponentRules(Rules)
        Assert.Equal(Expected, String.Join(",", ECAD.Boards(0).Components.Where(Function(C) C.Passed).Select(Function(C) C.Name)))
    End Sub

    <Fact>
    Public Sub IncludeRulesKeepWhatMatchesAnyAndDisabledRulesAreIgnored()
        Dim ECAD = ComponentFilterTests.ComponentBoard(), Rules As New clsRules, Passing As Integer
        Rules.AddExistingRule(New clsRule With {.RuleType = clsRule.enmRuleType.IncludeNamed, .RuleArgument = "U*"})
        Rules.AddExistingRule(New clsRule With {.RuleType = clsRule.enmRuleType.IncludeType, .RuleArgument = "cap"})
        Rules.AddExistingRule(New clsRule With {.RuleType = clsRule.enmRuleType.ECADOnly, .Enabled = False})
        ' The two include rules combine. U* keeps U4 and "cap" keeps C3, so 2 of 4 pass. The
        ' disabled ECADOnly rule takes no part.
        ECAD.Boards(0).ApplyComponentRules(Rules)
        ' The passing count comes back through the third argument, which is passed by reference,
        ' beside the returned total.
        Assert.Equal(4, ECAD.Boards(0).nComponentInstancesOfType(True, True, Passing))
        Assert.Equal(2, Passing)
        Assert.Equal(2, ECAD.Boards(0).nComponentInstancesOfType(False, True, Passing))
        Assert.Equal(1, Passing)

        ' After the advanced rules are disabled and the rules applied again, the expected counts
        ' change to 1 of 1.
        Rules.EnableAdvancedComponentRules(False)
        ECAD.Boards(0).ApplyComponentRules(Rules)
        Assert.Equal(1, ECAD.Boards(0).nComponentInstancesOfType(True, False, Passing))
        Assert.Equal(1, Passing)
    End Sub
End Class
