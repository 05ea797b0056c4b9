<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlViaFilterCtl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtMaxHoleSize = New System.Windows.Forms.TextBox()
        Me.gpSize = New System.Windows.Forms.GroupBox()
        Me.txtMinViaSize = New System.Windows.Forms.TextBox()
        Me.txtMaxViaSize = New System.Windows.Forms.TextBox()
        Me.tbMax = New DevComponents.DotNetBar.Controls.Slider()
        Me.tbMin = New DevComponents.DotNetBar.Controls.Slider()
        Me.lblUnits2 = New System.Windows.Forms.Label()
        Me.lblUnits1 = New System.Windows.Forms.Label()
        Me.chkIncludeSmall = New System.Windows.Forms.CheckBox()
        Me.chkIncludeLarge = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gpLayerFilter = New System.Windows.Forms.GroupBox()
        Me.CheckedListLayers = New System.Windows.Forms.CheckedListBox()
        Me.gpSize.SuspendLayout()
        Me.gpLayerFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtMaxHoleSize
        '
        Me.txtMaxHoleSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMaxHoleSize.Enabled = False
        Me.txtMaxHoleSize.Location = New System.Drawing.Point(140, 100)
        Me.txtMaxHoleSize.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaxHoleSize.Name = "txtMaxHoleSize"
        Me.txtMaxHoleSize.Size = New System.Drawing.Size(64, 20)
        Me.txtMaxHoleSize.TabIndex = 33
        '
        'gpSize
        '
        Me.gpSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpSize.BackColor = System.Drawing.Color.Transparent
        Me.gpSize.Controls.Add(Me.txtMinViaSize)
        Me.gpSize.Controls.Add(Me.txtMaxViaSize)
        Me.gpSize.Controls.Add(Me.tbMax)
        Me.gpSize.Controls.Add(Me.tbMin)
        Me.gpSize.Controls.Add(Me.lblUnits2)
        Me.gpSize.Controls.Add(Me.lblUnits1)
        Me.gpSize.Controls.Add(Me.chkIncludeSmall)
        Me.gpSize.Controls.Add(Me.chkIncludeLarge)
        Me.gpSize.Location = New System.Drawing.Point(4, 3)
        Me.gpSize.Name = "gpSize"
        Me.gpSize.Size = New System.Drawing.Size(253, 150)
        Me.gpSize.TabIndex = 42
        Me.gpSize.TabStop = False
        Me.gpSize.Text = "Filter by size: "
        '
        'txtMinViaSize
        '
        Me.txtMinViaSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMinViaSize.Enabled = False
        Me.txtMinViaSize.Location = New System.Drawing.Point(140, 92)
        Me.txtMinViaSize.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMinViaSize.Name = "txtMinViaSize"
        Me.txtMinViaSize.Size = New System.Drawing.Size(64, 20)
        Me.txtMinViaSize.TabIndex = 5
        Me.txtMinViaSize.Text = "0"
        '
        'txtMaxViaSize
        '
        Me.txtMaxViaSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMaxViaSize.Enabled = False
        Me.txtMaxViaSize.Location = New System.Drawing.Point(140, 23)
        Me.txtMaxViaSize.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaxViaSize.Name = "txtMaxViaSize"
        Me.txtMaxViaSize.Size = New System.Drawing.Size(64, 20)
        Me.txtMaxViaSize.TabIndex = 2
        Me.txtMaxViaSize.Text = "0"
        '
        'tbMax
        '
        Me.tbMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.tbMax.BackgroundStyle.Class = ""
        Me.tbMax.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbMax.CallBasePaintBackground = True
        Me.tbMax.Enabled = False
        Me.tbMax.LabelVisible = False
        Me.tbMax.Location = New System.Drawing.Point(121, 43)
        Me.tbMax.Name = "tbMax"
        Me.tbMax.Size = New System.Drawing.Size(100, 23)
        Me.tbMax.TabIndex = 3
        Me.tbMax.Value = 0
        '
        'tbMin
        '
        Me.tbMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.tbMin.BackgroundStyle.Class = ""
        Me.tbMin.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbMin.CallBasePaintBackground = True
        Me.tbMin.Enabled = False
        Me.tbMin.LabelVisible = False
        Me.tbMin.Location = New System.Drawing.Point(121, 112)
        Me.tbMin.Name = "tbMin"
        Me.tbMin.Size = New System.Drawing.Size(100, 23)
        Me.tbMin.TabIndex = 6
        Me.tbMin.Value = 0
        '
        'lblUnits2
        '
        Me.lblUnits2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUnits2.AutoSize = True
        Me.lblUnits2.Enabled = False
        Me.lblUnits2.Location = New System.Drawing.Point(205, 95)
        Me.lblUnits2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUnits2.Name = "lblUnits2"
        Me.lblUnits2.Size = New System.Drawing.Size(44, 13)
        Me.lblUnits2.TabIndex = 49
        Me.lblUnits2.Text = "in/1000"
        '
        'lblUnits1
        '
        Me.lblUnits1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUnits1.AutoSize = True
        Me.lblUnits1.Enabled = False
        Me.lblUnits1.Location = New System.Drawing.Point(205, 27)
        Me.lblUnits1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUnits1.Name = "lblUnits1"
        Me.lblUnits1.Size = New System.Drawing.Size(44, 13)
        Me.lblUnits1.TabIndex = 48
        Me.lblUnits1.Text = "in/1000"
        '
        'chkIncludeSmall
        '
        Me.chkIncludeSmall.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeSmall.AutoEllipsis = True
        Me.chkIncludeSmall.Location = New System.Drawing.Point(10, 92)
        Me.chkIncludeSmall.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIncludeSmall.Name = "chkIncludeSmall"
        Me.chkIncludeSmall.Size = New System.Drawing.Size(131, 21)
        Me.chkIncludeSmall.TabIndex = 4
        Me.chkIncludeSmall.Text = "Smaller than:"
        Me.chkIncludeSmall.UseVisualStyleBackColor = True
        '
        'chkIncludeLarge
        '
        Me.chkIncludeLarge.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeLarge.AutoEllipsis = True
        Me.chkIncludeLarge.Location = New System.Drawing.Point(10, 25)
        Me.chkIncludeLarge.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIncludeLarge.Name = "chkIncludeLarge"
        Me.chkIncludeLarge.Size = New System.Drawing.Size(131, 21)
        Me.chkIncludeLarge.TabIndex = 1
        Me.chkIncludeLarge.Text = "Larger than:"
        Me.chkIncludeLarge.UseVisualStyleBackColor = True
        '
        'gpLayerFilter
        '
        Me.gpLayerFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpLayerFilter.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gpLayerFilter.Controls.Add(Me.CheckedListLayers)
        Me.gpLayerFilter.Location = New System.Drawing.Point(4, 161)
        Me.gpLayerFilter.Name = "gpLayerFilter"
        Me.gpLayerFilter.Size = New System.Drawing.Size(252, 150)
        Me.gpLayerFilter.TabIndex = 43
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
        'ctlViaFilterCtl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gpLayerFilter)
        Me.Controls.Add(Me.gpSize)
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "ctlViaFilterCtl"
        Me.Size = New System.Drawing.Size(260, 386)
        Me.gpSize.ResumeLayout(False)
        Me.gpSize.PerformLayout()
        Me.gpLayerFilter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtMaxHoleSize As System.Windows.Forms.TextBox
    Friend WithEvents gpSize As System.Windows.Forms.GroupBox
    Friend WithEvents txtMinViaSize As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxViaSize As System.Windows.Forms.TextBox
    Friend WithEvents tbMax As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents tbMin As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents lblUnits2 As System.Windows.Forms.Label
    Friend WithEvents lblUnits1 As System.Windows.Forms.Label
    Friend WithEvents chkIncludeSmall As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeLarge As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents gpLayerFilter As System.Windows.Forms.GroupBox
    Friend WithEvents CheckedListLayers As System.Windows.Forms.CheckedListBox

End Class
