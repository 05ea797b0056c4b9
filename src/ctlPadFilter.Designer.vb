<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ctlPadFilter
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chkFilterUnspecified = New System.Windows.Forms.CheckBox()
        Me.chkFilterVia = New System.Windows.Forms.CheckBox()
        Me.chkFilterTestpoint = New System.Windows.Forms.CheckBox()
        Me.chkFilterPin = New System.Windows.Forms.CheckBox()
        Me.chkFilterConnector = New System.Windows.Forms.CheckBox()
        Me.chkFilterBondwire = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gpFilterType = New System.Windows.Forms.GroupBox()
        Me.gpLayerFilter = New System.Windows.Forms.GroupBox()
        Me.CheckedListLayers = New System.Windows.Forms.CheckedListBox()
        Me.gpFilterType.SuspendLayout()
        Me.gpLayerFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkFilterUnspecified
        '
        Me.chkFilterUnspecified.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterUnspecified.AutoEllipsis = True
        Me.chkFilterUnspecified.Location = New System.Drawing.Point(6, 121)
        Me.chkFilterUnspecified.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterUnspecified.Name = "chkFilterUnspecified"
        Me.chkFilterUnspecified.Size = New System.Drawing.Size(234, 21)
        Me.chkFilterUnspecified.TabIndex = 5
        Me.chkFilterUnspecified.Text = "Pads of no specified type"
        Me.chkFilterUnspecified.UseVisualStyleBackColor = True
        '
        'chkFilterVia
        '
        Me.chkFilterVia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterVia.AutoEllipsis = True
        Me.chkFilterVia.Location = New System.Drawing.Point(6, 101)
        Me.chkFilterVia.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterVia.Name = "chkFilterVia"
        Me.chkFilterVia.Size = New System.Drawing.Size(234, 21)
        Me.chkFilterVia.TabIndex = 4
        Me.chkFilterVia.Text = "Via Pads"
        Me.chkFilterVia.UseVisualStyleBackColor = True
        '
        'chkFilterTestpoint
        '
        Me.chkFilterTestpoint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterTestpoint.AutoEllipsis = True
        Me.chkFilterTestpoint.Location = New System.Drawing.Point(6, 81)
        Me.chkFilterTestpoint.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterTestpoint.Name = "chkFilterTestpoint"
        Me.chkFilterTestpoint.Size = New System.Drawing.Size(234, 21)
        Me.chkFilterTestpoint.TabIndex = 3
        Me.chkFilterTestpoint.Text = "Testpoint Pads"
        Me.chkFilterTestpoint.UseVisualStyleBackColor = True
        '
        'chkFilterPin
        '
        Me.chkFilterPin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterPin.AutoEllipsis = True
        Me.chkFilterPin.Location = New System.Drawing.Point(6, 61)
        Me.chkFilterPin.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterPin.Name = "chkFilterPin"
        Me.chkFilterPin.Size = New System.Drawing.Size(234, 21)
        Me.chkFilterPin.TabIndex = 2
        Me.chkFilterPin.Text = "Pin Pads"
        Me.chkFilterPin.UseVisualStyleBackColor = True
        '
        'chkFilterConnector
        '
        Me.chkFilterConnector.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterConnector.AutoEllipsis = True
        Me.chkFilterConnector.Location = New System.Drawing.Point(6, 41)
        Me.chkFilterConnector.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterConnector.Name = "chkFilterConnector"
        Me.chkFilterConnector.Size = New System.Drawing.Size(234, 21)
        Me.chkFilterConnector.TabIndex = 1
        Me.chkFilterConnector.Text = "Connector Pads"
        Me.ToolTip1.SetToolTip(Me.chkFilterConnector, "tutytyrutyuty")
        Me.chkFilterConnector.UseVisualStyleBackColor = True
        '
        'chkFilterBondwire
        '
        Me.chkFilterBondwire.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterBondwire.AutoEllipsis = True
        Me.chkFilterBondwire.Location = New System.Drawing.Point(6, 21)
        Me.chkFilterBondwire.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterBondwire.Name = "chkFilterBondwire"
        Me.chkFilterBondwire.Size = New System.Drawing.Size(234, 21)
        Me.chkFilterBondwire.TabIndex = 0
        Me.chkFilterBondwire.Text = "Bondwire Pads"
        Me.ToolTip1.SetToolTip(Me.chkFilterBondwire, "tyututyuyrtu")
        Me.chkFilterBondwire.UseVisualStyleBackColor = True
        '
        'gpFilterType
        '
        Me.gpFilterType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpFilterType.BackColor = System.Drawing.Color.Transparent
        Me.gpFilterType.Controls.Add(Me.chkFilterBondwire)
        Me.gpFilterType.Controls.Add(Me.chkFilterUnspecified)
        Me.gpFilterType.Controls.Add(Me.chkFilterPin)
        Me.gpFilterType.Controls.Add(Me.chkFilterVia)
        Me.gpFilterType.Controls.Add(Me.chkFilterConnector)
        Me.gpFilterType.Controls.Add(Me.chkFilterTestpoint)
        Me.gpFilterType.Location = New System.Drawing.Point(4, 3)
        Me.gpFilterType.Name = "gpFilterType"
        Me.gpFilterType.Size = New System.Drawing.Size(253, 156)
        Me.gpFilterType.TabIndex = 31
        Me.gpFilterType.TabStop = False
        Me.gpFilterType.Text = "Filter by type: "
        '
        'gpLayerFilter
        '
        Me.gpLayerFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpLayerFilter.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gpLayerFilter.Controls.Add(Me.CheckedListLayers)
        Me.gpLayerFilter.Location = New System.Drawing.Point(4, 165)
        Me.gpLayerFilter.Name = "gpLayerFilter"
        Me.gpLayerFilter.Size = New System.Drawing.Size(252, 150)
        Me.gpLayerFilter.TabIndex = 34
        Me.gpLayerFilter.TabStop = False
        Me.gpLayerFilter.Text = "Filter out on conductive layer: "
        '
        'CheckedListLayers
        '
        Me.CheckedListLayers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckedListLayers.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.CheckedListLayers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CheckedListLayers.CheckOnClick = True
        Me.CheckedListLayers.FormattingEnabled = True
        Me.CheckedListLayers.Location = New System.Drawing.Point(6, 22)
        Me.CheckedListLayers.Name = "CheckedListLayers"
        Me.CheckedListLayers.Size = New System.Drawing.Size(240, 105)
        Me.CheckedListLayers.TabIndex = 0
        '
        'ctlPadFilter
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.gpLayerFilter)
        Me.Controls.Add(Me.gpFilterType)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "ctlPadFilter"
        Me.Size = New System.Drawing.Size(260, 362)
        Me.gpFilterType.ResumeLayout(False)
        Me.gpLayerFilter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkFilterVia As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterTestpoint As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterPin As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterConnector As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterBondwire As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterUnspecified As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents gpFilterType As System.Windows.Forms.GroupBox
    Friend WithEvents gpLayerFilter As System.Windows.Forms.GroupBox
    Friend WithEvents CheckedListLayers As System.Windows.Forms.CheckedListBox

End Class
