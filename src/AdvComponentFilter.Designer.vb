<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdvComponentFilter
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
        Me.tabComponents = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lvRules = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.lblInclude = New System.Windows.Forms.Label()
        Me.chkFilterbyName = New System.Windows.Forms.CheckBox()
        Me.btnDeleteRule = New System.Windows.Forms.Button()
        Me.btnAddRule = New System.Windows.Forms.Button()
        Me.lblMatch = New System.Windows.Forms.Label()
        Me.lblWhere = New System.Windows.Forms.Label()
        Me.cboFilterObjects = New System.Windows.Forms.ComboBox()
        Me.cboFilterType = New System.Windows.Forms.ComboBox()
        Me.txtCriteria = New System.Windows.Forms.TextBox()
        Me.tabAdvanced = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.gpOtherFilters = New System.Windows.Forms.GroupBox()
        Me.chkFilterTop = New System.Windows.Forms.CheckBox()
        Me.chkFilterECAD = New System.Windows.Forms.CheckBox()
        Me.chkFilterBottom = New System.Windows.Forms.CheckBox()
        Me.chkFilterMCAD = New System.Windows.Forms.CheckBox()
        Me.chkFilterPlaced = New System.Windows.Forms.CheckBox()
        Me.chkFilterUnplaced = New System.Windows.Forms.CheckBox()
        Me.gpFilterBySize = New System.Windows.Forms.GroupBox()
        Me.txtMinCptSize = New System.Windows.Forms.TextBox()
        Me.tbMin = New DevComponents.DotNetBar.Controls.Slider()
        Me.txtMaxCptSize = New System.Windows.Forms.TextBox()
        Me.tbMax = New DevComponents.DotNetBar.Controls.Slider()
        Me.lblUnits2 = New System.Windows.Forms.Label()
        Me.lblUnits1 = New System.Windows.Forms.Label()
        Me.chkIncludeSmall = New System.Windows.Forms.CheckBox()
        Me.chkIncludeLarge = New System.Windows.Forms.CheckBox()
        Me.tabBasic = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.tabComponents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabComponents.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.gpOtherFilters.SuspendLayout()
        Me.gpFilterBySize.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabComponents
        '
        Me.tabComponents.BackColor = System.Drawing.Color.Transparent
        Me.tabComponents.CanReorderTabs = True
        Me.tabComponents.Controls.Add(Me.TabControlPanel2)
        Me.tabComponents.Controls.Add(Me.TabControlPanel1)
        Me.tabComponents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabComponents.Location = New System.Drawing.Point(0, 0)
        Me.tabComponents.Name = "tabComponents"
        Me.tabComponents.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabComponents.SelectedTabIndex = 0
        Me.tabComponents.Size = New System.Drawing.Size(260, 400)
        Me.tabComponents.Style = DevComponents.DotNetBar.eTabStripStyle.BlueShadow
        Me.tabComponents.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Bottom
        Me.tabComponents.TabIndex = 25
        Me.tabComponents.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.SingleLineFit
        Me.tabComponents.Tabs.Add(Me.tabBasic)
        Me.tabComponents.Tabs.Add(Me.tabAdvanced)
        Me.tabComponents.Text = "Basic"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.GroupBox1)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(260, 378)
        '
        '
        '
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = -90
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.tabAdvanced
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lvRules)
        Me.GroupBox1.Controls.Add(Me.lblInclude)
        Me.GroupBox1.Controls.Add(Me.chkFilterbyName)
        Me.GroupBox1.Controls.Add(Me.btnDeleteRule)
        Me.GroupBox1.Controls.Add(Me.btnAddRule)
        Me.GroupBox1.Controls.Add(Me.lblMatch)
        Me.GroupBox1.Controls.Add(Me.lblWhere)
        Me.GroupBox1.Controls.Add(Me.cboFilterObjects)
        Me.GroupBox1.Controls.Add(Me.cboFilterType)
        Me.GroupBox1.Controls.Add(Me.txtCriteria)
        Me.GroupBox1.Location = New System.Drawing.Point(1, 5)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(258, 372)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "                                                  "
        '
        'lvRules
        '
        Me.lvRules.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.lvRules.Border.Class = "ListViewBorder"
        Me.lvRules.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lvRules.FullRowSelect = True
        Me.lvRules.Location = New System.Drawing.Point(8, 117)
        Me.lvRules.MultiSelect = False
        Me.lvRules.Name = "lvRules"
        Me.lvRules.Size = New System.Drawing.Size(242, 214)
        Me.lvRules.TabIndex = 16
        Me.lvRules.UseCompatibleStateImageBehavior = False
        Me.lvRules.View = System.Windows.Forms.View.List
        '
        'lblInclude
        '
        Me.lblInclude.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInclude.AutoEllipsis = True
        Me.lblInclude.Location = New System.Drawing.Point(8, 27)
        Me.lblInclude.Name = "lblInclude"
        Me.lblInclude.Size = New System.Drawing.Size(150, 21)
        Me.lblInclude.TabIndex = 30
        Me.lblInclude.Text = "Include / Exclude:"
        Me.lblInclude.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkFilterbyName
        '
        Me.chkFilterbyName.AutoSize = True
        Me.chkFilterbyName.Location = New System.Drawing.Point(7, 0)
        Me.chkFilterbyName.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterbyName.Name = "chkFilterbyName"
        Me.chkFilterbyName.Size = New System.Drawing.Size(165, 17)
        Me.chkFilterbyName.TabIndex = 12
        Me.chkFilterbyName.Text = "Filter components using rules:"
        Me.chkFilterbyName.UseVisualStyleBackColor = True
        '
        'btnDeleteRule
        '
        Me.btnDeleteRule.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteRule.Location = New System.Drawing.Point(160, 338)
        Me.btnDeleteRule.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDeleteRule.Name = "btnDeleteRule"
        Me.btnDeleteRule.Size = New System.Drawing.Size(90, 23)
        Me.btnDeleteRule.TabIndex = 18
        Me.btnDeleteRule.Text = "&Delete rule"
        Me.btnDeleteRule.UseVisualStyleBackColor = True
        '
        'btnAddRule
        '
        Me.btnAddRule.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddRule.Location = New System.Drawing.Point(68, 338)
        Me.btnAddRule.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAddRule.Name = "btnAddRule"
        Me.btnAddRule.Size = New System.Drawing.Size(90, 23)
        Me.btnAddRule.TabIndex = 17
        Me.btnAddRule.Text = "&Add rule"
        Me.btnAddRule.UseVisualStyleBackColor = True
        '
        'lblMatch
        '
        Me.lblMatch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMatch.AutoEllipsis = True
        Me.lblMatch.Location = New System.Drawing.Point(6, 85)
        Me.lblMatch.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMatch.Name = "lblMatch"
        Me.lblMatch.Size = New System.Drawing.Size(152, 21)
        Me.lblMatch.TabIndex = 29
        Me.lblMatch.Text = "Filter Criteria:"
        Me.lblMatch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWhere
        '
        Me.lblWhere.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWhere.AutoEllipsis = True
        Me.lblWhere.Location = New System.Drawing.Point(3, 56)
        Me.lblWhere.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWhere.Name = "lblWhere"
        Me.lblWhere.Size = New System.Drawing.Size(155, 21)
        Me.lblWhere.TabIndex = 28
        Me.lblWhere.Text = "Filter Attribute:"
        Me.lblWhere.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboFilterObjects
        '
        Me.cboFilterObjects.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFilterObjects.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterObjects.FormattingEnabled = True
        Me.cboFilterObjects.Location = New System.Drawing.Point(165, 57)
        Me.cboFilterObjects.Margin = New System.Windows.Forms.Padding(4)
        Me.cboFilterObjects.Name = "cboFilterObjects"
        Me.cboFilterObjects.Size = New System.Drawing.Size(85, 21)
        Me.cboFilterObjects.TabIndex = 14
        '
        'cboFilterType
        '
        Me.cboFilterType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFilterType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterType.FormattingEnabled = True
        Me.cboFilterType.Location = New System.Drawing.Point(165, 28)
        Me.cboFilterType.Margin = New System.Windows.Forms.Padding(4)
        Me.cboFilterType.Name = "cboFilterType"
        Me.cboFilterType.Size = New System.Drawing.Size(85, 21)
        Me.cboFilterType.TabIndex = 13
        '
        'txtCriteria
        '
        Me.txtCriteria.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCriteria.Location = New System.Drawing.Point(165, 86)
        Me.txtCriteria.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCriteria.Name = "txtCriteria"
        Me.txtCriteria.Size = New System.Drawing.Size(85, 20)
        Me.txtCriteria.TabIndex = 15
        Me.txtCriteria.Text = "R*"
        '
        'tabAdvanced
        '
        Me.tabAdvanced.AttachedControl = Me.TabControlPanel2
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Text = "Advanced"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.gpOtherFilters)
        Me.TabControlPanel1.Controls.Add(Me.gpFilterBySize)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(260, 378)
        '
        '
        '
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = -90
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.tabBasic
        Me.TabControlPanel1.Text = "Advanced"
        '
        'gpOtherFilters
        '
        Me.gpOtherFilters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpOtherFilters.BackColor = System.Drawing.Color.Transparent
        Me.gpOtherFilters.Controls.Add(Me.chkFilterTop)
        Me.gpOtherFilters.Controls.Add(Me.chkFilterECAD)
        Me.gpOtherFilters.Controls.Add(Me.chkFilterBottom)
        Me.gpOtherFilters.Controls.Add(Me.chkFilterMCAD)
        Me.gpOtherFilters.Controls.Add(Me.chkFilterPlaced)
        Me.gpOtherFilters.Controls.Add(Me.chkFilterUnplaced)
        Me.gpOtherFilters.Location = New System.Drawing.Point(4, 160)
        Me.gpOtherFilters.Name = "gpOtherFilters"
        Me.gpOtherFilters.Size = New System.Drawing.Size(252, 187)
        Me.gpOtherFilters.TabIndex = 26
        Me.gpOtherFilters.TabStop = False
        Me.gpOtherFilters.Text = "Other filters: "
        '
        'chkFilterTop
        '
        Me.chkFilterTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterTop.AutoEllipsis = True
        Me.chkFilterTop.BackColor = System.Drawing.Color.Transparent
        Me.chkFilterTop.Location = New System.Drawing.Point(10, 25)
        Me.chkFilterTop.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterTop.Name = "chkFilterTop"
        Me.chkFilterTop.Size = New System.Drawing.Size(237, 21)
        Me.chkFilterTop.TabIndex = 12
        Me.chkFilterTop.Text = "On the TOP of the board"
        Me.chkFilterTop.UseVisualStyleBackColor = False
        '
        'chkFilterECAD
        '
        Me.chkFilterECAD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterECAD.AutoEllipsis = True
        Me.chkFilterECAD.BackColor = System.Drawing.Color.Transparent
        Me.chkFilterECAD.Location = New System.Drawing.Point(10, 150)
        Me.chkFilterECAD.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterECAD.Name = "chkFilterECAD"
        Me.chkFilterECAD.Size = New System.Drawing.Size(237, 21)
        Me.chkFilterECAD.TabIndex = 17
        Me.chkFilterECAD.Text = "That are associated with ECAD"
        Me.chkFilterECAD.UseVisualStyleBackColor = False
        '
        'chkFilterBottom
        '
        Me.chkFilterBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterBottom.AutoEllipsis = True
        Me.chkFilterBottom.BackColor = System.Drawing.Color.Transparent
        Me.chkFilterBottom.Location = New System.Drawing.Point(10, 50)
        Me.chkFilterBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterBottom.Name = "chkFilterBottom"
        Me.chkFilterBottom.Size = New System.Drawing.Size(237, 21)
        Me.chkFilterBottom.TabIndex = 13
        Me.chkFilterBottom.Text = "On the BOTTOM of  the board"
        Me.chkFilterBottom.UseVisualStyleBackColor = False
        '
        'chkFilterMCAD
        '
        Me.chkFilterMCAD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterMCAD.AutoEllipsis = True
        Me.chkFilterMCAD.BackColor = System.Drawing.Color.Transparent
        Me.chkFilterMCAD.Location = New System.Drawing.Point(10, 125)
        Me.chkFilterMCAD.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterMCAD.Name = "chkFilterMCAD"
        Me.chkFilterMCAD.Size = New System.Drawing.Size(237, 21)
        Me.chkFilterMCAD.TabIndex = 16
        Me.chkFilterMCAD.Text = "That are associated with MCAD"
        Me.chkFilterMCAD.UseVisualStyleBackColor = False
        '
        'chkFilterPlaced
        '
        Me.chkFilterPlaced.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterPlaced.AutoEllipsis = True
        Me.chkFilterPlaced.BackColor = System.Drawing.Color.Transparent
        Me.chkFilterPlaced.Location = New System.Drawing.Point(10, 75)
        Me.chkFilterPlaced.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterPlaced.Name = "chkFilterPlaced"
        Me.chkFilterPlaced.Size = New System.Drawing.Size(239, 21)
        Me.chkFilterPlaced.TabIndex = 14
        Me.chkFilterPlaced.Text = "That are PLACED"
        Me.chkFilterPlaced.UseVisualStyleBackColor = False
        '
        'chkFilterUnplaced
        '
        Me.chkFilterUnplaced.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterUnplaced.AutoEllipsis = True
        Me.chkFilterUnplaced.BackColor = System.Drawing.Color.Transparent
        Me.chkFilterUnplaced.Location = New System.Drawing.Point(10, 100)
        Me.chkFilterUnplaced.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFilterUnplaced.Name = "chkFilterUnplaced"
        Me.chkFilterUnplaced.Size = New System.Drawing.Size(237, 21)
        Me.chkFilterUnplaced.TabIndex = 15
        Me.chkFilterUnplaced.Text = "That are UNPLACED"
        Me.chkFilterUnplaced.UseVisualStyleBackColor = False
        '
        'gpFilterBySize
        '
        Me.gpFilterBySize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpFilterBySize.BackColor = System.Drawing.Color.Transparent
        Me.gpFilterBySize.Controls.Add(Me.txtMinCptSize)
        Me.gpFilterBySize.Controls.Add(Me.tbMin)
        Me.gpFilterBySize.Controls.Add(Me.txtMaxCptSize)
        Me.gpFilterBySize.Controls.Add(Me.tbMax)
        Me.gpFilterBySize.Controls.Add(Me.lblUnits2)
        Me.gpFilterBySize.Controls.Add(Me.lblUnits1)
        Me.gpFilterBySize.Controls.Add(Me.chkIncludeSmall)
        Me.gpFilterBySize.Controls.Add(Me.chkIncludeLarge)
        Me.gpFilterBySize.Location = New System.Drawing.Point(4, 3)
        Me.gpFilterBySize.Name = "gpFilterBySize"
        Me.gpFilterBySize.Size = New System.Drawing.Size(252, 150)
        Me.gpFilterBySize.TabIndex = 28
        Me.gpFilterBySize.TabStop = False
        Me.gpFilterBySize.Text = "Filter by size: "
        '
        'txtMinCptSize
        '
        Me.txtMinCptSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMinCptSize.Enabled = False
        Me.txtMinCptSize.Location = New System.Drawing.Point(140, 23)
        Me.txtMinCptSize.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMinCptSize.Name = "txtMinCptSize"
        Me.txtMinCptSize.Size = New System.Drawing.Size(64, 20)
        Me.txtMinCptSize.TabIndex = 30
        '
        'tbMin
        '
        Me.tbMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMin.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.tbMin.BackgroundStyle.Class = ""
        Me.tbMin.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbMin.CallBasePaintBackground = True
        Me.tbMin.Enabled = False
        Me.tbMin.LabelVisible = False
        Me.tbMin.Location = New System.Drawing.Point(121, 43)
        Me.tbMin.Name = "tbMin"
        Me.tbMin.Size = New System.Drawing.Size(100, 23)
        Me.tbMin.TabIndex = 31
        Me.tbMin.Value = 0
        '
        'txtMaxCptSize
        '
        Me.txtMaxCptSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMaxCptSize.Enabled = False
        Me.txtMaxCptSize.Location = New System.Drawing.Point(140, 92)
        Me.txtMaxCptSize.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaxCptSize.Name = "txtMaxCptSize"
        Me.txtMaxCptSize.Size = New System.Drawing.Size(64, 20)
        Me.txtMaxCptSize.TabIndex = 33
        '
        'tbMax
        '
        Me.tbMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMax.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.tbMax.BackgroundStyle.Class = ""
        Me.tbMax.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbMax.CallBasePaintBackground = True
        Me.tbMax.Enabled = False
        Me.tbMax.LabelVisible = False
        Me.tbMax.Location = New System.Drawing.Point(121, 112)
        Me.tbMax.Name = "tbMax"
        Me.tbMax.Size = New System.Drawing.Size(100, 23)
        Me.tbMax.TabIndex = 34
        Me.tbMax.Value = 0
        '
        'lblUnits2
        '
        Me.lblUnits2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUnits2.AutoSize = True
        Me.lblUnits2.BackColor = System.Drawing.Color.Transparent
        Me.lblUnits2.Enabled = False
        Me.lblUnits2.Location = New System.Drawing.Point(205, 95)
        Me.lblUnits2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUnits2.Name = "lblUnits2"
        Me.lblUnits2.Size = New System.Drawing.Size(44, 13)
        Me.lblUnits2.TabIndex = 36
        Me.lblUnits2.Text = "in/1000"
        '
        'lblUnits1
        '
        Me.lblUnits1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUnits1.AutoSize = True
        Me.lblUnits1.BackColor = System.Drawing.Color.Transparent
        Me.lblUnits1.Enabled = False
        Me.lblUnits1.Location = New System.Drawing.Point(205, 27)
        Me.lblUnits1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUnits1.Name = "lblUnits1"
        Me.lblUnits1.Size = New System.Drawing.Size(44, 13)
        Me.lblUnits1.TabIndex = 35
        Me.lblUnits1.Text = "in/1000"
        '
        'chkIncludeSmall
        '
        Me.chkIncludeSmall.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeSmall.AutoEllipsis = True
        Me.chkIncludeSmall.BackColor = System.Drawing.Color.Transparent
        Me.chkIncludeSmall.Location = New System.Drawing.Point(10, 25)
        Me.chkIncludeSmall.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIncludeSmall.Name = "chkIncludeSmall"
        Me.chkIncludeSmall.Size = New System.Drawing.Size(126, 21)
        Me.chkIncludeSmall.TabIndex = 29
        Me.chkIncludeSmall.Text = "Shorter than:"
        Me.chkIncludeSmall.UseVisualStyleBackColor = False
        '
        'chkIncludeLarge
        '
        Me.chkIncludeLarge.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeLarge.AutoEllipsis = True
        Me.chkIncludeLarge.BackColor = System.Drawing.Color.Transparent
        Me.chkIncludeLarge.Location = New System.Drawing.Point(10, 92)
        Me.chkIncludeLarge.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIncludeLarge.Name = "chkIncludeLarge"
        Me.chkIncludeLarge.Size = New System.Drawing.Size(126, 21)
        Me.chkIncludeLarge.TabIndex = 32
        Me.chkIncludeLarge.Text = "Taller than:"
        Me.chkIncludeLarge.UseVisualStyleBackColor = False
        '
        'tabBasic
        '
        Me.tabBasic.AttachedControl = Me.TabControlPanel1
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.Text = "Basic"
        '
        'AdvComponentFilter
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.tabComponents)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "AdvComponentFilter"
        Me.Size = New System.Drawing.Size(260, 400)
        CType(Me.tabComponents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabComponents.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControlPanel1.ResumeLayout(False)
        Me.gpOtherFilters.ResumeLayout(False)
        Me.gpFilterBySize.ResumeLayout(False)
        Me.gpFilterBySize.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabComponents As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tabBasic As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblInclude As System.Windows.Forms.Label
    Friend WithEvents chkFilterbyName As System.Windows.Forms.CheckBox
    Friend WithEvents btnDeleteRule As System.Windows.Forms.Button
    Friend WithEvents btnAddRule As System.Windows.Forms.Button
    Friend WithEvents lblMatch As System.Windows.Forms.Label
    Friend WithEvents lblWhere As System.Windows.Forms.Label
    Friend WithEvents cboFilterObjects As System.Windows.Forms.ComboBox
    Friend WithEvents cboFilterType As System.Windows.Forms.ComboBox
    Friend WithEvents txtCriteria As System.Windows.Forms.TextBox
    Friend WithEvents tabAdvanced As DevComponents.DotNetBar.TabItem
    Friend WithEvents lvRules As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents gpOtherFilters As System.Windows.Forms.GroupBox
    Friend WithEvents chkFilterTop As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterECAD As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterBottom As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterMCAD As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterPlaced As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterUnplaced As System.Windows.Forms.CheckBox
    Friend WithEvents gpFilterBySize As System.Windows.Forms.GroupBox
    Friend WithEvents txtMinCptSize As System.Windows.Forms.TextBox
    Friend WithEvents tbMin As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents txtMaxCptSize As System.Windows.Forms.TextBox
    Friend WithEvents tbMax As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents lblUnits2 As System.Windows.Forms.Label
    Friend WithEvents lblUnits1 As System.Windows.Forms.Label
    Friend WithEvents chkIncludeSmall As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeLarge As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
