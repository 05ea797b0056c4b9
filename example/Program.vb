Imports cwFilterCtl
Imports Assoc = cwUDTDEF.clsBaseComponent.enmAssociation
Imports Kind = cwUDTDEF.clsBaseComponent.ComponentType

''' <summary>
''' The start: hosts every filter control on a sample board as the host program does, one page a
''' control, and shows the last message in the status line.
''' </summary>
Module Program
    ''' <summary>
    ''' Both ShowMessage and ShowAreas write to this one label, so it shows only the latest text
    ''' from whichever control reported last.
    ''' </summary>
    Private ReadOnly Status As New Label With {.Dock = DockStyle.Bottom, .Height = 36, .BorderStyle = BorderStyle.Fixed3D}
    ''' <summary>
    ''' The sample is built once, when the module is initialised before Main runs. Every control is
    ''' loaded with this same board object, so each one filters the same items, but each gets its
    ''' own empty clsRules.
    ''' </summary>
    Private ReadOnly ECAD As clsUDTDEF = SampleBoard()

    <STAThread>
    Sub Main()
        Application.EnableVisualStyles()
        Dim Pages As New TabControl With {.Dock = DockStyle.Fill, .Multiline = True}
        Dim Window As New Form With {.Text = "cwFilterCtl example", .Width = 320, .Height = 660}
        ' Pages is added before Status. Windows Forms docks the control added last first, so
        ' Status takes the bottom strip and the Fill-docked tab control gets only what is left
        ' instead of covering the label.
        Window.Controls.Add(Pages)
        Window.Controls.Add(Status)

        ' Holes and Coupons are the same control type. What sets them apart is the third LoadData
        ' argument further down: True gives the plated-hole view and False the coupon view.
        Dim Components As New AdvComponentFilter, Holes As New clsHoleFilter, Coupons As New clsHoleFilter
        Dim Vias As New ctlViaFilterCtl, Traces As New ctlTraceFilter, Pads As New ctlPadFilter
        Dim Notes As New ctlTextFilter, FilledAreas As New ctlFilledAreaFilter, Outlines As New ctlOutlines
        AddHandler Components.SendMessage, AddressOf ShowMessage
        AddHandler Holes.SendMessage, AddressOf ShowMessage
        AddHandler Coupons.SendMessage, AddressOf ShowMessage
        AddHandler Vias.SendMessage, AddressOf ShowMessage
        AddHandler Traces.SendMessage, AddressOf ShowMessage
        AddHandler Pads.SendMessage, AddressOf ShowMessage
        AddHandler Notes.SendMessage, AddressOf ShowMessage
        AddHandler FilledAreas.SendMessage, AddressOf ShowMessage
        ' Every control but Outlines reports through SendMessage. Outlines raises Recalculated
        ' instead, and ShowAreas then counts the passing areas and cutouts itself.
        AddHandler Outlines.Recalculated, AddressOf ShowAreas
        ' Each Tuple pairs a tab caption with its control cast to Control, so the array literal
        ' has one element type. Tabs appear in this order.
        For Each Page In {Tuple.Create("Components", CType(Components, Control)), Tuple.Create("Holes", CType(Holes, Control)),
                          Tuple.Create("Coupons", CType(Coupons, Control)), Tuple.Create("Vias", CType(Vias, Control)),
                          Tuple.Create("Traces", CType(Traces, Control)), Tuple.Create("Pads", CType(Pads, Control)),
                          Tuple.Create("Text", CType(Notes, Control)), Tuple.Create("Filled areas", CType(FilledAreas, Control)),
                          Tuple.Create("Outlines", CType(Outlines, Control))}
            ' The control is docked to Fill before it is added, so it fills its tab page.
            Page.Item2.Dock = DockStyle.Fill
            Pages.TabPages.Add(New TabPage(Page.Item1))
            ' The page just added is always the last one, hence Count - 1.
            Pages.TabPages(Pages.TabPages.Count - 1).Controls.Add(Page.Item2)
        Next
        ' Loading comes after the handlers are attached, so any message a control raises while
        ' loading already reaches the status line.
        Components.LoadData(ECAD, New clsRules)
        Holes.LoadData(ECAD, New clsRules, True)
        Coupons.LoadData(ECAD, New clsRules, False)
        Vias.LoadData(ECAD, New clsRules)
        Traces.LoadData(ECAD, New clsRules)
        Pads.LoadData(ECAD, New clsRules)
        Notes.LoadData(ECAD, New clsRules)
        FilledAreas.LoadData(ECAD, New clsRules)
        Outlines.LoadData(ECAD, New clsRules)
        ' This blocks until the window is closed.
        Application.Run(Window)
    End Sub

    ''' <summary>
    ''' The message type is not used; only the text is shown.
    ''' </summary>
    Private Sub ShowMessage(ByVal MessageText As String, ByVal Type As Byte)
        Status.Text = MessageText
    End Sub

    ''' <summary>
    ''' ctlOutlines sends no message: the host reads which areas and cutouts pass.
    ''' </summary>
    Private Sub ShowAreas()
        ' Skip(1) leaves out extrusion 0, the outline, so only cutouts are counted. On the sample
        ' board that leaves 1 cutout, beside 7 areas.
        Dim Board = ECAD.Boards(0), Cutouts = Board.Shape.Extrusions.Skip(1)
        ' For the sample board the text reads, for example, "7 of 7 areas and 1 of 1 cutouts
        ' pass." when nothing is filtered.
        Status.Text = String.Format("{0} of {1} areas and {2} of {3} cutouts pass.", Board.Areas.Where(Function(A) A.Passed).Count(),
                                    Board.Areas.Count, Cutouts.Where(Function(C) C.Passed).Count(), Cutouts.Count())
    End Sub

    ''' <summary>
    ''' Two conductive layers and one that is not, and a few items of every kind.
    ''' </summary>
    Private Function SampleBoard() As clsUDTDEF
        ' Layers get indices in the order they are added: 0 TOP, 1 DRILL and 2 BOTTOM. The vias,
        ' traces, pads and filled areas below use only 0 and 2, the conductive layers.
        Dim Sample As New clsUDTDEF, Board As New clsBoard
        Sample.Layers.Add(New clsLayer("TOP", clsLayer.layerType.Conductive))
        Sample.Layers.Add(New clsLayer("DRILL", clsLayer.layerType.NonConductive))
        Sample.Layers.Add(New clsLayer("BOTTOM", clsLayer.layerType.Conductive))
        Sample.Boards.Add(Board)
        ' These four components, and the property added to C3, match the board that
        ' ComponentFilterTests.ComponentBoard builds.
        Board.Components.Add(New clsComponent("R1", "RES", 0.5, True, True, Assoc.ECAD))
        Board.Components.Add(New clsComponent("R22", "RES", 1.0, False, False, Assoc.MCAD))
        Board.Components.Add(New clsComponent("C3", "CAP", 2.0, True, True, Assoc.MCAD))
        Board.Components.Add(New clsComponent("U4", "IC", 3.0, False, True, Assoc.NoAssociation))
        ' Index 2 is C3, the third component added.
        Board.Components(2).Properties.Add("VALUE=10uF")
        Board.Holes.Add(New clsHole(0.3, True, clsHole.enmHoleType.Via, Assoc.ECAD, True))
        Board.Holes.Add(New clsHole(1.0, True, clsHole.enmHoleType.Pin, Assoc.MCAD, True))
        Board.Holes.Add(New clsHole(3.2, True, clsHole.enmHoleType.Mounting, Assoc.NoAssociation, False))
        Board.Holes.Add(New clsHole(2.0, False, clsHole.enmHoleType.Tool, Assoc.MCAD, True))
        Board.Holes.Add(New clsHole(1.5, False, clsHole.enmHoleType.NoType, Assoc.NoAssociation, True))
        Board.Vias.Add(New clsVia(0, 0.3))
        Board.Vias.Add(New clsVia(2, 0.6))
        Board.Vias.Add(New clsVia(2, 1.0))
        Board.Traces.Add(New clsTrace(0, 0.1))
        Board.Traces.Add(New clsTrace(2, 0.2))
        Board.Traces.Add(New clsTrace(2, 0.5))
        Board.Pads.Add(New clsPad(0, clsPad.enmPadType.Pin))
        Board.Pads.Add(New clsPad(2, clsPad.enmPadType.Pin))
        Board.Pads.Add(New clsPad(0, clsPad.enmPadType.Via))
        Board.Pads.Add(New clsPad(2, clsPad.enmPadType.Testpoint))
        Board.Notes.Add(New clsNote("REV A", 1.0))
        Board.Notes.Add(New clsNote("DO NOT POPULATE", 2.0))
        Board.Notes.Add(New clsNote("R12", 0.8))
        Board.FilledAreas.Add(New clsFilledArea(0))
        Board.FilledAreas.Add(New clsFilledArea(2))
        Board.FilledAreas.Add(New clsFilledArea(2))
        ' RouteKeepOut appears twice, so the board has 7 areas with one kind repeated.
        For Each AreaKind As Kind In {Kind.RouteKeepOut, Kind.RouteKeepOut, Kind.CompKeepIn, Kind.RouteKeepIn, Kind.ViaKeepOut, Kind.Group, Kind.OtherOutline}
            Board.Areas.Add(New clsArea(AreaKind))
        Next
        ' Two extrusions give one outline and one cutout.
        Board.Shape.Extrusions.Add(New clsExtrusion)
        Board.Shape.Extrusions.Add(New clsExtrusion)
        Return Sample
    End Function
End Module
