<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlFilledAreaFilter
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chkFilterFilledAreas = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gpLayerFilter = New System.Windows.Forms.GroupBox()
        Me.CheckedListLayers = New System.Windows.Forms.CheckedListBox()
        Me.gpLayerFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkFilterFilledAreas
        '
        Me.chkFilterFilledAreas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterFilledAreas.AutoEllipsis = True
        Me.chkFilterFilledAreas.Location = New System.Drawing.Point(4, 4)
        Me.chkFilterFilledAreas.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterFilledAreas.Name = "chkFilterFilledAreas"
        Me.chkFilterFilledAreas.Size = New System.Drawing.Size(252, 21)
        Me.chkFilterFilledAreas.TabIndex = 0
        Me.chkFilterFilledAreas.Text = "Filter out filled areas"
        Me.chkFilterFilledAreas.UseVisualStyleBackColor = True
        '
        'gpLayerFilter
        '
        Me.gpLayerFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpLayerFilter.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.gpLayerFilter.Controls.Add(Me.CheckedListLayers)
        Me.gpLayerFilter.Location = New System.Drawing.Point(4, 31)
        Me.gpLayerFilter.Name = "gpLayerFilter"
        Me.gpLayerFilter.Size = New System.Drawing.Size(252, 150)
        Me.gpLayerFilter.TabIndex = 33
        Me.gpLayerFilter.TabStop = False
        Me.gpLayerFilter.Text = "Filter out on conductive layer: "
        '
        'CheckedListLayers
        '
        Me.CheckedListLayers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CheckedListLayers.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.CheckedListLayers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CheckedListLayers.CheckOnClick = True
        Me.CheckedListLayers.FormattingEnabled = True
        Me.CheckedListLayers.Location = New System.Drawing.Point(6, 22)
        Me.CheckedListLayers.Name = "CheckedListLayers"
        Me.CheckedListLayers.Size = New System.Drawing.Size(240, 105)
        Me.CheckedListLayers.TabIndex = 0
        '
        'ctlFilledAreaFilter
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.gpLayerFilter)
        Me.Controls.Add(Me.chkFilterFilledAreas)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "ctlFilledAreaFilter"
        Me.Size = New System.Drawing.Size(260, 314)
        Me.gpLayerFilter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkFilterFilledAreas As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents gpLayerFilter As System.Windows.Forms.GroupBox
    Friend WithEvents CheckedListLayers As System.Windows.Forms.CheckedListBox

End Class
