' Stand-in for the DotNetBar library's styles and enumerations (the library is not served by any
' registry): only the members that the controls' designers set.

''' <summary>
''' Look of a panel, a slider's background or a list's border.
''' </summary>
Public Class ElementStyle
    Public Property [Class] As String = ""
    Public Property CornerType As eCornerType
    Public ReadOnly Property BackColor1 As New ElementColor
    Public ReadOnly Property BackColor2 As New ElementColor
    Public ReadOnly Property BorderColor As New ElementColor
    Public Property Border As eBorderType
    Public Property BorderSide As eBorderSide
    Public Property GradientAngle As Integer
End Class

Public Class ElementColor
    Public Property Color As Color
End Class

Public Enum eTabStripStyle
    BlueShadow
    Metro
End Enum

Public Enum eTabStripAlignment
    Top
    Bottom
End Enum

Public Enum eTabLayoutType
    SingleLineFit
    FixedWithNavigationBox
End Enum

Public Enum eBorderType
    None
    SingleLine
End Enum

<Flags>
Public Enum eBorderSide
    None = 0
    Left = 1
    Right = 2
    Top = 4
    Bottom = 8
End Enum

Public Enum eCornerType
    Square
End Enum
