''' <summary>
''' Defines the kinds of item that the board's rules filter. Each is a subclass of clsBaseComponent
''' that reports its geometry and decides, rule by rule, whether that rule removes it.
''' clsBoard.ApplyRules calls IsFilteredOutBy only with enabled rules of the item's geometry, so
''' each override just switches on the rule type and returns False for types it does not handle.
''' Size rules parse RuleArgument with CDbl and compare strictly, and layer-list rules go through
''' OnListedLayer. Components also answer include and exclude patterns through MatchesRule, which
''' clsBoard.ApplyComponentRules uses for its include pass.
''' </summary>
Public Class clsComponent
    Inherits clsBaseComponent

    Public Property Name As String
    Public Property PartType As String
    ''' <summary>
    ''' Entries such as "VALUE=10k"; a property pattern matches the entry or its value.
    ''' </summary>
    Public ReadOnly Property Properties As New List(Of String)
    Public Property Height As Double
    Public Property OnTop As Boolean
    Public Property Placed As Boolean
    Public Property Association As enmAssociation

    ''' <summary>
    ''' Properties starts empty and is filled after construction, and Layer keeps its default of 0.
    ''' </summary>
    Public Sub New(ByVal ComponentName As String, ByVal ComponentPartType As String, ByVal ComponentHeight As Double,
                   ByVal IsOnTop As Boolean, ByVal IsPlaced As Boolean, ByVal ComponentAssociation As enmAssociation)
        Name = ComponentName
        PartType = ComponentPartType
        Height = ComponentHeight
        OnTop = IsOnTop
        Placed = IsPlaced
        Association = ComponentAssociation
    End Sub

    Public Overrides ReadOnly Property Geometry As ComponentType
        Get
            Return ComponentType.ComponentList
        End Get
    End Property

    ''' <summary>
    ''' Whether the name, a property or the type, as the include/exclude rule says, matches its
    ''' pattern.
    ''' </summary>
    Public Function MatchesRule(ByVal Rule As clsRule) As Boolean
        Select Case Rule.RuleType
            Case clsRule.enmRuleType.IncludeNamed, clsRule.enmRuleType.ExcludeNamed
                Return MatchesPattern(Name, Rule.RuleArgument)
            Case clsRule.enmRuleType.IncludeProps, clsRule.enmRuleType.ExcludeProps
                ' InStr gives 0 when an entry has no "=", so Mid then returns the whole entry.
                ' Example: the entry VALUE=10k matches the pattern 10* through its value and the
                ' pattern value=* through the whole entry; an empty Properties list matches
                ' nothing.
                Return Properties.Exists(Function(Entry) MatchesPattern(Entry, Rule.RuleArgument) OrElse
                                             MatchesPattern(Mid(Entry, InStr(Entry, "=") + 1), Rule.RuleArgument))
            ' Case Else takes IncludeType and ExcludeType and compares the part type.
            Case Else
                Return MatchesPattern(PartType, Rule.RuleArgument)
        End Select
    End Function

    ''' <summary>
    ''' Include rules are not decided here: clsBoard.ApplyComponentRules keeps only the components
    ''' that match one of them.
    ''' </summary>
    Public Overrides Function IsFilteredOutBy(ByVal Rule As clsRule) As Boolean
        ' Each type below removes the components that have the property it names: TopSideOnly
        ' removes those on top, PlacedOnly the placed ones and ECADOnly the ECAD-associated ones.
        ' Size comparisons are strict, so with an argument of 5, a height of 5 passes both height
        ' rules and a height of 5.1 is removed by ComponentHeightTooBig.
        Select Case Rule.RuleType
            Case clsRule.enmRuleType.ComponentHeightTooBig
                Return Height > CDbl(Rule.RuleArgument)
            Case clsRule.enmRuleType.ComponentHeightTooSmall
                Return Height < CDbl(Rule.RuleArgument)
            Case clsRule.enmRuleType.TopSideOnly
                Return OnTop
            Case clsRule.enmRuleType.BottomSideOnly
                Return Not OnTop
            Case clsRule.enmRuleType.PlacedOnly
                Return Placed
            Case clsRule.enmRuleType.UnplacedOnly
                Return Not Placed
            Case clsRule.enmRuleType.ECADOnly
                Return Association = enmAssociation.ECAD
            Case clsRule.enmRuleType.MCADOnly
                Return Association = enmAssociation.MCAD
            ' Exclude rules remove a component when their pattern matches; include rules fall
            ' through to False, so they act only in the board's include pass.
            Case clsRule.enmRuleType.ExcludeNamed, clsRule.enmRuleType.ExcludeProps, clsRule.enmRuleType.ExcludeType
                Return MatchesRule(Rule)
        End Select
        Return False
    End Function
End Class

Public Class clsHole
    Inherits clsBaseComponent

    Public Enum enmHoleType
        NoType
        Mounting
        Pin
        Via
        Tool
    End Enum

    Public Property Diameter As Double
    Public Property Plated As Boolean
    Public Property HoleType As enmHoleType
    Public Property Association As enmAssociation
    Public Property Circular As Boolean

    Public Sub New(ByVal HoleDiameter As Double, ByVal IsPlated As Boolean, ByVal Kind As enmHoleType,
                   ByVal HoleAssociation As enmAssociation, ByVal IsCircular As Boolean)
        Diameter = HoleDiameter
        Plated = IsPlated
        HoleType = Kind
        Association = HoleAssociation
        Circular = IsCircular
    End Sub

    ''' <summary>
    ''' Rules on plated holes have via geometry, rules on non-plated holes (coupons) hole geometry.
    ''' </summary>
    Public Overrides ReadOnly Property Geometry As ComponentType
        Get
            ' Changing Plated moves a hole between the cwVia and cwHole rule sets, and between the
            ' board's plated and non-plated counts.
            Return If(Plated, ComponentType.cwVia, ComponentType.cwHole)
        End Get
    End Property

    Public Overrides Function IsFilteredOutBy(ByVal Rule As clsRule) As Boolean
        ' Each hole-type and association rule removes the holes of exactly that type or
        ' association, and cwIncludeNonCircular removes the non-circular ones. Diameter
        ' comparisons are strict: with an argument of 3.2, a 3.2 hole passes both size rules,
        ' while a 3.3 hole is removed by cwIncludeIfLargerThan.
        Select Case Rule.RuleType
            Case clsRule.enmRuleType.cwIncludeIfLargerThan
                Return Diameter > CDbl(Rule.RuleArgument)
            Case clsRule.enmRuleType.cwIncludeIfSmallerThan
                Return Diameter < CDbl(Rule.RuleArgument)
            Case clsRule.enmRuleType.cwIncludeMountingHoles
                Return HoleType = enmHoleType.Mounting
            Case clsRule.enmRuleType.cwIncludePinHoles
                Return HoleType = enmHoleType.Pin
            Case clsRule.enmRuleType.cwReturnOnlyVias
                Return HoleType = enmHoleType.Via
            Case clsRule.enmRuleType.cwIncludeToolHoles
                Return HoleType = enmHoleType.Tool
            Case clsRule.enmRuleType.cwIncludeHolesNoSpecifiType
                Return HoleType = enmHoleType.NoType
            Case clsRule.enmRuleType.cwIncludeHolesAssociatedWithECAD
                Return Association = enmAssociation.ECAD
            Case clsRule.enmRuleType.cwIncludeHolesAssociatedWithMCAD
                Return Association = enmAssociation.MCAD
            Case clsRule.enmRuleType.cwIncludeHolesNoAssociation
                Return Association = enmAssociation.NoAssociation
            Case clsRule.enmRuleType.cwIncludeNonCircular
                Return Not Circular
        End Select
        ' A rule type not listed above leaves the hole passing.
        Return False
    End Function
End Class

Public Class clsVia
    Inherits clsBaseComponent

    ''' <summary>
    ''' Extrusions(0) holds the via's profile; its Circle segments give the size.
    ''' </summary>
    Public ReadOnly Property Shape As New clsShape

    Public Sub New(ByVal ViaLayer As Integer, ByVal Diameter As Double)
        Layer = ViaLayer
        ' IsFilteredOutBy reads Extrusions(0), so the constructor creates it with one circle of
        ' the given diameter.
        Shape.Extrusions.Add(New clsExtrusion)
        Shape.Extrusions(0).LineSegments.Add(New clsLineSegment(clsLineSegment.enumsegType.Circle, Diameter))
    End Sub

    Public Overrides ReadOnly Property Geometry As ComponentType
        Get
            Return ComponentType.Via
        End Get
    End Property

    ''' <summary>
    ''' Size rules compare the largest circle; a via with no circle is never filtered by size.
    ''' </summary>
    Public Overrides Function IsFilteredOutBy(ByVal Rule As clsRule) As Boolean
        ' Only the largest circle counts. Example: circles of 0.4 and 0.6 with ViaLess 0.5 give a
        ' largest circle of 0.6, which is not below 0.5, so the via passes even though one of its
        ' circles is smaller.
        Dim Circles = Shape.Extrusions(0).LineSegments.Where(Function(Segment) Segment.segType = clsLineSegment.enumsegType.Circle)
        Select Case Rule.RuleType
            Case clsRule.enmRuleType.ViaGreater
                Return Circles.Any() AndAlso Circles.Max(Function(Segment) Segment.Diameter) > CDbl(Rule.RuleArgument)
            Case clsRule.enmRuleType.ViaLess
                Return Circles.Any() AndAlso Circles.Max(Function(Segment) Segment.Diameter) < CDbl(Rule.RuleArgument)
            Case clsRule.enmRuleType.Layers
                ' With a list such as "5,2,", the trailing comma gives an empty entry that
                ' OnListedLayer skips, so vias on layers 5 and 2 are removed.
                Return OnListedLayer(Rule.RuleArgument)
        End Select
        ' A rule type not listed above, such as a pad filter, leaves the via passing.
        Return False
    End Function
End Class

Public Class clsTrace
    Inherits clsBaseComponent

    ''' <summary>
    ''' Extrusions(0).LineWidth is the trace width.
    ''' </summary>
    Public ReadOnly Property Shape As New clsShape

    Public Sub New(ByVal TraceLayer As Integer, ByVal Width As Double)
        Layer = TraceLayer
        ' The width is stored in the first extrusion, which the size rules below read.
        Shape.Extrusions.Add(New clsExtrusion With {.LineWidth = Width})
    End Sub

    Public Overrides ReadOnly Property Geometry As ComponentType
        Get
            Return ComponentType.Traces
        End Get
    End Property

    Public Overrides Function IsFilteredOutBy(ByVal Rule As clsRule) As Boolean
        ' iMaximum removes traces wider than the argument and iMinimum removes narrower ones, both
        ' strictly; iExclude removes traces on the listed layers.
        Select Case Rule.RuleType
            Case clsRule.enmRuleType.iMaximum
                Return Shape.Extrusions(0).LineWidth > CDbl(Rule.RuleArgument)
            Case clsRule.enmRuleType.iMinimum
                Return Shape.Extrusions(0).LineWidth < CDbl(Rule.RuleArgument)
            Case clsRule.enmRuleType.iExclude
                Return OnListedLayer(Rule.RuleArgument)
        End Select
        Return False
    End Function
End Class

Public Class clsPad
    Inherits clsBaseComponent

    ''' <summary>
    ''' What the pad entity sits on.
    ''' </summary>
    Public Enum enmPadType
        Unspecified
        Bondwire
        Connector
        Pin
        Testpoint
        Via
    End Enum

    Public Property PadType As enmPadType

    Public Sub New(ByVal PadLayer As Integer, ByVal Kind As enmPadType)
        Layer = PadLayer
        PadType = Kind
    End Sub

    Public Overrides ReadOnly Property Geometry As ComponentType
        Get
            Return ComponentType.PadEntity
        End Get
    End Property

    Public Overrides Function IsFilteredOutBy(ByVal Rule As clsRule) As Boolean
        ' Each type filter removes the pads of exactly that pad type.
        Select Case Rule.RuleType
            Case clsRule.enmRuleType.BondwireFilter
                Return PadType = enmPadType.Bondwire
            Case clsRule.enmRuleType.ConnectorFilter
                Return PadType = enmPadType.Connector
            Case clsRule.enmRuleType.PinFilter
                Return PadType = enmPadType.Pin
            Case clsRule.enmRuleType.TestpointFilter
                Return PadType = enmPadType.Testpoint
            Case clsRule.enmRuleType.ViaFilter
                Return PadType = enmPadType.Via
            Case clsRule.enmRuleType.UnspecifiedFilter
                Return PadType = enmPadType.Unspecified
            ' NetArgument reads its argument as a layer list and compares it with the pad's Layer.
            Case clsRule.enmRuleType.NetArgument
                Return OnListedLayer(Rule.RuleArgument)
        End Select
        Return False
    End Function
End Class

Public Class clsNote
    Inherits clsBaseComponent

    Public Property Text As String
    Public Property Height As Double

    Public Sub New(ByVal NoteText As String, ByVal NoteHeight As Double)
        Text = NoteText
        Height = NoteHeight
    End Sub

    Public Overrides ReadOnly Property Geometry As ComponentType
        Get
            Return ComponentType.Note
        End Get
    End Property

    ''' <summary>
    ''' tStringExclude filters notes that contain the text, tStringInclude those that don't; an
    ''' empty text filters nothing.
    ''' </summary>
    Public Overrides Function IsFilteredOutBy(ByVal Rule As clsRule) As Boolean
        ' Height comparisons are strict. CompareMethod.Text makes the text search
        ' case-insensitive: with the argument drill, a note reading Drill holes is removed by
        ' tStringExclude and kept by tStringInclude.
        Select Case Rule.RuleType
            Case clsRule.enmRuleType.tGreaterThanRule
                Return Height > CDbl(Rule.RuleArgument)
            Case clsRule.enmRuleType.tSmallerThanRule
                Return Height < CDbl(Rule.RuleArgument)
            Case clsRule.enmRuleType.tStringExclude
                Return Rule.RuleArgument <> "" AndAlso InStr(Text, Rule.RuleArgument, CompareMethod.Text) > 0
            Case clsRule.enmRuleType.tStringInclude
                Return Rule.RuleArgument <> "" AndAlso InStr(Text, Rule.RuleArgument, CompareMethod.Text) = 0
        End Select
        Return False
    End Function
End Class

Public Class clsFilledArea
    Inherits clsBaseComponent

    Public Sub New(ByVal AreaLayer As Integer)
        Layer = AreaLayer
    End Sub

    Public Overrides ReadOnly Property Geometry As ComponentType
        Get
            Return ComponentType.ctFilledArea
        End Get
    End Property

    Public Overrides Function IsFilteredOutBy(ByVal Rule As clsRule) As Boolean
        Select Case Rule.RuleType
            ' rtExclude removes every filled area it applies to, whatever its argument; rtFilter
            ' removes only the areas on the listed layers.
            Case clsRule.enmRuleType.rtExclude
                Return True
            Case clsRule.enmRuleType.rtFilter
                Return OnListedLayer(Rule.RuleArgument)
        End Select
        Return False
    End Function
End Class

''' <summary>
''' A keep-in or keep-out area, a placement group or another outline; Kind is its geometry.
''' </summary>
Public Class clsArea
    Inherits clsBaseComponent

    Public Property Kind As ComponentType

    ''' <summary>
    ''' Kind becomes the area's Geometry, so an area is checked only against rules of that kind;
    ''' with no override of IsFilteredOutBy, only FilterOut rules remove it.
    ''' </summary>
    Public Sub New(ByVal AreaKind As ComponentType)
        Kind = AreaKind
    End Sub

    Public Overrides ReadOnly Property Geometry As ComponentType
        Get
            Return Kind
        End Get
    End Property
End Class
