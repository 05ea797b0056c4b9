' Stand-in for the DotNetBar library's Slider, ListViewEx and MessageBoxEx (the library is not
' served by any registry), built on the Windows Forms controls.

Namespace Controls
    ''' <summary>
    ''' A slider without tick marks (ranges reach tens of thousands of steps). As on any Windows Forms
    ''' slider, a Value outside the range is refused with an ArgumentOutOfRangeException.
    ''' </summary>
    Public Class Slider
        Inherits TrackBar

        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property LabelVisible As Boolean
        Public Property CallBasePaintBackground As Boolean

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            TickStyle = TickStyle.None
            AutoSize = False
        End Sub
    End Class

    Public Class ListViewEx
        Inherits ListView

        Public ReadOnly Property Border As New ElementStyle
    End Class
End Namespace

Public Class MessageBoxEx
    Public Shared Function Show(ByVal Text As String, ByVal Caption As String, ByVal Buttons As MessageBoxButtons, ByVal Icon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(Text, Caption, Buttons, Icon)
    End Function
End Class
