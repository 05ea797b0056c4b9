''' <summary>
''' The board model the controls filter: the boards (the controls use Boards(0)) and the layers
''' that layer-list rules refer to by index.
''' </summary>
Public Class clsUDTDEF
    Public ReadOnly Property Boards As New List(Of clsBoard)
    Public ReadOnly Property Layers As New List(Of clsLayer)

    Public ReadOnly Property nLayers As Integer
        Get
            Return Layers.Count
        End Get
    End Property
End Class

Public Class clsLayer
    Public Enum layerType
        Conductive = 0
        NonConductive = 1
    End Enum

    Public Property name As String
    Public Property type As layerType

    Public Sub New(ByVal LayerName As String, ByVal LayerKind As layerType)
        name = LayerName
        type = LayerKind
    End Sub
End Class

Public Class clsShape
    ''' <summary>
    ''' For a board, extrusion 0 is the outline and any further one a cutout.
    ''' </summary>
    Public ReadOnly Property Extrusions As New List(Of clsExtrusion)

    Public ReadOnly Property nExtrusions As Integer
        Get
            Return Extrusions.Count
        End Get
    End Property
End Class

''' <summary>
''' A closed profile. As a board cutout it is an item of its own that FilterOut rules with Outline
''' geometry filter.
''' </summary>
Public Class clsExtrusion
    Inherits clsBaseComponent

    Public Property LineWidth As Double
    Public ReadOnly Property LineSegments As New List(Of clsLineSegment)

    Public ReadOnly Property nLineSegments As Integer
        Get
            Return LineSegments.Count
        End Get
    End Property

    Public Overrides ReadOnly Property Geometry As ComponentType
        Get
            Return ComponentType.Outline
        End Get
    End Property
End Class

Public Class clsLineSegment
    Public Enum enumsegType
        Line
        Arc
        Circle
    End Enum

    Public Property segType As enumsegType
    Public Property Diameter As Double

    Public Sub New(ByVal SegmentType As enumsegType, ByVal SegmentDiameter As Double)
        segType = SegmentType
        Diameter = SegmentDiameter
    End Sub
End Class
