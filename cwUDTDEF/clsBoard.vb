''' <summary>
''' One board and its items. Each Apply* marks every item of its kind as passing or not from the
''' enabled rules of its geometry; nX counts all items of a kind, nFilteredX those that pass.
''' </summary>
Public Class clsBoard
    ''' <summary>
    ''' ApplyKeepoutRules treats Extrusions(0) as the outline and never changes its Passed flag;
    ''' only the later extrusions are filtered.
    ''' </summary>
    Public ReadOnly Property Shape As New clsShape
    ''' <summary>
    ''' The nX properties count these lists live, but the Passed flags of their items change only
    ''' when the matching Apply call runs again.
    ''' </summary>
    Public ReadOnly Property Components As New List(Of clsComponent)
    Public ReadOnly Property Holes As New List(Of clsHole)
    Public ReadOnly Property Vias As New List(Of clsVia)
    Public ReadOnly Property Traces As New List(Of clsTrace)
    Public ReadOnly Property Pads As New List(Of clsPad)
    Public ReadOnly Property Notes As New List(Of clsNote)
    Public ReadOnly Property FilledAreas As New List(Of clsFilledArea)
    Public ReadOnly Property Areas As New List(Of clsArea)

    ''' <summary>
    ''' An item passes when no enabled rule of its geometry filters it out.
    ''' </summary>
    Private Shared Sub ApplyRules(ByVal Items As IEnumerable(Of clsBaseComponent), ByVal Rules As clsRules)
        ' Every item is reset to passing before its rules are checked, so calling an Apply method
        ' again after a rule is removed or disabled brings back the items that rule had filtered.
        ' The inner loop stops at the first rule that filters the item, so later rules are not
        ' evaluated for it.
        For Each Item As clsBaseComponent In Items
            Item.Passed = True
            For i As Integer = 0 To Rules.nRules - 1
                ' A rule counts only when it is enabled and its geometry equals the item's, and
                ' IsFilteredOutBy is reached only after both checks. So a size rule's argument is
                ' parsed only for items of its own geometry, and a ViaGreater rule is never
                ' evaluated for traces.
                If Rules.Rules(i).Enabled AndAlso Rules.Rules(i).RuleGeometry = Item.Geometry AndAlso Item.IsFilteredOutBy(Rules.Rules(i)) Then
                    Item.Passed = False
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Counts the Passed flags as the last Apply call for this kind left them; items never filtered
    ''' keep their initial True, so before any Apply call the count equals the total.
    ''' </summary>
    Private Shared Function CountPassed(ByVal Items As IEnumerable(Of clsBaseComponent)) As Integer
        Return Items.Count(Function(Item) Item.Passed)
    End Function

#Region " Components "
    Public ReadOnly Property nComponents As Integer
        Get
            Return Components.Count
        End Get
    End Property

    ''' <summary>
    ''' Where any include rule is enabled, a component must also match one of them to pass.
    ''' </summary>
    Public Sub ApplyComponentRules(ByVal Rules As clsRules)
        ' The first pass applies the size, side, placement, association and exclude rules; include
        ' rules never filter there, because clsComponent.IsFilteredOutBy returns False for them.
        ApplyRules(Components, Rules)
        Dim IncludeRules As New List(Of clsRule)
        For i As Integer = 0 To Rules.nRules - 1
            If Rules.Rules(i).Enabled AndAlso Rules.Rules(i).RuleGeometry = clsBaseComponent.ComponentType.ComponentList AndAlso Rules.Rules(i).IsIncludeRule() Then IncludeRules.Add(Rules.Rules(i))
        Next
        ' With no enabled include rule, the first pass decides alone. Otherwise the second pass
        ' can only clear Passed, never set it, so a component must survive the first pass and also
        ' match at least one include rule. Example: with include rules R* and C*, component U3
        ' fails, and R5 passes unless an exclude or size rule already removed it.
        If IncludeRules.Count = 0 Then Return
        For Each Component As clsComponent In Components
            If Not IncludeRules.Exists(Function(Rule) Component.MatchesRule(Rule)) Then Component.Passed = False
        Next
    End Sub

    ''' <summary>
    ''' The number of components whose association the flags select (both True: all); nPassing
    ''' is how many of them pass.
    ''' </summary>
    Public Function nComponentInstancesOfType(ByVal ECAD As Boolean, ByVal MCAD As Boolean, ByRef nPassing As Integer) As Integer
        ' Both flags True select every component, including those with no association; one flag
        ' alone selects only its own association; both False select none, which gives 0 and an
        ' nPassing of 0.
        Dim Selected = Components.Where(Function(Component) (ECAD And MCAD) OrElse
            (ECAD And Component.Association = clsBaseComponent.enmAssociation.ECAD) OrElse
            (MCAD And Component.Association = clsBaseComponent.enmAssociation.MCAD)).ToList()
        ' nPassing reflects the last ApplyComponentRules call, not the flags given here.
        nPassing = CountPassed(Selected)
        Return Selected.Count
    End Function
#End Region

#Region " Holes "
    ''' <summary>
    ''' Smallest and largest diameter of the plated or non-plated holes; 0 and 0 when there is none.
    ''' </summary>
    Public Sub HoleSizeRange(ByVal Plated As Boolean, ByRef Min As Double, ByRef Max As Double)
        Dim Sizes = Holes.Where(Function(Hole) Hole.Plated = Plated).Select(Function(Hole) Hole.Diameter).ToList()
        ' The empty check is needed because Min and Max throw on an empty list. Example: plated
        ' holes of 0.3, 0.8 and 0.5 give Min 0.3 and Max 0.8.
        Min = If(Sizes.Count = 0, 0, Sizes.Min())
        Max = If(Sizes.Count = 0, 0, Sizes.Max())
    End Sub

    Public Sub ApplyHoleRules(ByVal Rules As clsRules, ByVal Plated As Boolean)
        ' Only holes of the given plating are reset and checked, so plated and non-plated holes
        ' are filtered by separate calls. Each call applies only the rules of that plating's
        ' geometry: cwVia for plated holes and cwHole for non-plated ones.
        ApplyRules(Holes.Where(Function(Hole) Hole.Plated = Plated), Rules)
    End Sub

    Public ReadOnly Property nPlatedHoles As Integer
        Get
            Return Holes.Where(Function(Hole) Hole.Plated).Count()
        End Get
    End Property

    Public ReadOnly Property nFilteredPlatedHoles As Integer
        Get
            Return CountPassed(Holes.Where(Function(Hole) Hole.Plated))
        End Get
    End Property

    Public ReadOnly Property nNonPlatedHoles As Integer
        Get
            Return Holes.Where(Function(Hole) Not Hole.Plated).Count()
        End Get
    End Property

    Public ReadOnly Property nFilteredNonPlatedHoles As Integer
        Get
            Return CountPassed(Holes.Where(Function(Hole) Not Hole.Plated))
        End Get
    End Property
#End Region

#Region " Vias, traces, pads, notes and filled areas "
    Public ReadOnly Property nVias As Integer
        Get
            Return Vias.Count
        End Get
    End Property

    Public Sub ApplyViaRules(ByVal Rules As clsRules)
        ApplyRules(Vias, Rules)
    End Sub

    Public ReadOnly Property nFilteredVias As Integer
        Get
            Return CountPassed(Vias)
        End Get
    End Property

    Public ReadOnly Property nTraces As Integer
        Get
            Return Traces.Count
        End Get
    End Property

    Public Sub ApplyTraceRules(ByVal Rules As clsRules)
        ApplyRules(Traces, Rules)
    End Sub

    Public ReadOnly Property nFilteredTraces As Integer
        Get
            Return CountPassed(Traces)
        End Get
    End Property

    Public ReadOnly Property nPads As Integer
        Get
            Return Pads.Count
        End Get
    End Property

    Public Sub ApplyPadRules(ByVal Rules As clsRules)
        ApplyRules(Pads, Rules)
    End Sub

    Public ReadOnly Property nFilteredPads As Integer
        Get
            Return CountPassed(Pads)
        End Get
    End Property

    Public ReadOnly Property nNotes As Integer
        Get
            Return Notes.Count
        End Get
    End Property

    Public Sub ApplyAnnotationRules(ByVal Rules As clsRules)
        ApplyRules(Notes, Rules)
    End Sub

    Public ReadOnly Property nFilteredNotes As Integer
        Get
            Return CountPassed(Notes)
        End Get
    End Property

    Public ReadOnly Property nFilledAreas As Integer
        Get
            Return FilledAreas.Count
        End Get
    End Property

    Public Sub ApplyFilledAreaRules(ByVal Rules As clsRules)
        ApplyRules(FilledAreas, Rules)
    End Sub

    Public ReadOnly Property nFilteredFilledAreas As Integer
        Get
            Return CountPassed(FilledAreas)
        End Get
    End Property
#End Region

#Region " Areas and cutouts "
    ''' <summary>
    ''' Counts every area of one kind, whether it passes or not.
    ''' </summary>
    Private Function CountAreas(ByVal Kind As clsBaseComponent.ComponentType) As Integer
        Return Areas.Where(Function(Area) Area.Kind = Kind).Count()
    End Function

    Public ReadOnly Property nRouteKeepIns As Integer
        Get
            Return CountAreas(clsBaseComponent.ComponentType.RouteKeepIn)
        End Get
    End Property

    Public ReadOnly Property nCompKeepIns As Integer
        Get
            Return CountAreas(clsBaseComponent.ComponentType.CompKeepIn)
        End Get
    End Property

    Public ReadOnly Property nCompKeepOuts As Integer
        Get
            Return CountAreas(clsBaseComponent.ComponentType.CompKeepOut)
        End Get
    End Property

    Public ReadOnly Property nRouteKeepOuts As Integer
        Get
            Return CountAreas(clsBaseComponent.ComponentType.RouteKeepOut)
        End Get
    End Property

    Public ReadOnly Property nViaKeepOuts As Integer
        Get
            Return CountAreas(clsBaseComponent.ComponentType.ViaKeepOut)
        End Get
    End Property

    Public ReadOnly Property nTraceKeepOuts As Integer
        Get
            Return CountAreas(clsBaseComponent.ComponentType.TraceKeepOut)
        End Get
    End Property

    Public ReadOnly Property nHoleKeepOuts As Integer
        Get
            Return CountAreas(clsBaseComponent.ComponentType.HoleKeepOut)
        End Get
    End Property

    Public ReadOnly Property nSilkKeepOuts As Integer
        Get
            Return CountAreas(clsBaseComponent.ComponentType.SilkKeepOut)
        End Get
    End Property

    Public ReadOnly Property nTestPKeepOuts As Integer
        Get
            Return CountAreas(clsBaseComponent.ComponentType.TestPointKeepOut)
        End Get
    End Property

    Public ReadOnly Property nCompGroups As Integer
        Get
            Return CountAreas(clsBaseComponent.ComponentType.Group)
        End Get
    End Property

    Public ReadOnly Property nOtherOutlines As Integer
        Get
            Return CountAreas(clsBaseComponent.ComponentType.OtherOutline)
        End Get
    End Property

    ''' <summary>
    ''' Marks the areas, and the cutouts (extrusions after the outline), that FilterOut rules
    ''' filter; the host reads Passed on each.
    ''' </summary>
    Public Sub ApplyKeepoutRules(ByVal Rules As clsRules)
        ' Each area is matched against the rules whose geometry equals its Kind, and since clsArea
        ' keeps the base IsFilteredOutBy, only FilterOut rules remove one.
        ApplyRules(Areas, Rules)
        ' Skip(1) leaves the outline out, so its Passed flag is never reset or cleared here; each
        ' later extrusion is checked against the rules of its own geometry.
        ApplyRules(Shape.Extrusions.Skip(1), Rules)
    End Sub
#End Region
End Class
