<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlTextFilter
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
        Me.txtFilterIn = New System.Windows.Forms.TextBox()
        Me.txtFilterOut = New System.Windows.Forms.TextBox()
        Me.chkExcludeText = New System.Windows.Forms.CheckBox()
        Me.chkIncludeText = New System.Windows.Forms.CheckBox()
        Me.gpSize = New System.Windows.Forms.GroupBox()
        Me.txtMinTextSize = New System.Windows.Forms.TextBox()
        Me.txtMaxTextSize = New System.Windows.Forms.TextBox()
        Me.tbMax = New DevComponents.DotNetBar.Controls.Slider()
        Me.tbMin = New DevComponents.DotNetBar.Controls.Slider()
        Me.lblUnits2 = New System.Windows.Forms.Label()
        Me.lblUnits1 = New System.Windows.Forms.Label()
        Me.chkIncludeSmall = New System.Windows.Forms.CheckBox()
        Me.chkIncludeLarge = New System.Windows.Forms.CheckBox()
        Me.gpText = New System.Windows.Forms.GroupBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gpSize.SuspendLayout()
        Me.gpText.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFilterIn
        '
        Me.txtFilterIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilterIn.Enabled = False
        Me.txtFilterIn.Location = New System.Drawing.Point(183, 50)
        Me.txtFilterIn.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFilterIn.Name = "txtFilterIn"
        Me.txtFilterIn.Size = New System.Drawing.Size(63, 20)
        Me.txtFilterIn.TabIndex = 9
        '
        'txtFilterOut
        '
        Me.txtFilterOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilterOut.Enabled = False
        Me.txtFilterOut.Location = New System.Drawing.Point(183, 25)
        Me.txtFilterOut.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFilterOut.Name = "txtFilterOut"
        Me.txtFilterOut.Size = New System.Drawing.Size(63, 20)
        Me.txtFilterOut.TabIndex = 7
        '
        'chkExcludeText
        '
        Me.chkExcludeText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkExcludeText.AutoEllipsis = True
        Me.chkExcludeText.Location = New System.Drawing.Point(10, 50)
        Me.chkExcludeText.Margin = New System.Windows.Forms.Padding(4)
        Me.chkExcludeText.Name = "chkExcludeText"
        Me.chkExcludeText.Size = New System.Drawing.Size(173, 21)
        Me.chkExcludeText.TabIndex = 8
        Me.chkExcludeText.Text = "That don't contain:"
        Me.chkExcludeText.UseVisualStyleBackColor = True
        '
        'chkIncludeText
        '
        Me.chkIncludeText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeText.AutoEllipsis = True
        Me.chkIncludeText.Location = New System.Drawing.Point(10, 25)
        Me.chkIncludeText.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIncludeText.Name = "chkIncludeText"
        Me.chkIncludeText.Size = New System.Drawing.Size(137, 21)
        Me.chkIncludeText.TabIndex = 6
        Me.chkIncludeText.Text = "That contain:"
        Me.chkIncludeText.UseVisualStyleBackColor = True
        '
        'gpSize
        '
        Me.gpSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpSize.BackColor = System.Drawing.Color.Transparent
        Me.gpSize.Controls.Add(Me.txtMinTextSize)
        Me.gpSize.Controls.Add(Me.txtMaxTextSize)
        Me.gpSize.Controls.Add(Me.tbMax)
        Me.gpSize.Controls.Add(Me.tbMin)
        Me.gpSize.Controls.Add(Me.lblUnits2)
        Me.gpSize.Controls.Add(Me.lblUnits1)
        Me.gpSize.Controls.Add(Me.chkIncludeSmall)
        Me.gpSize.Controls.Add(Me.chkIncludeLarge)
        Me.gpSize.Location = New System.Drawing.Point(4, 3)
        Me.gpSize.Name = "gpSize"
        Me.gpSize.Size = New System.Drawing.Size(252, 150)
        Me.gpSize.TabIndex = 10
        Me.gpSize.TabStop = False
        Me.gpSize.Text = "Filter by size: "
        '
        'txtMinTextSize
        '
        Me.txtMinTextSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMinTextSize.Enabled = False
        Me.txtMinTextSize.Location = New System.Drawing.Point(140, 23)
        Me.txtMinTextSize.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMinTextSize.Name = "txtMinTextSize"
        Me.txtMinTextSize.Size = New System.Drawing.Size(64, 20)
        Me.txtMinTextSize.TabIndex = 10
        '
        'txtMaxTextSize
        '
        Me.txtMaxTextSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMaxTextSize.Enabled = False
        Me.txtMaxTextSize.Location = New System.Drawing.Point(140, 92)
        Me.txtMaxTextSize.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaxTextSize.Name = "txtMaxTextSize"
        Me.txtMaxTextSize.Size = New System.Drawing.Size(64, 20)
        Me.txtMaxTextSize.TabIndex = 13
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
        Me.tbMax.Location = New System.Drawing.Point(121, 112)
        Me.tbMax.Name = "tbMax"
        Me.tbMax.Size = New System.Drawing.Size(100, 23)
        Me.tbMax.TabIndex = 14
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
        Me.tbMin.Location = New System.Drawing.Point(121, 43)
        Me.tbMin.Name = "tbMin"
        Me.tbMin.Size = New System.Drawing.Size(100, 23)
        Me.tbMin.TabIndex = 11
        Me.tbMin.Value = 0
        '
        'lblUnits2
        '
        Me.lblUnits2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUnits2.AutoSize = True
        Me.lblUnits2.Location = New System.Drawing.Point(205, 95)
        Me.lblUnits2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUnits2.Name = "lblUnits2"
        Me.lblUnits2.Size = New System.Drawing.Size(44, 13)
        Me.lblUnits2.TabIndex = 16
        Me.lblUnits2.Text = "in/1000"
        '
        'lblUnits1
        '
        Me.lblUnits1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUnits1.AutoSize = True
        Me.lblUnits1.Location = New System.Drawing.Point(205, 27)
        Me.lblUnits1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUnits1.Name = "lblUnits1"
        Me.lblUnits1.Size = New System.Drawing.Size(44, 13)
        Me.lblUnits1.TabIndex = 15
        Me.lblUnits1.Text = "in/1000"
        '
        'chkIncludeSmall
        '
        Me.chkIncludeSmall.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeSmall.AutoEllipsis = True
        Me.chkIncludeSmall.Location = New System.Drawing.Point(10, 25)
        Me.chkIncludeSmall.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIncludeSmall.Name = "chkIncludeSmall"
        Me.chkIncludeSmall.Size = New System.Drawing.Size(122, 21)
        Me.chkIncludeSmall.TabIndex = 9
        Me.chkIncludeSmall.Text = "Shorter than:"
        Me.chkIncludeSmall.UseVisualStyleBackColor = True
        '
        'chkIncludeLarge
        '
        Me.chkIncludeLarge.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeLarge.AutoEllipsis = True
        Me.chkIncludeLarge.Location = New System.Drawing.Point(10, 92)
        Me.chkIncludeLarge.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIncludeLarge.Name = "chkIncludeLarge"
        Me.chkIncludeLarge.Size = New System.Drawing.Size(122, 21)
        Me.chkIncludeLarge.TabIndex = 12
        Me.chkIncludeLarge.Text = "Taller than:"
        Me.chkIncludeLarge.UseVisualStyleBackColor = True
        '
        'gpText
        '
        Me.gpText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpText.BackColor = System.Drawing.Color.Transparent
        Me.gpText.Controls.Add(Me.chkIncludeText)
        Me.gpText.Controls.Add(Me.chkExcludeText)
        Me.gpText.Controls.Add(Me.txtFilterIn)
        Me.gpText.Controls.Add(Me.txtFilterOut)
        Me.gpText.Location = New System.Drawing.Point(4, 162)
        Me.gpText.Name = "gpText"
        Me.gpText.Size = New System.Drawing.Size(253, 82)
        Me.gpText.TabIndex = 0
        Me.gpText.TabStop = False
        Me.gpText.Text = "Filter by text: "
        '
        'ctlTextFilter
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.gpText)
        Me.Controls.Add(Me.gpSize)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "ctlTextFilter"
        Me.Size = New System.Drawing.Size(260, 350)
        Me.gpSize.ResumeLayout(False)
        Me.gpSize.PerformLayout()
        Me.gpText.ResumeLayout(False)
        Me.gpText.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtFilterIn As System.Windows.Forms.TextBox
    Friend WithEvents txtFilterOut As System.Windows.Forms.TextBox
    Friend WithEvents chkExcludeText As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeText As System.Windows.Forms.CheckBox
    Friend WithEvents gpSize As System.Windows.Forms.GroupBox
    Friend WithEvents txtMinTextSize As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxTextSize As System.Windows.Forms.TextBox
    Friend WithEvents tbMax As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents tbMin As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents lblUnits2 As System.Windows.Forms.Label
    Friend WithEvents lblUnits1 As System.Windows.Forms.Label
    Friend WithEvents chkIncludeSmall As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeLarge As System.Windows.Forms.CheckBox
    Friend WithEvents gpText As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
