''' <summary>
''' What the tests share: a control hosted on a shown form as a host program places it, the
''' controls found in it by name, and the last SendMessage text.
''' </summary>
Public Module Host
    Public Function Show(Of T As Control)(ByVal Filter As T) As T
        Dim HostForm As New Form With {.Width = 300, .Height = 560}
        HostForm.Controls.Add(Filter)
        HostForm.Show()
        Return Filter
    End Function

    Public Function Find(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        Return CType(Parent.Controls.Find(Name, True)(0), T)
    End Function

    ''' <summary>
    ''' Ticks or unticks a layer in a layer list as a click does: the check, then the selection.
    ''' </summary>
    Public Sub TickLayer(ByVal Layers As CheckedListBox, ByVal Index As Integer, ByVal Ticked As Boolean)
        Layers.SetItemChecked(Index, Ticked)
        Layers.SelectedIndex = -1
        Layers.SelectedIndex = Index
    End Sub

    ''' <summary>
    ''' A board with two conductive layers (0 and 2) and one that is not (1).
    ''' </summary>
    Public Function NewBoard() As clsUDTDEF
        Dim ECAD As New clsUDTDEF
        ECAD.Layers.Add(New clsLayer("TOP", clsLayer.layerType.Conductive))
        ECAD.Layers.Add(New clsLayer("DRILL", clsLayer.layerType.NonConductive))
        ECAD.Layers.Add(New clsLayer("BOTTOM", clsLayer.layerType.Conductive))
        ECAD.Boards.Add(New clsBoard)
        Return ECAD
    End Function
End Module
