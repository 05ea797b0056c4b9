''' <summary>
''' Base of every item that rules filter. Passed is True until a rule of the item's geometry
''' filters it out.
''' </summary>
Public MustInherit Class clsBaseComponent
    ''' <summary>
    ''' The geometry a rule applies to. Notes keep the value 21.
    ''' </summary>
    Public Enum ComponentType
        ComponentList = 0
        cwVia
        cwHole
        Via
        Traces
        PadEntity
        ctFilledArea
        Outline
        CompKeepIn
        CompKeepOut
        HoleKeepOut
        OtherOutline
        RouteKeepIn
        RouteKeepOut
        SilkKeepOut
        TestPointKeepOut
        TraceKeepOut
        ViaKeepOut
        SoldermaskKeepOut
        Group
        Note = 21
    End Enum

    Public Enum enmAssociation
        NoAssociation
        ECAD
        MCAD
    End Enum

    Public Property Passed As Boolean = True
    Public Property Layer As Integer

    Public MustOverride ReadOnly Property Geometry As ComponentType

    ''' <summary>
    ''' Whether Rule, one of this item's geometry, filters the item out. Areas and cutouts are
    ''' filtered by FilterOut; other kinds override this.
    ''' </summary>
    Public Overridable Function IsFilteredOutBy(ByVal Rule As clsRule) As Boolean
        Return Rule.RuleType = clsRule.enmRuleType.FilterOut
    End Function

    ''' <summary>
    ''' True when this item's layer is in a layer-list argument such as "5,2,".
    ''' </summary>
    Protected Function OnListedLayer(ByVal LayerList As String) As Boolean
        For Each Entry As String In Split(LayerList, ",")
            If Entry <> "" AndAlso CInt(Entry) = Layer Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Wildcard match as with Like (R* matches R1 and R22), not case-sensitive.
    ''' </summary>
    Protected Shared Function MatchesPattern(ByVal Value As String, ByVal Pattern As String) As Boolean
        Return LCase(Value) Like LCase(Pattern)
    End Function
End Class
