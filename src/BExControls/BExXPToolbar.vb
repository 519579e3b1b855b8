Option Strict Off
Option Explicit On

Imports Syncfusion.Windows.Forms.Tools.XPMenus
Namespace BExControls
    Public Class BExXPToolbar : Inherits XPToolBar

        Sub New()
            ' solution for BEXQ-1589, move the focus to next tabstop control
        End Sub

        Sub New(ByVal iDoNotAdaptTexts As Boolean, Optional ByVal iDoNotReselectOnItemClick As Boolean = False, Optional ByVal iOnlySelectChildBarItemsOnItemClick As Boolean = False)
            Me.New()
            pDoNotAdaptTexts = iDoNotAdaptTexts
            pDoNotReselectOnItemClick = iDoNotReselectOnItemClick
            pOnlySelectChildBarItemsOnItemClick = iOnlySelectChildBarItemsOnItemClick
        End Sub

        Private pIgnoreKeyUp As Boolean
        <System.Diagnostics.DebuggerStepThrough()> Public Sub ReselectControl()
            'reset old event focus.
            Dim PreviousIgnoreKeyupState As Boolean = pIgnoreKeyUp
            pIgnoreKeyUp = True
            SendKeys.Send("+{TAB}")
            pIgnoreKeyUp = True
            SendKeys.Send("{TAB}")
            pIgnoreKeyUp = PreviousIgnoreKeyupState
        End Sub

        Public Sub ForcedFocus()
            Me.Focus()
            pIgnoreKeyUp = False
        End Sub

        Private pInitPerformed As Boolean = False
        Private pDoNotAdaptTexts As Boolean = False
        Private pDoNotReselectOnItemClick As Boolean = False
        Private pOnlySelectChildBarItemsOnItemClick As Boolean = False

        Private Sub SelectNextCtrl(ByVal iShift As Boolean)
            'note, this list cycles infinitely !
            Dim NextCtrl As Control = Me
            Do
                NextCtrl = Me.TopLevelControl.GetNextControl(NextCtrl, Not iShift)
            Loop Until (NextCtrl IsNot Nothing AndAlso NextCtrl.TabStop AndAlso NextCtrl.Visible)
            'again a little hack for BExXPtoolbar
            If TypeOf (NextCtrl) Is BExXPToolbar Then
                DirectCast(NextCtrl, BExXPToolbar).ForcedFocus()
            Else
                NextCtrl.Focus()
            End If
        End Sub

        Private Sub BExXPToolbar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
            ' The GotFocus is done before the focus is actually set !
            ' So we ignore the key up, even when it is not set, like when we are moving away.
            pIgnoreKeyUp = True
            'skipping the entire toolbar

            Dim hasEnabledItems As Boolean = False
            For Each lItem As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem In Items
                'maybe with a little more effort it is possible to trigger hiding based on Visibility changed events... 
                'the menuitems and toolbar needs then also to be separated, since there is no "Enabled" for the whole toolbar.
                If lItem.Enabled And lItem.Visible Then
                    hasEnabledItems = True
                    Exit For
                End If
            Next
            If Not hasEnabledItems Then
                SelectNextCtrl(ModifierKeys = Keys.Shift)
                Exit Sub
            End If

            If Not pInitPerformed Then
                For Each lItem As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem In Items
                    If Not pDoNotAdaptTexts Then
                        lItem.Text = lItem.Tooltip
                    End If
                    If Not pDoNotReselectOnItemClick Then
                        If TypeOf (lItem) Is ParentBarItem Then
                            For Each lSubItem As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem In CType(lItem, ParentBarItem).Items
                                AddHandler lSubItem.Click, AddressOf BarItem_Click
                            Next
                        Else
                            If Not pOnlySelectChildBarItemsOnItemClick Then
                                AddHandler lItem.Click, AddressOf BarItem_Click
                            End If
                        End If
                    End If
                Next
                pInitPerformed = True
            End If
        End Sub

        Private Sub BExXPToolbar_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
            'silly way to ignore any keyup/down of elements after this focused control.
            If pIgnoreKeyUp Then
                pIgnoreKeyUp = False
            Else
                If e.KeyCode = Keys.Tab Then
                    SelectNextCtrl(e.Shift)
                End If
            End If
        End Sub


        'BExSolution for BEXQ-1589:
        Private Sub BarItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            'reselect the last selected BarItem if enabled, in case of double click
            'on an other one, this first item gets a BarItemClear anyhow.
            If Me.Focused Then ReselectControl()
        End Sub
    End Class
End Namespace
