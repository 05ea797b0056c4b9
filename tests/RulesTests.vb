Imports cwOPTDEF
Imports cwLanguage

Public Class RulesTests
    ''' <summary>
    ''' Name rules share ComponentList geometry and carry the pattern as their argument.
    ''' </summary>
    Private Shared Function NameRule(ByVal Kind As clsRule.enmRuleType, ByVal Pattern As String) As clsRule
        Return New clsRule With {.RuleType = Kind, .RuleGeometry = clsBaseComponent.ComponentType.ComponentList, .RuleArgument = Pattern}
    End Function

    <Fact>
    Public Sub MatchingRulesAreRefusedAndTheGivenInstanceIsStored()
        Dim Rules As New clsRules, Index As Integer
        Dim Size As New clsRule With {.RuleType = clsRule.enmRuleType.ViaGreater, .RuleGeometry = clsBaseComponent.ComponentType.Via, .RuleArgument = "0.5"}
        ' The stored rule is the given instance, not a copy, as Assert.Same checks.
        Assert.True(Rules.AddExistingRule(Size))
        Assert.Same(Size, Rules.Rules(0))
        Dim OtherSize As New clsRule With {.RuleType = clsRule.enmRuleType.ViaGreater, .RuleGeometry = clsBaseComponent.ComponentType.Via, .RuleArgument = "0.9"}
        ' Same type and geometry with a different size is refused, so a size rule's argument does
        ' not take part in matching.
        Assert.False(Rules.AddExistingRule(OtherSize))
        ' Changing only the geometry makes the rule distinct. GetRuleNo finds no match and the add
        ' succeeds.
        OtherSize.RuleGeometry = clsBaseComponent.ComponentType.cwVia
        Assert.False(Rules.GetRuleNo(OtherSize, Index))
        Assert.True(Rules.AddExistingRule(OtherSize))

        Assert.True(Rules.AddExistingRule(NameRule(clsRule.enmRuleType.IncludeNamed, "R*")))
        Assert.True(Rules.AddExistingRule(NameRule(clsRule.enmRuleType.IncludeNamed, "C*")))
        ' For name rules the pattern does count, since "R*" and "C*" are both accepted. "c*" is
        ' refused as a match for "C*", so pattern matching ignores case.
        Assert.False(Rules.AddExistingRule(NameRule(clsRule.enmRuleType.IncludeNamed, "c*")))
        ' A new instance with equal fields is found. The list is Size, OtherSize, R*, C*, so the
        ' zero-based index is 3.
        Assert.True(Rules.GetRuleNo(NameRule(clsRule.enmRuleType.IncludeNamed, "C*"), Index))
        Assert.Equal(3, Index)
    End Sub

    <Fact>
    Public Sub DeletingTakesAOneBasedNumberOrAMatchingRule()
        Dim Rules As New clsRules
        Dim First = NameRule(clsRule.enmRuleType.ExcludeNamed, "R*"), Second = NameRule(clsRule.enmRuleType.ExcludeType, "CAP")
        Dim Third As New clsRule With {.RuleType = clsRule.enmRuleType.PinFilter, .RuleGeometry = clsBaseComponent.ComponentType.PadEntity}
        Rules.AddExistingRule(First) : Rules.AddExistingRule(Second) : Rules.AddExistingRule(Third)
        ' DeleteRule takes a one-based number: 1 removes First and Second moves to index 0.
        Rules.DeleteRule(1)
        Assert.Same(Second, Rules.Rules(0))
        ' DeleteExistingRule removes Third through an equal new instance. The "RES" rule matches
        ' nothing, since Second holds "CAP", so one rule remains.
        Rules.DeleteExistingRule(New clsRule With {.RuleType = clsRule.enmRuleType.PinFilter, .RuleGeometry = clsBaseComponent.ComponentType.PadEntity})
        Rules.DeleteExistingRule(NameRule(clsRule.enmRuleType.ExcludeType, "RES"))
        Assert.Equal(1, Rules.nRules)
    End Sub

    <Fact>
    Public Sub EnableAdvancedComponentRulesSwitchesOnlyIncludeAndExcludeRules()
        Dim Rules As New clsRules
        Rules.AddExistingRule(NameRule(clsRule.enmRuleType.IncludeProps, "*"))
        Rules.AddExistingRule(NameRule(clsRule.enmRuleType.TopSideOnly, ""))
        ' Turning advanced rules off disables the IncludeProps rule but leaves TopSideOnly
        ' enabled. Turning them on enables IncludeProps again.
        Rules.EnableAdvancedComponentRules(False)
        Assert.False(Rules.Rules(0).Enabled)
        Assert.True(Rules.Rules(1).Enabled)
        Rules.EnableAdvancedComponentRules(True)
        Assert.True(Rules.Rules(0).Enabled)
    End Sub

    <Fact>
    Public Sub LangStrPutsTheArgumentsInTheirPlaces()
        ' The arguments land out of order: the second ("2") fills the first place, the first ("5")
        ' the second and 3 the third.
        Assert.Equal("Only 2 of 5 traces pass the relevant criteria (3 filtered out).", clsLanguage.langStr(327, "5", "2", 3))
        Assert.Equal("Filter pin holes", clsLanguage.LangStr(758))
    End Sub

    <Fact>
    Public Sub SavedOptionsAreReadBack()
        ' Saved is the shared options instance. Load builds a separate set from what Save wrote.
        Dim Saved As clsOptionSet = clsOptions.Instance
        Saved.DisplayUnits = clsOptions.enmDisplayUnits.iMil
        Saved.ShortAppName = "Saved name"
        Saved.Save()
        Dim Read As clsOptionSet = clsOptionSet.Load()
        Assert.Equal(clsOptions.enmDisplayUnits.iMil, Read.DisplayUnits)
        Assert.Equal("Saved name", Read.ShortAppName)
        ' Writing back millimetres and the name stops later runs from reading this test's values.
        Saved.DisplayUnits = clsOptions.enmDisplayUnits.iMM
        Saved.ShortAppName = "cwFilterCtl"
        Saved.Save()
    End Sub
End Class
