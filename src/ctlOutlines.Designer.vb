<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctlOutlines
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chkCutouts = New System.Windows.Forms.CheckBox()
        Me.TabControl2 = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.lblKeepouts = New System.Windows.Forms.Label()
        Me.chkHoleKeepouts = New System.Windows.Forms.CheckBox()
        Me.chkSilkKeepouts = New System.Windows.Forms.CheckBox()
        Me.chkRouteKeepouts = New System.Windows.Forms.CheckBox()
        Me.chkTestPKeepouts = New System.Windows.Forms.CheckBox()
        Me.chkCompKeepouts = New System.Windows.Forms.CheckBox()
        Me.chkTraceKeepouts = New System.Windows.Forms.CheckBox()
        Me.chkViaKeepouts = New System.Windows.Forms.CheckBox()
        Me.chkSoldermaskKeepout = New System.Windows.Forms.CheckBox()
        Me.tabKeepouts = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.lblKeepins = New System.Windows.Forms.Label()
        Me.chkCompKeepIns = New System.Windows.Forms.CheckBox()
        Me.chkRouteKeepIns = New System.Windows.Forms.CheckBox()
        Me.tabKeepins = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel()
        Me.chkPlacementGroup = New System.Windows.Forms.CheckBox()
        Me.chkUserArea = New System.Windows.Forms.CheckBox()
        Me.lblOutlines = New System.Windows.Forms.Label()
        Me.chkOtherOutlines = New System.Windows.Forms.CheckBox()
        Me.tabOutlines = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.lblCutouts = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.TabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkCutouts
        '
        Me.chkCutouts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCutouts.AutoEllipsis = True
        Me.chkCutouts.Location = New System.Drawing.Point(9, 26)
        Me.chkCutouts.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCutouts.Name = "chkCutouts"
        Me.chkCutouts.Size = New System.Drawing.Size(206, 21)
        Me.chkCutouts.TabIndex = 0
        Me.chkCutouts.Text = "Filter out Board Cutouts"
        Me.chkCutouts.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.BackColor = System.Drawing.Color.Transparent
        Me.TabControl2.CanReorderTabs = True
        Me.TabControl2.Controls.Add(Me.TabControlPanel1)
        Me.TabControl2.Controls.Add(Me.TabControlPanel2)
        Me.TabControl2.Controls.Add(Me.TabControlPanel3)
        Me.TabControl2.Location = New System.Drawing.Point(0, 52)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl2.SelectedTabIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(220, 248)
        Me.TabControl2.Style = DevComponents.DotNetBar.eTabStripStyle.Metro
        Me.TabControl2.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Bottom
        Me.TabControl2.TabIndex = 3
        Me.TabControl2.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl2.Tabs.Add(Me.tabKeepouts)
        Me.TabControl2.Tabs.Add(Me.tabKeepins)
        Me.TabControl2.Tabs.Add(Me.tabOutlines)
        Me.TabControl2.Text = "TabControl2"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlPanel1.Controls.Add(Me.lblKeepouts)
        Me.TabControlPanel1.Controls.Add(Me.chkHoleKeepouts)
        Me.TabControlPanel1.Controls.Add(Me.chkSilkKeepouts)
        Me.TabControlPanel1.Controls.Add(Me.chkRouteKeepouts)
        Me.TabControlPanel1.Controls.Add(Me.chkTestPKeepouts)
        Me.TabControlPanel1.Controls.Add(Me.chkCompKeepouts)
        Me.TabControlPanel1.Controls.Add(Me.chkTraceKeepouts)
        Me.TabControlPanel1.Controls.Add(Me.chkViaKeepouts)
        Me.TabControlPanel1.Controls.Add(Me.chkSoldermaskKeepout)
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(220, 226)
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = -90
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.tabKeepouts
        '
        'lblKeepouts
        '
        Me.lblKeepouts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblKeepouts.AutoEllipsis = True
        Me.lblKeepouts.BackColor = System.Drawing.Color.Transparent
        Me.lblKeepouts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKeepouts.Location = New System.Drawing.Point(4, 9)
        Me.lblKeepouts.Name = "lblKeepouts"
        Me.lblKeepouts.Size = New System.Drawing.Size(211, 13)
        Me.lblKeepouts.TabIndex = 30
        Me.lblKeepouts.Text = "Filter out Keep-Out Areas:"
        '
        'chkHoleKeepouts
        '
        Me.chkHoleKeepouts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHoleKeepouts.AutoEllipsis = True
        Me.chkHoleKeepouts.BackColor = System.Drawing.Color.Transparent
        Me.chkHoleKeepouts.Location = New System.Drawing.Point(9, 131)
        Me.chkHoleKeepouts.Margin = New System.Windows.Forms.Padding(4)
        Me.chkHoleKeepouts.Name = "chkHoleKeepouts"
        Me.chkHoleKeepouts.Size = New System.Drawing.Size(203, 21)
        Me.chkHoleKeepouts.TabIndex = 13
        Me.chkHoleKeepouts.Text = "Hole Keep-Out Areas"
        Me.chkHoleKeepouts.UseVisualStyleBackColor = False
        '
        'chkSilkKeepouts
        '
        Me.chkSilkKeepouts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSilkKeepouts.AutoEllipsis = True
        Me.chkSilkKeepouts.BackColor = System.Drawing.Color.Transparent
        Me.chkSilkKeepouts.Location = New System.Drawing.Point(9, 156)
        Me.chkSilkKeepouts.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSilkKeepouts.Name = "chkSilkKeepouts"
        Me.chkSilkKeepouts.Size = New System.Drawing.Size(203, 21)
        Me.chkSilkKeepouts.TabIndex = 14
        Me.chkSilkKeepouts.Text = "Silkscreen Keep-Out Areas"
        Me.chkSilkKeepouts.UseVisualStyleBackColor = False
        '
        'chkRouteKeepouts
        '
        Me.chkRouteKeepouts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRouteKeepouts.AutoEllipsis = True
        Me.chkRouteKeepouts.BackColor = System.Drawing.Color.Transparent
        Me.chkRouteKeepouts.Location = New System.Drawing.Point(9, 56)
        Me.chkRouteKeepouts.Margin = New System.Windows.Forms.Padding(4)
        Me.chkRouteKeepouts.Name = "chkRouteKeepouts"
        Me.chkRouteKeepouts.Size = New System.Drawing.Size(203, 21)
        Me.chkRouteKeepouts.TabIndex = 10
        Me.chkRouteKeepouts.Text = "Routing Keep-Out Areas:"
        Me.chkRouteKeepouts.UseVisualStyleBackColor = False
        '
        'chkTestPKeepouts
        '
        Me.chkTestPKeepouts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTestPKeepouts.AutoEllipsis = True
        Me.chkTestPKeepouts.BackColor = System.Drawing.Color.Transparent
        Me.chkTestPKeepouts.Location = New System.Drawing.Point(9, 181)
        Me.chkTestPKeepouts.Margin = New System.Windows.Forms.Padding(4)
        Me.chkTestPKeepouts.Name = "chkTestPKeepouts"
        Me.chkTestPKeepouts.Size = New System.Drawing.Size(203, 21)
        Me.chkTestPKeepouts.TabIndex = 15
        Me.chkTestPKeepouts.Text = "Testpoint Keep-Out Areas"
        Me.chkTestPKeepouts.UseVisualStyleBackColor = False
        '
        'chkCompKeepouts
        '
        Me.chkCompKeepouts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCompKeepouts.AutoEllipsis = True
        Me.chkCompKeepouts.BackColor = System.Drawing.Color.Transparent
        Me.chkCompKeepouts.Location = New System.Drawing.Point(9, 31)
        Me.chkCompKeepouts.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCompKeepouts.Name = "chkCompKeepouts"
        Me.chkCompKeepouts.Size = New System.Drawing.Size(203, 21)
        Me.chkCompKeepouts.TabIndex = 9
        Me.chkCompKeepouts.Text = "Component Keep-Out Areas"
        Me.chkCompKeepouts.UseVisualStyleBackColor = False
        '
        'chkTraceKeepouts
        '
        Me.chkTraceKeepouts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTraceKeepouts.AutoEllipsis = True
        Me.chkTraceKeepouts.BackColor = System.Drawing.Color.Transparent
        Me.chkTraceKeepouts.Location = New System.Drawing.Point(33, 106)
        Me.chkTraceKeepouts.Margin = New System.Windows.Forms.Padding(4)
        Me.chkTraceKeepouts.Name = "chkTraceKeepouts"
        Me.chkTraceKeepouts.Size = New System.Drawing.Size(182, 21)
        Me.chkTraceKeepouts.TabIndex = 12
        Me.chkTraceKeepouts.Text = "Trace Keep-Out Areas"
        Me.chkTraceKeepouts.UseVisualStyleBackColor = False
        '
        'chkViaKeepouts
        '
        Me.chkViaKeepouts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkViaKeepouts.AutoEllipsis = True
        Me.chkViaKeepouts.BackColor = System.Drawing.Color.Transparent
        Me.chkViaKeepouts.Location = New System.Drawing.Point(33, 81)
        Me.chkViaKeepouts.Margin = New System.Windows.Forms.Padding(4)
        Me.chkViaKeepouts.Name = "chkViaKeepouts"
        Me.chkViaKeepouts.Size = New System.Drawing.Size(182, 21)
        Me.chkViaKeepouts.TabIndex = 11
        Me.chkViaKeepouts.Text = "Via Keep-Out Areas"
        Me.chkViaKeepouts.UseVisualStyleBackColor = False
        '
        'chkSoldermaskKeepout
        '
        Me.chkSoldermaskKeepout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSoldermaskKeepout.AutoEllipsis = True
        Me.chkSoldermaskKeepout.BackColor = System.Drawing.Color.Transparent
        Me.chkSoldermaskKeepout.Location = New System.Drawing.Point(9, 206)
        Me.chkSoldermaskKeepout.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSoldermaskKeepout.Name = "chkSoldermaskKeepout"
        Me.chkSoldermaskKeepout.Size = New System.Drawing.Size(203, 21)
        Me.chkSoldermaskKeepout.TabIndex = 32
        Me.chkSoldermaskKeepout.Text = "Soldermask Group Areas"
        Me.chkSoldermaskKeepout.UseVisualStyleBackColor = False
        '
        'tabKeepouts
        '
        Me.tabKeepouts.AttachedControl = Me.TabControlPanel1
        Me.tabKeepouts.Name = "tabKeepouts"
        Me.tabKeepouts.Text = "Keep Out Areas"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.lblKeepins)
        Me.TabControlPanel2.Controls.Add(Me.chkCompKeepIns)
        Me.TabControlPanel2.Controls.Add(Me.chkRouteKeepIns)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(220, 226)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = -90
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.tabKeepins
        '
        'lblKeepins
        '
        Me.lblKeepins.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblKeepins.AutoEllipsis = True
        Me.lblKeepins.BackColor = System.Drawing.Color.Transparent
        Me.lblKeepins.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKeepins.Location = New System.Drawing.Point(4, 9)
        Me.lblKeepins.Name = "lblKeepins"
        Me.lblKeepins.Size = New System.Drawing.Size(211, 21)
        Me.lblKeepins.TabIndex = 31
        Me.lblKeepins.Text = "Filter out Keep-In Areas:"
        '
        'chkCompKeepIns
        '
        Me.chkCompKeepIns.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCompKeepIns.AutoEllipsis = True
        Me.chkCompKeepIns.BackColor = System.Drawing.Color.Transparent
        Me.chkCompKeepIns.Location = New System.Drawing.Point(9, 56)
        Me.chkCompKeepIns.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCompKeepIns.Name = "chkCompKeepIns"
        Me.chkCompKeepIns.Size = New System.Drawing.Size(203, 21)
        Me.chkCompKeepIns.TabIndex = 12
        Me.chkCompKeepIns.Text = "Component Keep-In Areas"
        Me.chkCompKeepIns.UseVisualStyleBackColor = False
        '
        'chkRouteKeepIns
        '
        Me.chkRouteKeepIns.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRouteKeepIns.AutoEllipsis = True
        Me.chkRouteKeepIns.BackColor = System.Drawing.Color.Transparent
        Me.chkRouteKeepIns.Location = New System.Drawing.Point(9, 31)
        Me.chkRouteKeepIns.Margin = New System.Windows.Forms.Padding(4)
        Me.chkRouteKeepIns.Name = "chkRouteKeepIns"
        Me.chkRouteKeepIns.Size = New System.Drawing.Size(203, 21)
        Me.chkRouteKeepIns.TabIndex = 11
        Me.chkRouteKeepIns.Text = "Routing Keep-In Areas"
        Me.chkRouteKeepIns.UseVisualStyleBackColor = False
        '
        'tabKeepins
        '
        Me.tabKeepins.AttachedControl = Me.TabControlPanel2
        Me.tabKeepins.Name = "tabKeepins"
        Me.tabKeepins.Text = "Keep In Areas"
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.chkUserArea)
        Me.TabControlPanel3.Controls.Add(Me.chkPlacementGroup)
        Me.TabControlPanel3.Controls.Add(Me.lblOutlines)
        Me.TabControlPanel3.Controls.Add(Me.chkOtherOutlines)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(220, 226)
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.Style.GradientAngle = -90
        Me.TabControlPanel3.TabIndex = 3
        Me.TabControlPanel3.TabItem = Me.tabOutlines
        '
        'chkUserArea
        '
        Me.chkUserArea.Visible = False
        '
        'chkPlacementGroup
        '
        Me.chkPlacementGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPlacementGroup.AutoEllipsis = True
        Me.chkPlacementGroup.BackColor = System.Drawing.Color.Transparent
        Me.chkPlacementGroup.Location = New System.Drawing.Point(9, 31)
        Me.chkPlacementGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPlacementGroup.Name = "chkPlacementGroup"
        Me.chkPlacementGroup.Size = New System.Drawing.Size(203, 21)
        Me.chkPlacementGroup.TabIndex = 32
        Me.chkPlacementGroup.Text = "Placement Group Areas"
        Me.chkPlacementGroup.UseVisualStyleBackColor = False
        '
        'lblOutlines
        '
        Me.lblOutlines.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutlines.AutoEllipsis = True
        Me.lblOutlines.BackColor = System.Drawing.Color.Transparent
        Me.lblOutlines.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutlines.Location = New System.Drawing.Point(4, 9)
        Me.lblOutlines.Name = "lblOutlines"
        Me.lblOutlines.Size = New System.Drawing.Size(211, 21)
        Me.lblOutlines.TabIndex = 31
        Me.lblOutlines.Text = "Filter out Other Outlines:"
        '
        'chkOtherOutlines
        '
        Me.chkOtherOutlines.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOtherOutlines.AutoEllipsis = True
        Me.chkOtherOutlines.BackColor = System.Drawing.Color.Transparent
        Me.chkOtherOutlines.Location = New System.Drawing.Point(9, 57)
        Me.chkOtherOutlines.Margin = New System.Windows.Forms.Padding(4)
        Me.chkOtherOutlines.Name = "chkOtherOutlines"
        Me.chkOtherOutlines.Size = New System.Drawing.Size(203, 21)
        Me.chkOtherOutlines.TabIndex = 12
        Me.chkOtherOutlines.Text = "Other Outline Types"
        Me.chkOtherOutlines.UseVisualStyleBackColor = False
        '
        'tabOutlines
        '
        Me.tabOutlines.AttachedControl = Me.TabControlPanel3
        Me.tabOutlines.Name = "tabOutlines"
        Me.tabOutlines.Text = "Other Outlines"
        '
        'lblCutouts
        '
        Me.lblCutouts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCutouts.AutoEllipsis = True
        Me.lblCutouts.BackColor = System.Drawing.Color.Transparent
        Me.lblCutouts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCutouts.Location = New System.Drawing.Point(4, 6)
        Me.lblCutouts.Name = "lblCutouts"
        Me.lblCutouts.Size = New System.Drawing.Size(211, 21)
        Me.lblCutouts.TabIndex = 29
        Me.lblCutouts.Text = "Filter out Board Cutouts:"
        '
        'ctlOutlines
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.chkCutouts)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.lblCutouts)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "ctlOutlines"
        Me.Size = New System.Drawing.Size(220, 300)
        CType(Me.TabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        Me.TabControlPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkCutouts As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl2 As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents chkOtherOutlines As System.Windows.Forms.CheckBox
    Friend WithEvents tabOutlines As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents chkCompKeepIns As System.Windows.Forms.CheckBox
    Friend WithEvents chkRouteKeepIns As System.Windows.Forms.CheckBox
    Friend WithEvents tabKeepins As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents chkHoleKeepouts As System.Windows.Forms.CheckBox
    Friend WithEvents chkSilkKeepouts As System.Windows.Forms.CheckBox
    Friend WithEvents chkRouteKeepouts As System.Windows.Forms.CheckBox
    Friend WithEvents chkTestPKeepouts As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompKeepouts As System.Windows.Forms.CheckBox
    Friend WithEvents chkTraceKeepouts As System.Windows.Forms.CheckBox
    Friend WithEvents chkViaKeepouts As System.Windows.Forms.CheckBox
    Friend WithEvents chkSoldermaskKeepout As System.Windows.Forms.CheckBox
    Friend WithEvents tabKeepouts As DevComponents.DotNetBar.TabItem
    Friend WithEvents lblCutouts As System.Windows.Forms.Label
    Friend WithEvents lblKeepouts As System.Windows.Forms.Label
    Friend WithEvents lblKeepins As System.Windows.Forms.Label
    Friend WithEvents lblOutlines As System.Windows.Forms.Label
    Friend WithEvents chkPlacementGroup As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkUserArea As System.Windows.Forms.CheckBox
End Class
