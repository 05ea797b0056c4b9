''' <summary>
''' Tests ctlFilledAreaFilter on three filled areas, one on layer 0 and two on layer 2, by reading
''' its status message. Ticking layer 0 filters the single area there, leaving 2 of 3.
''' chkFilterFilledAreas filters all three and disables the layer group, and a control reloaded with
''' the same rules shows that box ticked. A tick set through SetItemChecked also filters the layer.
''' </summary>
Public Class FilledAreaFilterTests
    <Fact>
    Public Sub FiltersALayerOrEveryFilledArea()
        Dim ECAD As clsUDTDEF = NewBoard(), Rules As New clsRules, Message As String = ""
        For Each Layer As Integer In {0, 2, 2}
            ECAD.Boards(0).FilledAreas.Add(New clsFilledArea(Layer))
        Next
        Dim Filter = Show(New cwFilterCtl.ctlFilledAreaFilter)
        AddHandler Filter.SendMessage, Sub(Text, Kind) Message = Text
        Assert.True(Filter.LoadData(ECAD, Rules))
        Dim Layers = Find(Of CheckedListBox)(Filter, "CheckedListLayers")

        TickLayer(Layers, 0, True)
        Assert.Equal("Only 2 of 3 filled areas pass the relevant criteria.", Message)
        Dim FilterAll = Find(Of CheckBox)(Filter, "chkFilterFilledAreas")
        FilterAll.Checked = True
        Assert.Equal("Only 0 of 3 filled areas pass the relevant criteria.", Message)
        Assert.False(Find(Of GroupBox)(Filter, "gpLayerFilter").Enabled)
        Dim Reloaded = Show(New cwFilterCtl.ctlFilledAreaFilter)
        Assert.True(Reloaded.LoadData(ECAD, Rules))
        Assert.True(Find(Of CheckBox)(Reloaded, "chkFilterFilledAreas").Checked)

        FilterAll.Checked = False
        TickLayer(Layers, 0, False)
        Assert.Equal("All 3 filled areas pass the relevant criteria.", Message)
        ' A keyboard tick on the selected layer changes no selection.
        Layers.SetItemChecked(0, True)
        Assert.Equal("Only 2 of 3 filled areas pass the relevant criteria.", Message)
    End Sub
End Class
