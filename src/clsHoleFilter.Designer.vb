<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsHoleFilter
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
        Me.chkFilterUnowned = New System.Windows.Forms.CheckBox()
        Me.chkFilterOther = New System.Windows.Forms.CheckBox()
        Me.chkFilterMCAD = New System.Windows.Forms.CheckBox()
        Me.chkFilterECAD = New System.Windows.Forms.CheckBox()
        Me.chkFilterTool = New System.Windows.Forms.CheckBox()
        Me.chkFilterMtg = New System.Windows.Forms.CheckBox()
        Me.chkFilterVia = New System.Windows.Forms.CheckBox()
        Me.chkFilterPin = New System.Windows.Forms.CheckBox()
        Me.gpType = New System.Windows.Forms.GroupBox()
        Me.gpAssociation = New System.Windows.Forms.GroupBox()
        Me.lblUnits2 = New System.Windows.Forms.Label()
        Me.tbMin = New DevComponents.DotNetBar.Controls.Slider()
        Me.lblUnits1 = New System.Windows.Forms.Label()
        Me.tbMax = New DevComponents.DotNetBar.Controls.Slider()
        Me.chkIncludeSmall = New System.Windows.Forms.CheckBox()
        Me.txtMaxHoleSize = New System.Windows.Forms.TextBox()
        Me.chkIncludeLarge = New System.Windows.Forms.CheckBox()
        Me.txtMinHoleSize = New System.Windows.Forms.TextBox()
        Me.gpSizeShape = New System.Windows.Forms.GroupBox()
        Me.chkNonCircular = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gpType.SuspendLayout()
        Me.gpAssociation.SuspendLayout()
        Me.gpSizeShape.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkFilterUnowned
        '
        Me.chkFilterUnowned.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterUnowned.AutoEllipsis = True
        Me.chkFilterUnowned.Location = New System.Drawing.Point(10, 75)
        Me.chkFilterUnowned.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterUnowned.Name = "chkFilterUnowned"
        Me.chkFilterUnowned.Size = New System.Drawing.Size(239, 21)
        Me.chkFilterUnowned.TabIndex = 13
        Me.chkFilterUnowned.Text = "Filter holes not associated with ECAD or MCAD"
        Me.chkFilterUnowned.UseVisualStyleBackColor = True
        '
        'chkFilterOther
        '
        Me.chkFilterOther.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterOther.AutoEllipsis = True
        Me.chkFilterOther.Location = New System.Drawing.Point(10, 125)
        Me.chkFilterOther.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterOther.Name = "chkFilterOther"
        Me.chkFilterOther.Size = New System.Drawing.Size(239, 21)
        Me.chkFilterOther.TabIndex = 10
        Me.chkFilterOther.Text = "Filter holes of no specified type"
        Me.chkFilterOther.UseVisualStyleBackColor = True
        '
        'chkFilterMCAD
        '
        Me.chkFilterMCAD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterMCAD.AutoEllipsis = True
        Me.chkFilterMCAD.Location = New System.Drawing.Point(10, 50)
        Me.chkFilterMCAD.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterMCAD.Name = "chkFilterMCAD"
        Me.chkFilterMCAD.Size = New System.Drawing.Size(239, 21)
        Me.chkFilterMCAD.TabIndex = 12
        Me.chkFilterMCAD.Text = "Filter holes associated with MCAD"
        Me.chkFilterMCAD.UseVisualStyleBackColor = True
        '
        'chkFilterECAD
        '
        Me.chkFilterECAD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterECAD.AutoEllipsis = True
        Me.chkFilterECAD.Location = New System.Drawing.Point(10, 25)
        Me.chkFilterECAD.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterECAD.Name = "chkFilterECAD"
        Me.chkFilterECAD.Size = New System.Drawing.Size(239, 21)
        Me.chkFilterECAD.TabIndex = 11
        Me.chkFilterECAD.Text = "Filter holes associated with ECAD"
        Me.chkFilterECAD.UseVisualStyleBackColor = True
        '
        'chkFilterTool
        '
        Me.chkFilterTool.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterTool.AutoEllipsis = True
        Me.chkFilterTool.Location = New System.Drawing.Point(10, 100)
        Me.chkFilterTool.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterTool.Name = "chkFilterTool"
        Me.chkFilterTool.Size = New System.Drawing.Size(239, 21)
        Me.chkFilterTool.TabIndex = 9
        Me.chkFilterTool.Text = "Filter tool holes"
        Me.chkFilterTool.UseVisualStyleBackColor = True
        '
        'chkFilterMtg
        '
        Me.chkFilterMtg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterMtg.AutoEllipsis = True
        Me.chkFilterMtg.Location = New System.Drawing.Point(10, 25)
        Me.chkFilterMtg.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterMtg.Name = "chkFilterMtg"
        Me.chkFilterMtg.Size = New System.Drawing.Size(239, 21)
        Me.chkFilterMtg.TabIndex = 6
        Me.chkFilterMtg.Text = "Filter mounting holes"
        Me.chkFilterMtg.UseVisualStyleBackColor = True
        '
        'chkFilterVia
        '
        Me.chkFilterVia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterVia.AutoEllipsis = True
        Me.chkFilterVia.Location = New System.Drawing.Point(10, 75)
        Me.chkFilterVia.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterVia.Name = "chkFilterVia"
        Me.chkFilterVia.Size = New System.Drawing.Size(239, 21)
        Me.chkFilterVia.TabIndex = 8
        Me.chkFilterVia.Text = "Filter via holes"
        Me.chkFilterVia.UseVisualStyleBackColor = True
        '
        'chkFilterPin
        '
        Me.chkFilterPin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterPin.AutoEllipsis = True
        Me.chkFilterPin.Location = New System.Drawing.Point(10, 50)
        Me.chkFilterPin.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterPin.Name = "chkFilterPin"
        Me.chkFilterPin.Size = New System.Drawing.Size(239, 21)
        Me.chkFilterPin.TabIndex = 7
        Me.chkFilterPin.Text = "Filter pin holes "
        Me.chkFilterPin.UseVisualStyleBackColor = True
        '
        'gpType
        '
        Me.gpType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpType.BackColor = System.Drawing.Color.Transparent
        Me.gpType.Controls.Add(Me.chkFilterMtg)
        Me.gpType.Controls.Add(Me.chkFilterVia)
        Me.gpType.Controls.Add(Me.chkFilterPin)
        Me.gpType.Controls.Add(Me.chkFilterTool)
        Me.gpType.Controls.Add(Me.chkFilterOther)
        Me.gpType.Location = New System.Drawing.Point(4, 176)
        Me.gpType.Name = "gpType"
        Me.gpType.Size = New System.Drawing.Size(252, 156)
        Me.gpType.TabIndex = 30
        Me.gpType.TabStop = False
        Me.gpType.Text = "Filter by type: "
        '
        'gpAssociation
        '
        Me.gpAssociation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpAssociation.BackColor = System.Drawing.Color.Transparent
        Me.gpAssociation.Controls.Add(Me.chkFilterECAD)
        Me.gpAssociation.Controls.Add(Me.chkFilterMCAD)
        Me.gpAssociation.Controls.Add(Me.chkFilterUnowned)
        Me.gpAssociation.Location = New System.Drawing.Point(4, 338)
        Me.gpAssociation.Name = "gpAssociation"
        Me.gpAssociation.Size = New System.Drawing.Size(252, 106)
        Me.gpAssociation.TabIndex = 31
        Me.gpAssociation.TabStop = False
        Me.gpAssociation.Text = "Filter by association: "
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
        Me.lblUnits2.TabIndex = 8
        Me.lblUnits2.Text = "in/1000"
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
        Me.tbMin.TabIndex = 5
        Me.tbMin.Value = 0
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
        Me.lblUnits1.TabIndex = 7
        Me.lblUnits1.Text = "in/1000"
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
        Me.tbMax.TabIndex = 2
        Me.tbMax.Value = 0
        '
        'chkIncludeSmall
        '
        Me.chkIncludeSmall.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeSmall.AutoEllipsis = True
        Me.chkIncludeSmall.Location = New System.Drawing.Point(10, 92)
        Me.chkIncludeSmall.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIncludeSmall.Name = "chkIncludeSmall"
        Me.chkIncludeSmall.Size = New System.Drawing.Size(114, 21)
        Me.chkIncludeSmall.TabIndex = 3
        Me.chkIncludeSmall.Text = "Filter smaller than:"
        Me.chkIncludeSmall.UseVisualStyleBackColor = True
        '
        'txtMaxHoleSize
        '
        Me.txtMaxHoleSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMaxHoleSize.Enabled = False
        Me.txtMaxHoleSize.Location = New System.Drawing.Point(140, 23)
        Me.txtMaxHoleSize.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaxHoleSize.Name = "txtMaxHoleSize"
        Me.txtMaxHoleSize.Size = New System.Drawing.Size(64, 20)
        Me.txtMaxHoleSize.TabIndex = 1
        '
        'chkIncludeLarge
        '
        Me.chkIncludeLarge.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeLarge.AutoEllipsis = True
        Me.chkIncludeLarge.Location = New System.Drawing.Point(10, 25)
        Me.chkIncludeLarge.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIncludeLarge.Name = "chkIncludeLarge"
        Me.chkIncludeLarge.Size = New System.Drawing.Size(114, 21)
        Me.chkIncludeLarge.TabIndex = 0
        Me.chkIncludeLarge.Text = "Filter larger than:"
        Me.chkIncludeLarge.UseVisualStyleBackColor = True
        '
        'txtMinHoleSize
        '
        Me.txtMinHoleSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMinHoleSize.Enabled = False
        Me.txtMinHoleSize.Location = New System.Drawing.Point(140, 92)
        Me.txtMinHoleSize.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMinHoleSize.Name = "txtMinHoleSize"
        Me.txtMinHoleSize.Size = New System.Drawing.Size(64, 20)
        Me.txtMinHoleSize.TabIndex = 4
        '
        'gpSizeShape
        '
        Me.gpSizeShape.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpSizeShape.BackColor = System.Drawing.Color.Transparent
        Me.gpSizeShape.Controls.Add(Me.chkNonCircular)
        Me.gpSizeShape.Controls.Add(Me.txtMinHoleSize)
        Me.gpSizeShape.Controls.Add(Me.chkIncludeLarge)
        Me.gpSizeShape.Controls.Add(Me.txtMaxHoleSize)
        Me.gpSizeShape.Controls.Add(Me.chkIncludeSmall)
        Me.gpSizeShape.Controls.Add(Me.tbMax)
        Me.gpSizeShape.Controls.Add(Me.lblUnits1)
        Me.gpSizeShape.Controls.Add(Me.tbMin)
        Me.gpSizeShape.Controls.Add(Me.lblUnits2)
        Me.gpSizeShape.Location = New System.Drawing.Point(4, 3)
        Me.gpSizeShape.Name = "gpSizeShape"
        Me.gpSizeShape.Size = New System.Drawing.Size(252, 167)
        Me.gpSizeShape.TabIndex = 29
        Me.gpSizeShape.TabStop = False
        Me.gpSizeShape.Text = "Filter by size/shape: "
        '
        'chkNonCircular
        '
        Me.chkNonCircular.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkNonCircular.AutoEllipsis = True
        Me.chkNonCircular.Location = New System.Drawing.Point(10, 138)
        Me.chkNonCircular.Margin = New System.Windows.Forms.Padding(4)
        Me.chkNonCircular.Name = "chkNonCircular"
        Me.chkNonCircular.Size = New System.Drawing.Size(239, 21)
        Me.chkNonCircular.TabIndex = 9
        Me.chkNonCircular.Text = "Filter out noncircular holes"
        Me.chkNonCircular.UseVisualStyleBackColor = True
        '
        'clsHoleFilter
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.gpAssociation)
        Me.Controls.Add(Me.gpType)
        Me.Controls.Add(Me.gpSizeShape)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "clsHoleFilter"
        Me.Size = New System.Drawing.Size(260, 490)
        Me.gpType.ResumeLayout(False)
        Me.gpAssociation.ResumeLayout(False)
        Me.gpSizeShape.ResumeLayout(False)
        Me.gpSizeShape.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkFilterTool As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterMtg As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterVia As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterPin As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterMCAD As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterECAD As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterUnowned As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterOther As System.Windows.Forms.CheckBox
    Friend WithEvents gpType As System.Windows.Forms.GroupBox
    Friend WithEvents gpAssociation As System.Windows.Forms.GroupBox
    Friend WithEvents lblUnits2 As System.Windows.Forms.Label
    Friend WithEvents tbMin As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents lblUnits1 As System.Windows.Forms.Label
    Friend WithEvents tbMax As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents chkIncludeSmall As System.Windows.Forms.CheckBox
    Friend WithEvents txtMaxHoleSize As System.Windows.Forms.TextBox
    Friend WithEvents chkIncludeLarge As System.Windows.Forms.CheckBox
    Friend WithEvents txtMinHoleSize As System.Windows.Forms.TextBox
    Friend WithEvents gpSizeShape As System.Windows.Forms.GroupBox
    Friend WithEvents chkNonCircular As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
