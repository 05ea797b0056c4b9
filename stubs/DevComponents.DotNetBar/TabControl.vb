' Stand-in for the DotNetBar library's tab control (the library is not served by any registry):
' a strip of tab buttons, at the top or the bottom, that shows the panel of the chosen tab.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' Tabs reach the strip through TabsCollection, which sets each inserted item's Owner so that
''' inserting a tab or later changing its Text rebuilds the row of button-style radio buttons. A
''' button's click or a SelectedTabIndex assignment shows only the chosen tab's attached control and
''' gives its button SelectedTabFont when one is set. OnLayout undocks each attached control and
''' fits it beside the 24-pixel strip. EndInit rebuilds and lays everything out, and TabControlPanel
''' paints its gradient and the border sides its style selects.
''' </summary>
Public Class TabControl
    Inherits Panel
    Implements ISupportInitialize

    Private Const StripHeight As Integer = 24
    Private ReadOnly Strip As New FlowLayoutPanel With {.WrapContents = False}
    Private mSelectedTabIndex As Integer
    Private mTabAlignment As eTabStripAlignment

    Public ReadOnly Property Tabs As TabsCollection
    Public Property Style As eTabStripStyle
    Public Property TabLayoutType As eTabLayoutType
    Public Property SelectedTabFont As Font
    Public Property CanReorderTabs As Boolean

    Public Sub New()
        Tabs = New TabsCollection(Me)
        Controls.Add(Strip)
    End Sub

    Public Property TabAlignment As eTabStripAlignment
        Get
            Return mTabAlignment
        End Get
        Set(ByVal value As eTabStripAlignment)
            mTabAlignment = value
            PerformLayout()
        End Set
    End Property

    Public Property SelectedTabIndex As Integer
        Get
            Return mSelectedTabIndex
        End Get
        Set(ByVal value As Integer)
            mSelectedTabIndex = value
            ShowSelectedTab()
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the tab buttons from Tabs, in order, with each tab's Text.
    ''' </summary>
    Friend Sub RefreshStrip()
        Strip.Controls.Clear()
        For i As Integer = 0 To Tabs.Count - 1
            Dim Index As Integer = i
            Dim TabButton As New RadioButton With {.Appearance = Appearance.Button, .AutoSize = True, .Text = Tabs(i).Text, .Name = Tabs(i).Name}
            AddHandler TabButton.Click, Sub() SelectedTabIndex = Index
            Strip.Controls.Add(TabButton)
        Next
        ShowSelectedTab()
    End Sub

    Private Sub ShowSelectedTab()
        For i As Integer = 0 To Tabs.Count - 1
            Dim Selected As Boolean = (i = mSelectedTabIndex)
            If Tabs(i).AttachedControl IsNot Nothing Then Tabs(i).AttachedControl.Visible = Selected
            If i < Strip.Controls.Count Then
                CType(Strip.Controls(i), RadioButton).Checked = Selected
                Strip.Controls(i).Font = If(Selected AndAlso SelectedTabFont IsNot Nothing, SelectedTabFont, Font)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The strip takes one row at the top or the bottom; every tab's panel fills the rest.
    ''' </summary>
    Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
        MyBase.OnLayout(levent)
        Dim AtBottom As Boolean = (mTabAlignment = eTabStripAlignment.Bottom)
        Strip.SetBounds(0, If(AtBottom, Height - StripHeight, 0), Width, StripHeight)
        For Each Tab As TabItem In Tabs
            If Tab.AttachedControl IsNot Nothing Then
                If Tab.AttachedControl.Dock <> DockStyle.None Then Tab.AttachedControl.Dock = DockStyle.None
                Tab.AttachedControl.SetBounds(0, If(AtBottom, 0, StripHeight), Width, Math.Max(0, Height - StripHeight))
            End If
        Next
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
        RefreshStrip()
        PerformLayout()
    End Sub
End Class

Public Class TabsCollection
    Inherits Collection(Of TabItem)

    Private ReadOnly Owner As TabControl

    Friend Sub New(ByVal TabOwner As TabControl)
        Owner = TabOwner
    End Sub

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TabItem)
        MyBase.InsertItem(index, item)
        item.Owner = Owner
        Owner.RefreshStrip()
    End Sub
End Class

Public Class TabItem
    Inherits Component

    Private mText As String = ""
    Friend Owner As TabControl

    Public Property AttachedControl As Control
    Public Property Name As String

    Public Sub New(ByVal Container As IContainer)
        Container.Add(Me)
    End Sub

    ''' <summary>
    ''' The tab's caption; a change shows at once.
    ''' </summary>
    Public Property Text As String
        Get
            Return mText
        End Get
        Set(ByVal value As String)
            mText = value
            If Owner IsNot Nothing Then Owner.RefreshStrip()
        End Set
    End Property
End Class

''' <summary>
''' The page of one tab, painted with its style's gradient and border.
''' </summary>
Public Class TabControlPanel
    Inherits Panel

    Public Property TabItem As TabItem
    Public ReadOnly Property Style As New ElementStyle

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        If Style.BackColor1.Color.IsEmpty OrElse ClientRectangle.Width = 0 OrElse ClientRectangle.Height = 0 Then
            MyBase.OnPaintBackground(e)
            Return
        End If
        Using Brush As New LinearGradientBrush(ClientRectangle, Style.BackColor1.Color, Style.BackColor2.Color, -Style.GradientAngle)
            e.Graphics.FillRectangle(Brush, ClientRectangle)
        End Using
        If Style.Border = eBorderType.None Then Return
        Using BorderPen As New Pen(Style.BorderColor.Color)
            Dim Right As Integer = Width - 1, Bottom As Integer = Height - 1
            If (Style.BorderSide And eBorderSide.Left) <> 0 Then e.Graphics.DrawLine(BorderPen, 0, 0, 0, Bottom)
            If (Style.BorderSide And eBorderSide.Top) <> 0 Then e.Graphics.DrawLine(BorderPen, 0, 0, Right, 0)
            If (Style.BorderSide And eBorderSide.Right) <> 0 Then e.Graphics.DrawLine(BorderPen, Right, 0, Right, Bottom)
            If (Style.BorderSide And eBorderSide.Bottom) <> 0 Then e.Graphics.DrawLine(BorderPen, 0, Bottom, Right, Bottom)
        End Using
    End Sub
End Class
