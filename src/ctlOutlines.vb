' Shows a panel of check boxes, one per kind of board geometry, that lets the user filter those
' shapes out of the first board of an ECAD model. LoadData must run first: it stores the model and
' rule set, labels each box with that geometry's count on Boards(0), disables boxes with nothing
' to filter, and calls RefreshRules to tick boxes that match enabled FilterOut rules. After that,
' each box's CheckedChanged handler adds or deletes a FilterOut rule and calls Recalculate.
' Recalculate reapplies the rules to the board and raises Recalculated. The shared AllowRecalc
' flag stops changes made by code from editing rules or starting a recalculation.
Imports cwLanguage.clsLanguage
Imports cwOPTDEF.clsOptions
Imports cwUDTDEF.clsBaseComponent

Public Class ctlOutlines
    ''' <summary>
    ''' Model passed to LoadData. Only Boards(0) is read for counts, and it is the board that
    ''' Recalculate reapplies rules to. LoadData must run before any box changes, because the
    ''' handlers use this field and objRules.
    ''' </summary>
    Private objECAD As cwUDTDEF.clsUDTDEF
    ''' <summary>
    ''' Rule set that the check-box handlers add to and delete from, and that is passed to
    ''' ApplyKeepoutRules. RefreshRules reads Rules(0) to Rules(nRules - 1) from it to set the
    ''' boxes.
    ''' </summary>
    Private objRules As cwUDTDEF.clsRules

    ''' <summary>
    ''' Starts True. RefreshRules sets it False while it rewrites Checked values, so each
    ''' CheckedChanged handler returns at once instead of editing a rule, and Recalculate skips the
    ''' board update.
    ''' </summary>
    Private AllowRecalc As Boolean = True

    ''' <summary>
    ''' Raised by Recalculate only after ApplyKeepoutRules on Boards(0) returns without error, so
    ''' listeners see the board with the current rules applied.
    ''' </summary>
    Public Event Recalculated()

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CurrentLanguage = cwOPTDEF.clsOptions.Instance.CurrentLanguage
        TranslateForm()

    End Sub
    ''' <summary>
    ''' Sets the fixed tab and label captions. Strings 304 and 591 are the same ones LoadData uses
    ''' for chkCutouts and chkOtherOutlines.
    ''' </summary>
    Private Sub TranslateForm()
        lblCutouts.Text = langStr(304)
        tabKeepouts.Text = langStr(766)
        lblKeepouts.Text = langStr(767)
        tabKeepins.Text = langStr(768)
        lblKeepins.Text = langStr(769)
        tabOutlines.Text = langStr(591)
        lblOutlines.Text = langStr(314)
    End Sub


    ''' <summary>
    ''' Binds the control to a model and rule set, then rebuilds each box's caption, tooltip,
    ''' enabled state and checked state. Returns True on success. Any exception, such as a model
    ''' with no Boards(0), is caught and returns False; the fields stay assigned and the boxes may
    ''' be only partly updated.
    ''' </summary>
    Public Function LoadData(ByRef objECADIn As cwUDTDEF.clsUDTDEF, _
                         ByRef objRulesIn As cwUDTDEF.clsRules) As Boolean
        Try
            objECAD = objECADIn
            objRules = objRulesIn

            ' The cutouts caption shows no count. The box is disabled only when the board shape
            ' has exactly one extrusion: nExtrusions = 1 disables it, while 0 or 3 leave it
            ' enabled.
            chkCutouts.Text = langStr(304)
            If objECAD.Boards(0).Shape.nExtrusions = 1 Then
                chkCutouts.Enabled = False
            Else
                chkCutouts.Enabled = True
            End If

            ' When langStr gets a second argument, that argument is the count as a string. Each
            ' keep-in and keep-out box below follows the same pattern and is disabled when its
            ' count is zero, since there is nothing to filter.
            chkRouteKeepIns.Text = langStr(305, objECAD.Boards(0).nRouteKeepIns.ToString)
            If objECAD.Boards(0).nRouteKeepIns = 0 Then
                chkRouteKeepIns.Enabled = False
            Else
                chkRouteKeepIns.Enabled = True
            End If
            chkCompKeepIns.Text = langStr(306, objECAD.Boards(0).nCompKeepIns.ToString)
            If objECAD.Boards(0).nCompKeepIns = 0 Then
                chkCompKeepIns.Enabled = False
            Else
                chkCompKeepIns.Enabled = True
            End If

            chkCompKeepouts.Text = langStr(307, objECAD.Boards(0).nCompKeepOuts.ToString)
            If objECAD.Boards(0).nCompKeepOuts = 0 Then
                chkCompKeepouts.Enabled = False
            Else
                chkCompKeepouts.Enabled = True
            End If
            chkRouteKeepouts.Text = langStr(308, objECAD.Boards(0).nRouteKeepOuts.ToString)
            If objECAD.Boards(0).nRouteKeepOuts = 0 Then
                chkRouteKeepouts.Enabled = False
            Else
                chkRouteKeepouts.Enabled = True
            End If
            chkViaKeepouts.Text = langStr(309, objECAD.Boards(0).nViaKeepOuts.ToString)
            If objECAD.Boards(0).nViaKeepOuts = 0 Then
                chkViaKeepouts.Enabled = False
            Else
                chkViaKeepouts.Enabled = True
            End If
            chkTraceKeepouts.Text = langStr(310, objECAD.Boards(0).nTraceKeepOuts.ToString)
            If objECAD.Boards(0).nTraceKeepOuts = 0 Then
                chkTraceKeepouts.Enabled = False
            Else
                chkTraceKeepouts.Enabled = True
            End If
            chkHoleKeepouts.Text = langStr(311, objECAD.Boards(0).nHoleKeepOuts.ToString)
            If objECAD.Boards(0).nHoleKeepOuts = 0 Then
                chkHoleKeepouts.Enabled = False
            Else
                chkHoleKeepouts.Enabled = True
            End If
            chkSilkKeepouts.Text = langStr(312, objECAD.Boards(0).nSilkKeepOuts.ToString)
            If objECAD.Boards(0).nSilkKeepOuts = 0 Then
                chkSilkKeepouts.Enabled = False
            Else
                chkSilkKeepouts.Enabled = True
            End If
            chkTestPKeepouts.Text = langStr(313, objECAD.Boards(0).nTestPKeepOuts.ToString)
            If objECAD.Boards(0).nTestPKeepOuts = 0 Then
                chkTestPKeepouts.Enabled = False
            Else
                chkTestPKeepouts.Enabled = True
            End If
            ' The group and other-outline captions append the count in parentheses instead of
            ' passing it to langStr. For example, nCompGroups = 4 gives the text of string 1144
            ' followed by " (4)".
            chkPlacementGroup.Text = langStr(1144) & " (" & objECAD.Boards(0).nCompGroups.ToString & ")"
            If objECAD.Boards(0).nCompGroups = 0 Then
                chkPlacementGroup.Enabled = False
            Else
                chkPlacementGroup.Enabled = True
            End If
            chkOtherOutlines.Text = langStr(591) & " (" & objECAD.Boards(0).nOtherOutlines.ToString & ")"
            If objECAD.Boards(0).nOtherOutlines = 0 Then
                chkOtherOutlines.Enabled = False
            Else
                chkOtherOutlines.Enabled = True
            End If

            ' Each tooltip is built from the same strings and counts as its caption above, so the
            ' two match after every LoadData.
            ToolTip1.SetToolTip(chkCutouts, langStr(304))
            ToolTip1.SetToolTip(chkRouteKeepIns, langStr(305, objECAD.Boards(0).nRouteKeepIns.ToString))
            ToolTip1.SetToolTip(chkCompKeepIns, langStr(306, objECAD.Boards(0).nCompKeepIns.ToString))

            ToolTip1.SetToolTip(chkCompKeepouts, langStr(307, objECAD.Boards(0).nCompKeepOuts.ToString))
            ToolTip1.SetToolTip(chkRouteKeepouts, langStr(308, objECAD.Boards(0).nRouteKeepOuts.ToString))
            ToolTip1.SetToolTip(chkViaKeepouts, langStr(309, objECAD.Boards(0).nViaKeepOuts.ToString))
            ToolTip1.SetToolTip(chkTraceKeepouts, langStr(310, objECAD.Boards(0).nTraceKeepOuts.ToString))
            ToolTip1.SetToolTip(chkHoleKeepouts, langStr(311, objECAD.Boards(0).nHoleKeepOuts.ToString))
            ToolTip1.SetToolTip(chkSilkKeepouts, langStr(312, objECAD.Boards(0).nSilkKeepOuts.ToString))
            ToolTip1.SetToolTip(chkTestPKeepouts, langStr(313, objECAD.Boards(0).nTestPKeepOuts.ToString))
            ToolTip1.SetToolTip(chkPlacementGroup, langStr(1144) & " (" & objECAD.Boards(0).nCompGroups.ToString & ")")
            ToolTip1.SetToolTip(chkOtherOutlines, langStr(591) & " (" & objECAD.Boards(0).nOtherOutlines.ToString & ")")

            ' Runs last, so the checked states reflect objRules after the captions and enabled
            ' states are set. A box can still be ticked by an existing rule even if it was just
            ' disabled.
            RefreshRules()

            Return True

        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Makes the boxes mirror objRules without changing it. Every box is cleared first. Then each
    ''' rule that is enabled and of type FilterOut ticks the box for its geometry. Disabled rules,
    ''' other rule types and geometries with no box leave boxes unchecked. Several rules with the
    ''' same geometry tick one box.
    ''' </summary>
    Private Sub RefreshRules()
        ' Must come before the Checked assignments. If the flag were still True, clearing a box
        ' would run its handler and delete the matching rule before the loop could read it.
        AllowRecalc = False
        'this will refresh the checkboxes
        chkCutouts.Checked = False
        chkRouteKeepIns.Checked = False
        chkCompKeepIns.Checked = False
        chkCompKeepouts.Checked = False
        chkRouteKeepouts.Checked = False
        chkViaKeepouts.Checked = False
        chkTraceKeepouts.Checked = False
        chkHoleKeepouts.Checked = False
        chkSilkKeepouts.Checked = False
        chkTestPKeepouts.Checked = False
        chkPlacementGroup.Checked = False
        chkOtherOutlines.Checked = False
        ' chkSoldermaskKeepout is cleared and restored here, although LoadData sets no caption or
        ' enabled state for it.
        chkSoldermaskKeepout.Checked = False

        Dim i As Integer
        For i = 0 To objRules.nRules - 1
            With objRules.Rules(i)
                ' And is the non-short-circuit operator, so both tests are evaluated. The result
                ' is the same as AndAlso here because neither test has side effects in this code.
                If .Enabled = True And .RuleType = cwUDTDEF.clsRule.enmRuleType.FilterOut Then
                    Select Case .RuleGeometry
                        Case cwUDTDEF.clsBaseComponent.ComponentType.Outline
                            chkCutouts.Checked = True
                        Case cwUDTDEF.clsBaseComponent.ComponentType.CompKeepIn
                            chkCompKeepIns.Checked = True
                        Case cwUDTDEF.clsBaseComponent.ComponentType.CompKeepOut
                            chkCompKeepouts.Checked = True
                        Case cwUDTDEF.clsBaseComponent.ComponentType.HoleKeepOut
                            chkHoleKeepouts.Checked = True
                        Case cwUDTDEF.clsBaseComponent.ComponentType.OtherOutline
                            chkOtherOutlines.Checked = True
                        Case cwUDTDEF.clsBaseComponent.ComponentType.RouteKeepIn
                            chkRouteKeepIns.Checked = True
                        Case cwUDTDEF.clsBaseComponent.ComponentType.RouteKeepOut
                            chkRouteKeepouts.Checked = True
                        Case cwUDTDEF.clsBaseComponent.ComponentType.SilkKeepOut
                            chkSilkKeepouts.Checked = True
                        Case cwUDTDEF.clsBaseComponent.ComponentType.TestPointKeepOut
                            chkTestPKeepouts.Checked = True
                        Case cwUDTDEF.clsBaseComponent.ComponentType.TraceKeepOut
                            chkTraceKeepouts.Checked = True
                        Case cwUDTDEF.clsBaseComponent.ComponentType.ViaKeepOut
                            chkViaKeepouts.Checked = True
                        Case cwUDTDEF.clsBaseComponent.ComponentType.SoldermaskKeepOut
                            chkSoldermaskKeepout.Checked = True
                        Case cwUDTDEF.clsBaseComponent.ComponentType.Group
                            chkPlacementGroup.Checked = True
                    End Select
                End If
            End With
        Next i
        ' Turned back on only after the loop, so from here on a user click edits rules again.
        AllowRecalc = True
    End Sub
    ''' <summary>
    ''' Reapplies objRules to Boards(0) and raises Recalculated, or does nothing while AllowRecalc
    ''' is False. Returns True in both cases. Returns False if ApplyKeepoutRules throws, and then
    ''' the event is not raised. The handlers ignore the return value.
    ''' </summary>
    Private Function Recalculate() As Boolean
        Try
            If AllowRecalc Then
                objECAD.Boards(0).ApplyKeepoutRules(objRules)
                RaiseEvent Recalculated()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Each handler below follows this pattern: return early while RefreshRules is syncing, show
    ''' the wait cursor, build a new FilterOut rule for this box's geometry, add it when the box is
    ''' ticked or pass it to DeleteExistingRule when cleared, then recalculate and restore the
    ''' cursor.
    ''' </summary>
    Private Sub chkRouteKeepIns_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRouteKeepIns.CheckedChanged
        If Not AllowRecalc Then Return
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' A new rule is built on each change with only RuleType and RuleGeometry set, so those two
        ' values are all that AddExistingRule and DeleteExistingRule receive about it.
        Dim objrule As New cwUDTDEF.clsRule

        objrule.RuleType = cwUDTDEF.clsRule.enmRuleType.FilterOut
        objrule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.RouteKeepIn
        If chkRouteKeepIns.Checked Then
            objRules.AddExistingRule(objrule)
        Else
            objRules.DeleteExistingRule(objrule)
        End If

        ' Recalculate catches its own exceptions, so the cursor reset below still runs when
        ' applying the rules fails.
        Recalculate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Route keep-outs use RouteKeepOut geometry; LoadData labels this box from nRouteKeepOuts.
    ''' </summary>
    Private Sub chkRouteKeepouts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRouteKeepouts.CheckedChanged
        If Not AllowRecalc Then Return
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim objrule As New cwUDTDEF.clsRule

        objrule.RuleType = cwUDTDEF.clsRule.enmRuleType.FilterOut
        objrule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.RouteKeepOut
        If chkRouteKeepouts.Checked Then
            objRules.AddExistingRule(objrule)
        Else
            objRules.DeleteExistingRule(objrule)
        End If

        Recalculate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' LoadData disables this box when nViaKeepOuts is 0, so a user can only toggle it on a board
    ''' that has via keep-outs. RefreshRules can still tick it, but with handlers suppressed.
    ''' </summary>
    Private Sub chkViaKeepouts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkViaKeepouts.CheckedChanged
        If Not AllowRecalc Then Return
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim objrule As New cwUDTDEF.clsRule

        objrule.RuleType = cwUDTDEF.clsRule.enmRuleType.FilterOut
        objrule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.ViaKeepOut
        If chkViaKeepouts.Checked Then
            objRules.AddExistingRule(objrule)
        Else
            objRules.DeleteExistingRule(objrule)
        End If

        Recalculate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Component keep-outs map to CompKeepOut, the same geometry that RefreshRules checks when it
    ''' ticks this box.
    ''' </summary>
    Private Sub chkCompKeepouts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompKeepouts.CheckedChanged
        If Not AllowRecalc Then Return
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim objrule As New cwUDTDEF.clsRule

        objrule.RuleType = cwUDTDEF.clsRule.enmRuleType.FilterOut
        objrule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.CompKeepOut
        If chkCompKeepouts.Checked Then
            objRules.AddExistingRule(objrule)
        Else
            objRules.DeleteExistingRule(objrule)
        End If

        Recalculate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Component keep-ins map to CompKeepIn and are counted through nCompKeepIns.
    ''' </summary>
    Private Sub chkCompKeepIns_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompKeepIns.CheckedChanged
        If Not AllowRecalc Then Return
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim objrule As New cwUDTDEF.clsRule

        objrule.RuleType = cwUDTDEF.clsRule.enmRuleType.FilterOut
        objrule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.CompKeepIn
        If chkCompKeepIns.Checked Then
            objRules.AddExistingRule(objrule)
        Else
            objRules.DeleteExistingRule(objrule)
        End If

        Recalculate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Placement groups map to ComponentType.Group. LoadData counts them through nCompGroups and
    ''' shows the count in parentheses.
    ''' </summary>
    Private Sub chkPlacementGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlacementGroup.CheckedChanged
        If Not AllowRecalc Then Return
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim objrule As New cwUDTDEF.clsRule

        objrule.RuleType = cwUDTDEF.clsRule.enmRuleType.FilterOut
        objrule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.Group
        If chkPlacementGroup.Checked Then
            objRules.AddExistingRule(objrule)
        Else
            objRules.DeleteExistingRule(objrule)
        End If

        Recalculate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Other outlines map to OtherOutline and are counted through nOtherOutlines.
    ''' </summary>
    Private Sub chkOtherOutlines_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOtherOutlines.CheckedChanged
        If Not AllowRecalc Then Return
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim objrule As New cwUDTDEF.clsRule

        objrule.RuleType = cwUDTDEF.clsRule.enmRuleType.FilterOut
        objrule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.OtherOutline
        If chkOtherOutlines.Checked Then
            objRules.AddExistingRule(objrule)
        Else
            objRules.DeleteExistingRule(objrule)
        End If

        Recalculate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Cutouts map to ComponentType.Outline. Their box is enabled by the shape's extrusion count,
    ''' not by a keep-out count, so it can be toggled whenever that count is not 1.
    ''' </summary>
    Private Sub chkCutouts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCutouts.CheckedChanged
        If Not AllowRecalc Then Return
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim objrule As New cwUDTDEF.clsRule

        objrule.RuleType = cwUDTDEF.clsRule.enmRuleType.FilterOut
        objrule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.Outline
        If chkCutouts.Checked Then
            objRules.AddExistingRule(objrule)
        Else
            objRules.DeleteExistingRule(objrule)
        End If

        Recalculate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Trace keep-outs map to TraceKeepOut and are counted through nTraceKeepOuts.
    ''' </summary>
    Private Sub chkTraceKeepouts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTraceKeepouts.CheckedChanged
        If Not AllowRecalc Then Return
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim objrule As New cwUDTDEF.clsRule

        objrule.RuleType = cwUDTDEF.clsRule.enmRuleType.FilterOut
        objrule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.TraceKeepOut
        If chkTraceKeepouts.Checked Then
            objRules.AddExistingRule(objrule)
        Else
            objRules.DeleteExistingRule(objrule)
        End If

        Recalculate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Hole keep-outs map to HoleKeepOut and are counted through nHoleKeepOuts.
    ''' </summary>
    Private Sub chkHoleKeepouts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHoleKeepouts.CheckedChanged
        If Not AllowRecalc Then Return
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim objrule As New cwUDTDEF.clsRule

        objrule.RuleType = cwUDTDEF.clsRule.enmRuleType.FilterOut
        objrule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.HoleKeepOut
        If chkHoleKeepouts.Checked Then
            objRules.AddExistingRule(objrule)
        Else
            objRules.DeleteExistingRule(objrule)
        End If

        Recalculate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Silkscreen keep-outs map to SilkKeepOut and are counted through nSilkKeepOuts.
    ''' </summary>
    Private Sub chkSilkKeepouts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSilkKeepouts.CheckedChanged
        If Not AllowRecalc Then Return
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim objrule As New cwUDTDEF.clsRule

        objrule.RuleType = cwUDTDEF.clsRule.enmRuleType.FilterOut
        objrule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.SilkKeepOut
        If chkSilkKeepouts.Checked Then
            objRules.AddExistingRule(objrule)
        Else
            objRules.DeleteExistingRule(objrule)
        End If

        Recalculate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Maps to SoldermaskKeepOut, which RefreshRules reads back into chkSoldermaskKeepout.
    ''' </summary>
    Private Sub chkSoldermaskKeepout_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSoldermaskKeepout.CheckedChanged
        ' LoadData sets no caption, tooltip or enabled state for this box, so those stay as they
        ' were before LoadData ran.
        If Not AllowRecalc Then Return
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim objrule As New cwUDTDEF.clsRule

        objrule.RuleType = cwUDTDEF.clsRule.enmRuleType.FilterOut
        objrule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.SoldermaskKeepOut
        If chkSoldermaskKeepout.Checked Then
            objRules.AddExistingRule(objrule)
        Else
            objRules.DeleteExistingRule(objrule)
        End If

        Recalculate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Test-point keep-outs map to TestPointKeepOut, while LoadData labels the box from
    ''' nTestPKeepOuts.
    ''' </summary>
    Private Sub chkTestPKeepouts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTestPKeepouts.CheckedChanged
        If Not AllowRecalc Then Return
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim objrule As New cwUDTDEF.clsRule

        objrule.RuleType = cwUDTDEF.clsRule.enmRuleType.FilterOut
        objrule.RuleGeometry = cwUDTDEF.clsBaseComponent.ComponentType.TestPointKeepOut
        If chkTestPKeepouts.Checked Then
            objRules.AddExistingRule(objrule)
        Else
            objRules.DeleteExistingRule(objrule)
        End If

        Recalculate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
