''' <summary>
''' Loads a board with three layers, no entities and an empty rule set into each filter control on a
''' shown form, and checks that every LoadData call returns True.
''' </summary>
Public Class SmokeTests
    <Fact>
    Public Sub EveryControlLoadsAnEmptyBoard()
        Dim Board As clsUDTDEF = NewBoard()
        Dim Rules As New clsRules
        Assert.True(Show(New cwFilterCtl.AdvComponentFilter).LoadData(Board, Rules))
        ' The hole filter's LoadData takes a third argument, passed as True here.
        Assert.True(Show(New cwFilterCtl.clsHoleFilter).LoadData(Board, Rules, True))
        Assert.True(Show(New cwFilterCtl.ctlViaFilterCtl).LoadData(Board, Rules))
        Assert.True(Show(New cwFilterCtl.ctlTraceFilter).LoadData(Board, Rules))
        Assert.True(Show(New cwFilterCtl.ctlPadFilter).LoadData(Board, Rules))
        Assert.True(Show(New cwFilterCtl.ctlTextFilter).LoadData(Board, Rules))
        Assert.True(Show(New cwFilterCtl.ctlFilledAreaFilter).LoadData(Board, Rules))
        Dim Outlines = Show(New cwFilterCtl.ctlOutlines)
        Assert.True(Outlines.LoadData(Board, Rules))
        ' With no areas on the board, the outlines labels still show their counts, here 0.
        Assert.Equal("Routing Keep-In Areas (0)", Find(Of CheckBox)(Outlines, "chkRouteKeepIns").Text)
    End Sub
End Class
