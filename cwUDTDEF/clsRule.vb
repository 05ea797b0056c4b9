''' <summary>
''' One filter rule: what it filters out (RuleType), the kind of item it applies to (RuleGeometry)
''' and its criteria (RuleArgument): a size in millimetres, a layer list such as "5,2," or a
''' pattern or text.
''' </summary>
Public Class clsRule
    Public Enum enmRuleType
        ComponentHeightTooBig
        ComponentHeightTooSmall
        TopSideOnly
        BottomSideOnly
        PlacedOnly
        UnplacedOnly
        ECADOnly
        MCADOnly
        IncludeNamed
        IncludeProps
        IncludeType
        ExcludeNamed
        ExcludeProps
        ExcludeType
        cwIncludeIfLargerThan
        cwIncludeIfSmallerThan
        cwIncludeMountingHoles
        cwIncludePinHoles
        cwReturnOnlyVias
        cwIncludeToolHoles
        cwIncludeHolesNoSpecifiType
        cwIncludeHolesAssociatedWithECAD
        cwIncludeHolesAssociatedWithMCAD
        cwIncludeHolesNoAssociation
        cwIncludeNonCircular
        ViaGreater
        ViaLess
        Layers
        iMaximum
        iMinimum
        iExclude
        BondwireFilter
        ConnectorFilter
        PinFilter
        TestpointFilter
        ViaFilter
        UnspecifiedFilter
        NetArgument
        tGreaterThanRule
        tSmallerThanRule
        tStringExclude
        tStringInclude
        rtExclude
        rtFilter
        FilterOut
    End Enum

    Public Property RuleType As enmRuleType
    Public Property RuleGeometry As clsBaseComponent.ComponentType
    Public Property RuleArgument As String = ""
    Public Property Enabled As Boolean = True

    ''' <summary>
    ''' True for the six include/exclude component rules, which match a name, a property or a type
    ''' against the pattern in RuleArgument.
    ''' </summary>
    Public Function IsIncludeExcludeRule() As Boolean
        Return RuleType >= enmRuleType.IncludeNamed And RuleType <= enmRuleType.ExcludeType
    End Function

    Public Function IsIncludeRule() As Boolean
        Return RuleType >= enmRuleType.IncludeNamed And RuleType <= enmRuleType.IncludeType
    End Function

    ''' <summary>
    ''' Two rules match when type and geometry are equal and, for include/exclude rules only, the
    ''' criteria too. So a size or layer-list rule is found whatever its argument.
    ''' </summary>
    Public Function Matches(ByVal Other As clsRule) As Boolean
        If RuleType <> Other.RuleType Or RuleGeometry <> Other.RuleGeometry Then Return False
        Return Not IsIncludeExcludeRule() OrElse String.Equals(RuleArgument, Other.RuleArgument, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The line shown in the advanced component list, for example
    ''' "Include components whose Name matches R*".
    ''' </summary>
    Public Overrides Function ToString() As String
        If IsIncludeExcludeRule() Then
            Dim Attribute As String
            Select Case RuleType
                Case enmRuleType.IncludeNamed, enmRuleType.ExcludeNamed
                    Attribute = "Name"
                Case enmRuleType.IncludeProps, enmRuleType.ExcludeProps
                    Attribute = "Properties"
                Case Else
                    Attribute = "Type"
            End Select
            Return If(IsIncludeRule(), "Include", "Exclude") & " components whose " & Attribute & " matches " & RuleArgument
        End If
        Return RuleGeometry.ToString & ": " & RuleType.ToString & If(RuleArgument = "", "", " " & RuleArgument)
    End Function
End Class

''' <summary>
''' The rule set that the controls edit and the board applies. Rules(i) is 0-based; DeleteRule
''' takes a 1-based number.
''' </summary>
Public Class clsRules
    Private ReadOnly RuleList As New List(Of clsRule)

    Public ReadOnly Property Rules(ByVal Index As Integer) As clsRule
        Get
            Return RuleList(Index)
        End Get
    End Property

    Public ReadOnly Property nRules As Integer
        Get
            Return RuleList.Count
        End Get
    End Property

    ''' <summary>
    ''' Stores the given instance and returns True, or returns False and adds nothing when a
    ''' matching rule is already there.
    ''' </summary>
    Public Function AddExistingRule(ByVal Rule As clsRule) As Boolean
        Dim Index As Integer
        If GetRuleNo(Rule, Index) Then Return False
        RuleList.Add(Rule)
        Return True
    End Function

    ''' <summary>
    ''' Finds the first rule matching Rule; Index is its 0-based position, or -1 when none matches.
    ''' </summary>
    Public Function GetRuleNo(ByVal Rule As clsRule, ByRef Index As Integer) As Boolean
        Index = RuleList.FindIndex(Function(Stored) Stored.Matches(Rule))
        Return Index >= 0
    End Function

    Public Sub DeleteRule(ByVal RuleNumber As Integer)
        RuleList.RemoveAt(RuleNumber - 1)
    End Sub

    Public Sub DeleteExistingRule(ByVal Rule As clsRule)
        Dim Index As Integer
        If GetRuleNo(Rule, Index) Then RuleList.RemoveAt(Index)
    End Sub

    ''' <summary>
    ''' Turns the include/exclude component rules on or off; all other rules keep their state.
    ''' </summary>
    Public Sub EnableAdvancedComponentRules(ByVal Enable As Boolean)
        For Each Rule As clsRule In RuleList
            If Rule.IsIncludeExcludeRule() Then Rule.Enabled = Enable
        Next
    End Sub
End Class
