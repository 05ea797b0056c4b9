Imports cwOPTDEF

Public Class TextFilterTests
    ''' <summary>
    ''' Three notes in order: "REV A" at height 1.0, "DO NOT POPULATE" at 2.0 and "R12" at 0.8.
    ''' </summary>
    Private Shared Function NoteBoard() As clsUDTDEF
        Dim ECAD As clsUDTDEF = NewBoard()
        ECAD.Boards(0).Notes.Add(New clsNote("REV A", 1.0))
        ECAD.Boards(0).Notes.Add(New clsNote("DO NOT POPULATE", 2.0))
        ECAD.Boards(0).Notes.Add(New clsNote("R12", 0.8))
        Return ECAD
    End Function

    <Fact>
    Public Sub FiltersNotesThatContainATextAndTallNotes()
        ' The display units live on the shared options instance, which other tests change, so each
        ' control test sets them first.
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMM
        Dim ECAD = NoteBoard(), Rules As New clsRules, Message As String = ""
        Dim Filter = Show(New cwFilterCtl.ctlTextFilter)
        AddHandler Filter.SendMessage, Sub(Text, Kind) Message = Text
        Assert.True(Filter.LoadData(ECAD, Rules))

        Find(Of CheckBox)(Filter, "chkIncludeText").Checked = True
        Find(Of TextBox)(Filter, "txtFilterOut").Text = "REV"
        ' Typing "REV" with the text box ticked fails "REV A", so 2 of 3 pass.
        Assert.Equal("Only 2 of 3 notes pass the relevant criteria.", Message)
        Find(Of CheckBox)(Filter, "chkIncludeLarge").Checked = True
        Find(Of TextBox)(Filter, "txtMaxTextSize").Text = "1.5"
        ' A maximum of 1.5 also fails the 2.0 note, so only "R12" passes.
        Assert.Equal("Only 1 of 3 notes pass the relevant criteria.", Message)
        Assert.False(ECAD.Boards(0).Notes(1).Passed)

        Dim Reloaded = Show(New cwFilterCtl.ctlTextFilter)
        AddHandler Reloaded.SendMessage, Sub(Text, Kind) Message = Text
        Assert.True(Reloaded.LoadData(ECAD, Rules))
        ' The reloaded control reads its text and ticks from the shared Rules.
        Assert.Equal("REV", Find(Of TextBox)(Reloaded, "txtFilterOut").Text)
        Find(Of CheckBox)(Reloaded, "chkIncludeLarge").Checked = False
        ' Unticking the large box on the second control edits the same rule, so the 2.0 note
        ' passes again and the count is back to 2.
        Assert.Equal("Only 2 of 3 notes pass the relevant criteria.", Message)
        Assert.True(ECAD.Boards(0).Notes(1).Passed)
    End Sub

    <Fact>
    Public Sub AStoredHeightBeyondTheSliderLoadsAndALoneDecimalMarkCountsAsZero()
        clsOptions.Instance.DisplayUnits = clsOptions.enmDisplayUnits.iMM
        Dim ECAD = NoteBoard(), Rules As New clsRules
        ' A stored maximum of 5 is loaded into the box as written.
        Rules.AddExistingRule(New clsRule With {.RuleType = clsRule.enmRuleType.tGreaterThanRule, .RuleGeometry = clsBaseComponent.ComponentType.Note, .RuleArgument = "5"})
        Dim Filter = Show(New cwFilterCtl.ctlTextFilter)
        Assert.True(Filter.LoadData(ECAD, Rules))
        Assert.Equal("5", Find(Of TextBox)(Filter, "txtMaxTextSize").Text)

        ' "." is typed as the size before each untick. Afterwards no rule is left, neither the
        ' stored one nor any added by the ticks.
        Find(Of TextBox)(Filter, "txtMaxTextSize").Text = "."
        Find(Of CheckBox)(Filter, "chkIncludeLarge").Checked = False
        Dim Shorter = Find(Of CheckBox)(Filter, "chkIncludeSmall")
        Shorter.Checked = True
        Find(Of TextBox)(Filter, "txtMinTextSize").Text = "."
        Shorter.Checked = False
        Assert.Equal(0, Rules.nRules)
    End Sub

    <Fact>
    Public Sub ShorterAndDontContainRulesFilterAndAnEmptyTextFiltersNothing()
        Dim ECAD = NoteBoard(), Rules As New clsRules
        Dim Board = ECAD.Boards(0)
        Rules.AddExistingRule(New clsRule With {.RuleType = clsRule.enmRuleType.tStringInclude, .RuleGeometry = clsBaseComponent.ComponentType.Note, .RuleArgument = "do not"})
        Board.ApplyAnnotationRules(Rules)
        ' Only "DO NOT POPULATE" passes the lowercase "do not", so this rule keeps notes that
        ' contain the text and matches without regard to case.
        Assert.Equal({False, True, False}, Board.Notes.Select(Function(N) N.Passed).ToArray())
        Rules.Rules(0).RuleArgument = ""
        Board.ApplyAnnotationRules(Rules)
        ' With an empty argument the count stays at 3, the full note count.
        Assert.Equal(3, Board.nFilteredNotes)
        Rules.Rules(0).RuleType = clsRule.enmRuleType.tSmallerThanRule
        Rules.Rules(0).RuleArgument = "0.9"
        Board.ApplyAnnotationRules(Rules)
        ' Smaller than 0.9 fails only "R12" at 0.8.
        Assert.Equal({True, True, False}, Board.Notes.Select(Function(N) N.Passed).ToArray())
    End Sub
End Class
