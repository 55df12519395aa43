''' <summary>
''' Records the events raised by the explorer bar ebPlayerMenu by adding the name of each handler to
''' ListBox1 as the event fires, so the list becomes a running trace of the order the control raises
''' them in. Each method is attached through a Handles clause, and VB requires ebPlayerMenu to be
''' declared WithEvents for that to compile. The only state the handlers share is ListBox1's item
''' collection, which gains one entry per event and is never cleared in this class. No handler reads
''' its event arguments or sets Cancel on the cancelable ones, so every vetoable step goes ahead as
''' if the handlers were absent.
''' </summary>
Public Class frmTest

    ''' <summary>
    ''' Logged after the matching ActiveGroupChanging entry when the switch goes ahead, so one
    ''' change of active group shows up as a Changing/Changed pair in the list.
    ''' </summary>
    Private Sub ebPlayerMenu_ActiveGroupChanged(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles ebPlayerMenu.ActiveGroupChanged
        ' The logged text is the method name typed in by hand, so renaming a handler leaves the
        ' old text in the trace unless this literal is edited too.
        ListBox1.Items.Add("ebPlayerMenu_ActiveGroupChanged")
    End Sub

    ''' <summary>
    ''' The args are cancelable, but the handler leaves e.Cancel alone, so the group switch is never
    ''' vetoed here. This is the place to set e.Cancel if the change should be blocked.
    ''' </summary>
    Private Sub ebPlayerMenu_ActiveGroupChanging(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableGroupEventArgs) Handles ebPlayerMenu.ActiveGroupChanging
        ListBox1.Items.Add("ebPlayerMenu_ActiveGroupChanging")
    End Sub

    ''' <summary>
    ''' The item-level counterpart of ActiveGroupChanged. It is logged after ActiveItemChanging when
    ''' the active item really changes.
    ''' </summary>
    Private Sub ebPlayerMenu_ActiveItemChanged(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles ebPlayerMenu.ActiveItemChanged
        ListBox1.Items.Add("ebPlayerMenu_ActiveItemChanged")
    End Sub

    ''' <summary>
    ''' Cancelable like the other Changing handlers. Because Cancel is left untouched, the
    ''' ActiveItemChanged entry follows.
    ''' </summary>
    Private Sub ebPlayerMenu_ActiveItemChanging(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableItemEventArgs) Handles ebPlayerMenu.ActiveItemChanging
        ListBox1.Items.Add("ebPlayerMenu_ActiveItemChanging")
    End Sub

    ''' <summary>
    ''' This handler and the next few log the standard Control property-change notifications (back
    ''' colour, background image and its layout, binding context, CausesValidation). Each fires once
    ''' per change of that property, so they appear only when code or the designer changes the
    ''' property at run time.
    ''' </summary>
    Private Sub ebPlayerMenu_BackColorChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.BackColorChanged
        ListBox1.Items.Add("ebPlayerMenu_BackColorChanged")
    End Sub

    Private Sub ebPlayerMenu_BackgroundImageChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.BackgroundImageChanged
        ListBox1.Items.Add("ebPlayerMenu_BackgroundImageChanged")
    End Sub

    Private Sub ebPlayerMenu_BackgroundImageLayoutChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.BackgroundImageLayoutChanged
        ListBox1.Items.Add("ebPlayerMenu_BackgroundImageLayoutChanged")
    End Sub

    Private Sub ebPlayerMenu_BindingContextChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.BindingContextChanged
        ListBox1.Items.Add("ebPlayerMenu_BindingContextChanged")
    End Sub

    Private Sub ebPlayerMenu_CausesValidationChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.CausesValidationChanged
        ListBox1.Items.Add("ebPlayerMenu_CausesValidationChanged")
    End Sub

    ''' <summary>
    ''' Raised when focus or keyboard cue visibility changes. It can show up right after focus moves
    ''' into the control, alongside the Enter and GotFocus entries.
    ''' </summary>
    Private Sub ebPlayerMenu_ChangeUICues(sender As Object, e As System.Windows.Forms.UICuesEventArgs) Handles ebPlayerMenu.ChangeUICues
        ListBox1.Items.Add("ebPlayerMenu_ChangeUICues")
    End Sub

    ''' <summary>
    ''' A single mouse click is logged as MouseDown, Click, MouseClick, MouseUp, in that order, so
    ''' this entry sits between the MouseDown and MouseClick entries.
    ''' </summary>
    Private Sub ebPlayerMenu_Click(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.Click
        ListBox1.Items.Add("ebPlayerMenu_Click")
    End Sub

    ''' <summary>
    ''' One resize usually logs several entries together: ClientSizeChanged, Resize, SizeChanged and
    ''' Layout.
    ''' </summary>
    Private Sub ebPlayerMenu_ClientSizeChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.ClientSizeChanged
        ListBox1.Items.Add("ebPlayerMenu_ClientSizeChanged")
    End Sub

    Private Sub ebPlayerMenu_ContextMenuChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.ContextMenuChanged
        ListBox1.Items.Add("ebPlayerMenu_ContextMenuChanged")
    End Sub

    ''' <summary>
    ''' Cancelable. Since e.Cancel is left as it came, the context menu opens normally after this
    ''' entry.
    ''' </summary>
    Private Sub ebPlayerMenu_ContextMenuInitializing(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableContextMenuInitializingEventArgs) Handles ebPlayerMenu.ContextMenuInitializing
        ListBox1.Items.Add("ebPlayerMenu_ContextMenuInitializing")
    End Sub

    Private Sub ebPlayerMenu_ContextMenuStripChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.ContextMenuStripChanged
        ListBox1.Items.Add("ebPlayerMenu_ContextMenuStripChanged")
    End Sub

    ''' <summary>
    ''' Fires when a child control is added to ebPlayerMenu.Controls, not when an explorer bar item
    ''' or group is added. Those have their own Adding/Added handlers below.
    ''' </summary>
    Private Sub ebPlayerMenu_ControlAdded(sender As Object, e As System.Windows.Forms.ControlEventArgs) Handles ebPlayerMenu.ControlAdded
        ListBox1.Items.Add("ebPlayerMenu_ControlAdded")
    End Sub

    Private Sub ebPlayerMenu_ControlRemoved(sender As Object, e As System.Windows.Forms.ControlEventArgs) Handles ebPlayerMenu.ControlRemoved
        ListBox1.Items.Add("ebPlayerMenu_ControlRemoved")
    End Sub

    Private Sub ebPlayerMenu_CursorChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.CursorChanged
        ListBox1.Items.Add("ebPlayerMenu_CursorChanged")
    End Sub

    ''' <summary>
    ''' Fires once, when the control is disposed, so it is the last entry the control can add to the
    ''' list.
    ''' </summary>
    Private Sub ebPlayerMenu_Disposed(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.Disposed
        ListBox1.Items.Add("ebPlayerMenu_Disposed")
    End Sub

    Private Sub ebPlayerMenu_DockChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.DockChanged
        ListBox1.Items.Add("ebPlayerMenu_DockChanged")
    End Sub

    ''' <summary>
    ''' A double-click still raises Click first. The WinForms order is MouseDown, Click, MouseClick,
    ''' MouseUp, MouseDown, DoubleClick, MouseDoubleClick, MouseUp, so this entry comes after a full
    ''' single-click sequence.
    ''' </summary>
    Private Sub ebPlayerMenu_DoubleClick(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.DoubleClick
        ListBox1.Items.Add("ebPlayerMenu_DoubleClick")
    End Sub

    ''' <summary>
    ''' The standard drag events (this one and the three that follow) fire only when the control
    ''' accepts drops (AllowDrop). A drop logs DragEnter, then one or more DragOver, then either
    ''' DragDrop or DragLeave.
    ''' </summary>
    Private Sub ebPlayerMenu_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles ebPlayerMenu.DragDrop
        ListBox1.Items.Add("ebPlayerMenu_DragDrop")
    End Sub

    Private Sub ebPlayerMenu_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles ebPlayerMenu.DragEnter
        ListBox1.Items.Add("ebPlayerMenu_DragEnter")
    End Sub

    Private Sub ebPlayerMenu_DragLeave(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.DragLeave
        ListBox1.Items.Add("ebPlayerMenu_DragLeave")
    End Sub

    ''' <summary>
    ''' Raised over and over while a drag hovers above the control, so it can add dozens of entries
    ''' for one drag.
    ''' </summary>
    Private Sub ebPlayerMenu_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles ebPlayerMenu.DragOver
        ListBox1.Items.Add("ebPlayerMenu_DragOver")
    End Sub

    ''' <summary>
    ''' Logged whenever Enabled flips. Disabling the control also stops its input events, so mouse
    ''' and key entries stop appearing after it.
    ''' </summary>
    Private Sub ebPlayerMenu_EnabledChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.EnabledChanged
        ListBox1.Items.Add("ebPlayerMenu_EnabledChanged")
    End Sub

    ''' <summary>
    ''' When focus arrives by keyboard, the order is Enter then GotFocus. Leaving logs Leave,
    ''' Validating, Validated, then LostFocus. With the mouse or a Focus call, LostFocus comes
    ''' before Leave instead.
    ''' </summary>
    Private Sub ebPlayerMenu_Enter(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.Enter
        ListBox1.Items.Add("ebPlayerMenu_Enter")
    End Sub

    Private Sub ebPlayerMenu_FontChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.FontChanged
        ListBox1.Items.Add("ebPlayerMenu_FontChanged")
    End Sub

    ''' <summary>
    ''' Like the other *Changed handlers it ignores e, so the trace shows that the property changed
    ''' but not its old or new value.
    ''' </summary>
    Private Sub ebPlayerMenu_ForeColorChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.ForeColorChanged
        ListBox1.Items.Add("ebPlayerMenu_ForeColorChanged")
    End Sub

    ''' <summary>
    ''' Raised on the drag source, that is, only during a drag that this control started. It repeats
    ''' as the pointer moves, interleaved with QueryContinueDrag entries.
    ''' </summary>
    Private Sub ebPlayerMenu_GiveFeedback(sender As Object, e As System.Windows.Forms.GiveFeedbackEventArgs) Handles ebPlayerMenu.GiveFeedback
        ListBox1.Items.Add("ebPlayerMenu_GiveFeedback")
    End Sub

    ''' <summary>
    ''' Pairs with LostFocus. See the focus order noted at Enter.
    ''' </summary>
    Private Sub ebPlayerMenu_GotFocus(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.GotFocus
        ListBox1.Items.Add("ebPlayerMenu_GotFocus")
    End Sub

    ''' <summary>
    ''' Follows GroupAdding when a group is added to the bar and the add is not cancelled. With no
    ''' Cancel set in GroupAdding, every add reaches here.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupAdded(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles ebPlayerMenu.GroupAdded
        ListBox1.Items.Add("ebPlayerMenu_GroupAdded")
    End Sub

    ''' <summary>
    ''' Cancelable. Leaving e.Cancel unchanged lets the group be inserted, so GroupAdded is logged
    ''' next.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupAdding(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableGroupEventArgs) Handles ebPlayerMenu.GroupAdding
        ListBox1.Items.Add("ebPlayerMenu_GroupAdding")
    End Sub

    ''' <summary>
    ''' Logs the control's group-level click, which is separate from the generic Click and
    ''' MouseClick entries that the same physical click also produces.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupClick(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles ebPlayerMenu.GroupClick
        ListBox1.Items.Add("ebPlayerMenu_GroupClick")
    End Sub

    ''' <summary>
    ''' Logged after GroupCollapsing when the collapse goes ahead. Together with GroupExpanded it
    ''' shows every open/close of a group.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupCollapsed(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles ebPlayerMenu.GroupCollapsed
        ListBox1.Items.Add("ebPlayerMenu_GroupCollapsed")
    End Sub

    ''' <summary>
    ''' Cancelable. Because the handler does not set Cancel, collapsing always proceeds from here.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupCollapsing(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableGroupEventArgs) Handles ebPlayerMenu.GroupCollapsing
        ListBox1.Items.Add("ebPlayerMenu_GroupCollapsing")
    End Sub

    ''' <summary>
    ''' Cancelable start of a group drag. Not vetoed, so GroupDragOver entries can follow and then
    ''' GroupDropped.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupDragging(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableGroupEventArgs) Handles ebPlayerMenu.GroupDragging
        ListBox1.Items.Add("ebPlayerMenu_GroupDragging")
    End Sub

    ''' <summary>
    ''' Repeats while a dragged group moves over possible drop positions. The args would allow
    ''' steering the drop, but the handler only logs.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupDragOver(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.GroupDragOverEventArgs) Handles ebPlayerMenu.GroupDragOver
        ListBox1.Items.Add("ebPlayerMenu_GroupDragOver")
    End Sub

    ''' <summary>
    ''' The final entry of a group drag that is not cancelled.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupDropped(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.GroupDroppedEventArgs) Handles ebPlayerMenu.GroupDropped
        ListBox1.Items.Add("ebPlayerMenu_GroupDropped")
    End Sub

    ''' <summary>
    ''' The edit-mode events for a group run Entering, Entered, Exiting, Exited. This is the second
    ''' of the four.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupEnteredEditMode(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles ebPlayerMenu.GroupEnteredEditMode
        ListBox1.Items.Add("ebPlayerMenu_GroupEnteredEditMode")
    End Sub

    ''' <summary>
    ''' Cancelable. Leaving Cancel alone means edit mode always starts after this entry.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupEnteringEditMode(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableGroupEventArgs) Handles ebPlayerMenu.GroupEnteringEditMode
        ListBox1.Items.Add("ebPlayerMenu_GroupEnteringEditMode")
    End Sub

    ''' <summary>
    ''' The last of the four group edit-mode entries, logged after GroupExitingEditMode.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupExitedEditMode(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles ebPlayerMenu.GroupExitedEditMode
        ListBox1.Items.Add("ebPlayerMenu_GroupExitedEditMode")
    End Sub

    ''' <summary>
    ''' Its args are a cancelable exiting type. The handler neither reads the edited value nor
    ''' cancels, so edit mode always ends after this entry.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupExitingEditMode(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableGroupExitingEditModeEventArgs) Handles ebPlayerMenu.GroupExitingEditMode
        ListBox1.Items.Add("ebPlayerMenu_GroupExitingEditMode")
    End Sub

    ''' <summary>
    ''' Logged after GroupExpanding when the expand goes ahead.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupExpanded(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles ebPlayerMenu.GroupExpanded
        ListBox1.Items.Add("ebPlayerMenu_GroupExpanded")
    End Sub

    ''' <summary>
    ''' Cancelable. Not vetoed here, so the group always opens.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupExpanding(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableGroupEventArgs) Handles ebPlayerMenu.GroupExpanding
        ListBox1.Items.Add("ebPlayerMenu_GroupExpanding")
    End Sub

    ''' <summary>
    ''' Follows GroupRemoving for every removal, because the removing handler never cancels.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupRemoved(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles ebPlayerMenu.GroupRemoved
        ListBox1.Items.Add("ebPlayerMenu_GroupRemoved")
    End Sub

    ''' <summary>
    ''' Cancelable. Setting e.Cancel here is where a group could be protected from removal.
    ''' </summary>
    Private Sub ebPlayerMenu_GroupRemoving(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableGroupEventArgs) Handles ebPlayerMenu.GroupRemoving
        ListBox1.Items.Add("ebPlayerMenu_GroupRemoving")
    End Sub

    ''' <summary>
    ''' Can appear more than once if the window handle is recreated, for example when some
    ''' properties change at run time. In that case HandleDestroyed is logged just before it.
    ''' </summary>
    Private Sub ebPlayerMenu_HandleCreated(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.HandleCreated
        ListBox1.Items.Add("ebPlayerMenu_HandleCreated")
    End Sub

    ''' <summary>
    ''' Logged when the window handle goes away, either when the control is torn down or just before
    ''' the handle is recreated.
    ''' </summary>
    Private Sub ebPlayerMenu_HandleDestroyed(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.HandleDestroyed
        ListBox1.Items.Add("ebPlayerMenu_HandleDestroyed")
    End Sub

    ''' <summary>
    ''' The parameter is named hlpevent rather than e but is not read. The entry appears when help
    ''' is requested, typically with F1 while the control has focus.
    ''' </summary>
    Private Sub ebPlayerMenu_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles ebPlayerMenu.HelpRequested
        ListBox1.Items.Add("ebPlayerMenu_HelpRequested")
    End Sub

    Private Sub ebPlayerMenu_ImeModeChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.ImeModeChanged
        ListBox1.Items.Add("ebPlayerMenu_ImeModeChanged")
    End Sub

    ''' <summary>
    ''' The item-level Adding/Added pair mirrors the group pair. This entry follows ItemAdding
    ''' because no handler cancels the add.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemAdded(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles ebPlayerMenu.ItemAdded
        ListBox1.Items.Add("ebPlayerMenu_ItemAdded")
    End Sub

    ''' <summary>
    ''' Cancelable. Left as is, so every item add goes through.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemAdding(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableItemEventArgs) Handles ebPlayerMenu.ItemAdding
        ListBox1.Items.Add("ebPlayerMenu_ItemAdding")
    End Sub

    ''' <summary>
    ''' Logged after ItemCheckStateChanging when an item's check state changes. e is not read, so
    ''' the new state is not recorded.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemCheckStateChanged(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles ebPlayerMenu.ItemCheckStateChanged
        ListBox1.Items.Add("ebPlayerMenu_ItemCheckStateChanged")
    End Sub

    ''' <summary>
    ''' Cancelable. Because Cancel is untouched, the check state always changes after this entry.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemCheckStateChanging(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableItemEventArgs) Handles ebPlayerMenu.ItemCheckStateChanging
        ListBox1.Items.Add("ebPlayerMenu_ItemCheckStateChanging")
    End Sub

    ''' <summary>
    ''' The control's item click, logged alongside the generic mouse entries from the same click.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemClick(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles ebPlayerMenu.ItemClick
        ListBox1.Items.Add("ebPlayerMenu_ItemClick")
    End Sub

    ''' <summary>
    ''' Item double-click. An ItemClick entry is usually logged before it from the first click.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemDoubleClick(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles ebPlayerMenu.ItemDoubleClick
        ListBox1.Items.Add("ebPlayerMenu_ItemDoubleClick")
    End Sub

    ''' <summary>
    ''' Cancelable start of an item drag. Not vetoed, so ItemDragOver and ItemDropped can follow.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemDragging(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableItemEventArgs) Handles ebPlayerMenu.ItemDragging
        ListBox1.Items.Add("ebPlayerMenu_ItemDragging")
    End Sub

    ''' <summary>
    ''' Repeats while an item is dragged over targets, so it can add many entries for a single drag.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemDragOver(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemDragOverEventArgs) Handles ebPlayerMenu.ItemDragOver
        ListBox1.Items.Add("ebPlayerMenu_ItemDragOver")
    End Sub

    ''' <summary>
    ''' The closing entry of an item drag.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemDropped(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemDroppedEventArgs) Handles ebPlayerMenu.ItemDropped
        ListBox1.Items.Add("ebPlayerMenu_ItemDropped")
    End Sub

    ''' <summary>
    ''' The item edit-mode events follow the same four-step order as the group ones: Entering,
    ''' Entered, Exiting, Exited.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemEnteredEditMode(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles ebPlayerMenu.ItemEnteredEditMode
        ListBox1.Items.Add("ebPlayerMenu_ItemEnteredEditMode")
    End Sub

    ''' <summary>
    ''' Cancelable. Not vetoed, so item editing always begins here.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemEnteringEditMode(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableItemEventArgs) Handles ebPlayerMenu.ItemEnteringEditMode
        ListBox1.Items.Add("ebPlayerMenu_ItemEnteringEditMode")
    End Sub

    ''' <summary>
    ''' The last of the four item edit-mode entries.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemExitedEditMode(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles ebPlayerMenu.ItemExitedEditMode
        ListBox1.Items.Add("ebPlayerMenu_ItemExitedEditMode")
    End Sub

    ''' <summary>
    ''' The edited text is not checked and the exit is not cancelled, so editing ends after this
    ''' entry.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemExitingEditMode(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableItemExitingEditModeEventArgs) Handles ebPlayerMenu.ItemExitingEditMode
        ListBox1.Items.Add("ebPlayerMenu_ItemExitingEditMode")
    End Sub

    ''' <summary>
    ''' Follows ItemRemoving for each removal, since that handler never cancels.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemRemoved(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles ebPlayerMenu.ItemRemoved
        ListBox1.Items.Add("ebPlayerMenu_ItemRemoved")
    End Sub

    ''' <summary>
    ''' Cancelable. This is the hook for keeping an item from being removed.
    ''' </summary>
    Private Sub ebPlayerMenu_ItemRemoving(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableItemEventArgs) Handles ebPlayerMenu.ItemRemoving
        ListBox1.Items.Add("ebPlayerMenu_ItemRemoving")
    End Sub

    ''' <summary>
    ''' A keystroke logs PreviewKeyDown, KeyDown, KeyPress, KeyUp. KeyDown repeats while the key is
    ''' held down.
    ''' </summary>
    Private Sub ebPlayerMenu_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ebPlayerMenu.KeyDown
        ListBox1.Items.Add("ebPlayerMenu_KeyDown")
    End Sub

    ''' <summary>
    ''' Raised only for keys that produce a character, so arrow or function keys log KeyDown and
    ''' KeyUp without a KeyPress entry between them.
    ''' </summary>
    Private Sub ebPlayerMenu_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ebPlayerMenu.KeyPress
        ListBox1.Items.Add("ebPlayerMenu_KeyPress")
    End Sub

    ''' <summary>
    ''' Closes the key sequence described at KeyDown.
    ''' </summary>
    Private Sub ebPlayerMenu_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ebPlayerMenu.KeyUp
        ListBox1.Items.Add("ebPlayerMenu_KeyUp")
    End Sub

    ''' <summary>
    ''' Fires for many reasons, including resizing, child changes and property changes, so it is
    ''' usually the most frequent entry in the list.
    ''' </summary>
    Private Sub ebPlayerMenu_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles ebPlayerMenu.Layout
        ListBox1.Items.Add("ebPlayerMenu_Layout")
    End Sub

    ''' <summary>
    ''' Part of the focus sequence noted at Enter. It is followed by Validating and Validated.
    ''' </summary>
    Private Sub ebPlayerMenu_Leave(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.Leave
        ListBox1.Items.Add("ebPlayerMenu_Leave")
    End Sub

    ''' <summary>
    ''' A position change raises both LocationChanged and Move, so each move logs two entries.
    ''' </summary>
    Private Sub ebPlayerMenu_LocationChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.LocationChanged
        ListBox1.Items.Add("ebPlayerMenu_LocationChanged")
    End Sub

    Private Sub ebPlayerMenu_LostFocus(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.LostFocus
        ListBox1.Items.Add("ebPlayerMenu_LostFocus")
    End Sub

    Private Sub ebPlayerMenu_MarginChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.MarginChanged
        ListBox1.Items.Add("ebPlayerMenu_MarginChanged")
    End Sub

    ''' <summary>
    ''' Logged when the control gains or loses mouse capture, for example while a button is held
    ''' down over it.
    ''' </summary>
    Private Sub ebPlayerMenu_MouseCaptureChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.MouseCaptureChanged
        ListBox1.Items.Add("ebPlayerMenu_MouseCaptureChanged")
    End Sub

    ''' <summary>
    ''' Comes after Click in the single-click order noted at Click. Unlike Click, its args carry the
    ''' button and position, though they are not read here.
    ''' </summary>
    Private Sub ebPlayerMenu_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ebPlayerMenu.MouseClick
        ListBox1.Items.Add("ebPlayerMenu_MouseClick")
    End Sub

    Private Sub ebPlayerMenu_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ebPlayerMenu.MouseDoubleClick
        ListBox1.Items.Add("ebPlayerMenu_MouseDoubleClick")
    End Sub

    ''' <summary>
    ''' The first entry of a click or drag.
    ''' </summary>
    Private Sub ebPlayerMenu_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ebPlayerMenu.MouseDown
        ListBox1.Items.Add("ebPlayerMenu_MouseDown")
    End Sub

    Private Sub ebPlayerMenu_MouseEnter(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.MouseEnter
        ListBox1.Items.Add("ebPlayerMenu_MouseEnter")
    End Sub

    ''' <summary>
    ''' Fires after the pointer rests over the control following MouseEnter. Moving the pointer out
    ''' and back in is needed before it fires again.
    ''' </summary>
    Private Sub ebPlayerMenu_MouseHover(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.MouseHover
        ListBox1.Items.Add("ebPlayerMenu_MouseHover")
    End Sub

    Private Sub ebPlayerMenu_MouseLeave(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.MouseLeave
        ListBox1.Items.Add("ebPlayerMenu_MouseLeave")
    End Sub

    Private Sub ebPlayerMenu_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ebPlayerMenu.MouseUp
        ListBox1.Items.Add("ebPlayerMenu_MouseUp")
    End Sub

    ''' <summary>
    ''' Wheel messages go to the control with focus, so this entry usually appears only after the
    ''' GotFocus entry.
    ''' </summary>
    Private Sub ebPlayerMenu_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ebPlayerMenu.MouseWheel
        ListBox1.Items.Add("ebPlayerMenu_MouseWheel")
    End Sub

    Private Sub ebPlayerMenu_Move(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.Move
        ListBox1.Items.Add("ebPlayerMenu_Move")
    End Sub

    ''' <summary>
    ''' Cancelable. The navigation context menu opens normally because Cancel is not set.
    ''' </summary>
    Private Sub ebPlayerMenu_NavigationContextMenuInitializing(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableNavigationContextMenuInitializingEventArgs) Handles ebPlayerMenu.NavigationContextMenuInitializing
        ListBox1.Items.Add("ebPlayerMenu_NavigationContextMenuInitializing")
    End Sub

    ''' <summary>
    ''' Cancelable. Without a veto, the options dialog is shown after this entry.
    ''' </summary>
    Private Sub ebPlayerMenu_NavigationOptionsDialogDisplaying(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableNavigationOptionsDialogDisplayingEventArgs) Handles ebPlayerMenu.NavigationOptionsDialogDisplaying
        ListBox1.Items.Add("ebPlayerMenu_NavigationOptionsDialogDisplaying")
    End Sub

    ''' <summary>
    ''' Logged after NavigationPaneCollapsing when the collapse goes ahead.
    ''' </summary>
    Private Sub ebPlayerMenu_NavigationPaneCollapsed(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.NavigationPaneCollapsed
        ListBox1.Items.Add("ebPlayerMenu_NavigationPaneCollapsed")
    End Sub

    ''' <summary>
    ''' Its args are a collapsing type the handler ignores, so the pane always goes on to collapse
    ''' and NavigationPaneCollapsed follows.
    ''' </summary>
    Private Sub ebPlayerMenu_NavigationPaneCollapsing(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.NavigationPaneCollapsingEventArgs) Handles ebPlayerMenu.NavigationPaneCollapsing
        ListBox1.Items.Add("ebPlayerMenu_NavigationPaneCollapsing")
    End Sub

    ''' <summary>
    ''' Logged after NavigationPaneExpanding once the pane has expanded.
    ''' </summary>
    Private Sub ebPlayerMenu_NavigationPaneExpanded(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.NavigationPaneExpanded
        ListBox1.Items.Add("ebPlayerMenu_NavigationPaneExpanded")
    End Sub

    ''' <summary>
    ''' Its args are not read or changed, so the expand always proceeds.
    ''' </summary>
    Private Sub ebPlayerMenu_NavigationPaneExpanding(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.NavigationPaneExpandingEventArgs) Handles ebPlayerMenu.NavigationPaneExpanding
        ListBox1.Items.Add("ebPlayerMenu_NavigationPaneExpanding")
    End Sub

    ''' <summary>
    ''' The last of the flyout sequence: Displaying, Displayed, Closed.
    ''' </summary>
    Private Sub ebPlayerMenu_NavigationPaneFlyoutClosed(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.NavigationPaneFlyoutClosedEventArgs) Handles ebPlayerMenu.NavigationPaneFlyoutClosed
        ListBox1.Items.Add("ebPlayerMenu_NavigationPaneFlyoutClosed")
    End Sub

    ''' <summary>
    ''' Follows NavigationPaneFlyoutDisplaying once the flyout is visible.
    ''' </summary>
    Private Sub ebPlayerMenu_NavigationPaneFlyoutDisplayed(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.NavigationPaneFlyoutDisplayed
        ListBox1.Items.Add("ebPlayerMenu_NavigationPaneFlyoutDisplayed")
    End Sub

    ''' <summary>
    ''' The first flyout entry. Its args are left alone, so the flyout always shows.
    ''' </summary>
    Private Sub ebPlayerMenu_NavigationPaneFlyoutDisplaying(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.NavigationPaneFlyoutDisplayingEventArgs) Handles ebPlayerMenu.NavigationPaneFlyoutDisplaying
        ListBox1.Items.Add("ebPlayerMenu_NavigationPaneFlyoutDisplaying")
    End Sub

    ''' <summary>
    ''' The args describe the new-window request but are not read, so nothing beyond the log entry
    ''' happens here.
    ''' </summary>
    Private Sub ebPlayerMenu_OpenInNewWindow(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.OpenInNewWindowEventArgs) Handles ebPlayerMenu.OpenInNewWindow
        ListBox1.Items.Add("ebPlayerMenu_OpenInNewWindow")
    End Sub

    Private Sub ebPlayerMenu_PaddingChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.PaddingChanged
        ListBox1.Items.Add("ebPlayerMenu_PaddingChanged")
    End Sub

    Private Sub ebPlayerMenu_ParentChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.ParentChanged
        ListBox1.Items.Add("ebPlayerMenu_ParentChanged")
    End Sub

    ''' <summary>
    ''' The first entry of every key sequence, raised before KeyDown.
    ''' </summary>
    Private Sub ebPlayerMenu_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles ebPlayerMenu.PreviewKeyDown
        ListBox1.Items.Add("ebPlayerMenu_PreviewKeyDown")
    End Sub

    ''' <summary>
    ''' The library's own change notification. Because e is not examined, the entry does not say
    ''' which property changed, and one edit can produce several of these entries.
    ''' </summary>
    Private Sub ebPlayerMenu_PropertyChanged(sender As Object, e As Infragistics.Win.PropertyChangedEventArgs) Handles ebPlayerMenu.PropertyChanged
        ListBox1.Items.Add("ebPlayerMenu_PropertyChanged")
    End Sub

    ''' <summary>
    ''' Raised when an accessibility client asks the control for help text. Nothing is supplied in
    ''' the args.
    ''' </summary>
    Private Sub ebPlayerMenu_QueryAccessibilityHelp(sender As Object, e As System.Windows.Forms.QueryAccessibilityHelpEventArgs) Handles ebPlayerMenu.QueryAccessibilityHelp
        ListBox1.Items.Add("ebPlayerMenu_QueryAccessibilityHelp")
    End Sub

    ''' <summary>
    ''' Like GiveFeedback, it is raised repeatedly on the drag source during a drag started from
    ''' this control.
    ''' </summary>
    Private Sub ebPlayerMenu_QueryContinueDrag(sender As Object, e As System.Windows.Forms.QueryContinueDragEventArgs) Handles ebPlayerMenu.QueryContinueDrag
        ListBox1.Items.Add("ebPlayerMenu_QueryContinueDrag")
    End Sub

    ''' <summary>
    ''' Fires when the control's Region is replaced.
    ''' </summary>
    Private Sub ebPlayerMenu_RegionChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.RegionChanged
        ListBox1.Items.Add("ebPlayerMenu_RegionChanged")
    End Sub

    ''' <summary>
    ''' See ClientSizeChanged: Resize is one of several entries logged for each size change.
    ''' </summary>
    Private Sub ebPlayerMenu_Resize(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.Resize
        ListBox1.Items.Add("ebPlayerMenu_Resize")
    End Sub

    ''' <summary>
    ''' Changing RightToLeft can recreate the handle, so HandleDestroyed and HandleCreated entries
    ''' may appear around this one.
    ''' </summary>
    Private Sub ebPlayerMenu_RightToLeftChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.RightToLeftChanged
        ListBox1.Items.Add("ebPlayerMenu_RightToLeftChanged")
    End Sub

    ''' <summary>
    ''' Logged after SelectedGroupChanging once the new group is selected.
    ''' </summary>
    Private Sub ebPlayerMenu_SelectedGroupChanged(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles ebPlayerMenu.SelectedGroupChanged
        ListBox1.Items.Add("ebPlayerMenu_SelectedGroupChanged")
    End Sub

    ''' <summary>
    ''' Cancelable. Because Cancel is untouched, the selection always moves after this entry.
    ''' </summary>
    Private Sub ebPlayerMenu_SelectedGroupChanging(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableGroupEventArgs) Handles ebPlayerMenu.SelectedGroupChanging
        ListBox1.Items.Add("ebPlayerMenu_SelectedGroupChanging")
    End Sub

    Private Sub ebPlayerMenu_SizeChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.SizeChanged
        ListBox1.Items.Add("ebPlayerMenu_SizeChanged")
    End Sub

    ''' <summary>
    ''' Raised when the control's window style changes.
    ''' </summary>
    Private Sub ebPlayerMenu_StyleChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.StyleChanged
        ListBox1.Items.Add("ebPlayerMenu_StyleChanged")
    End Sub

    Private Sub ebPlayerMenu_SystemColorsChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.SystemColorsChanged
        ListBox1.Items.Add("ebPlayerMenu_SystemColorsChanged")
    End Sub

    ''' <summary>
    ''' This entry and TabStopChanged below record changes to tab-navigation properties only, not
    ''' focus moves.
    ''' </summary>
    Private Sub ebPlayerMenu_TabIndexChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.TabIndexChanged
        ListBox1.Items.Add("ebPlayerMenu_TabIndexChanged")
    End Sub

    Private Sub ebPlayerMenu_TabStopChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.TabStopChanged
        ListBox1.Items.Add("ebPlayerMenu_TabStopChanged")
    End Sub

    ''' <summary>
    ''' Logged when the control's Text changes, which is separate from changes to the text of a
    ''' group or item.
    ''' </summary>
    Private Sub ebPlayerMenu_TextChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.TextChanged
        ListBox1.Items.Add("ebPlayerMenu_TextChanged")
    End Sub

    ''' <summary>
    ''' Logged only when Validating was not cancelled. Because that handler never cancels, it always
    ''' follows Validating.
    ''' </summary>
    Private Sub ebPlayerMenu_Validated(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.Validated
        ListBox1.Items.Add("ebPlayerMenu_Validated")
    End Sub

    ''' <summary>
    ''' Cancelable. Leaving e.Cancel false lets focus leave the control and Validated fire.
    ''' Validation runs only when the control receiving focus has CausesValidation set.
    ''' </summary>
    Private Sub ebPlayerMenu_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ebPlayerMenu.Validating
        ListBox1.Items.Add("ebPlayerMenu_Validating")
    End Sub

    ''' <summary>
    ''' Logged for each Visible flip, including when the parent form is first shown.
    ''' </summary>
    Private Sub ebPlayerMenu_VisibleChanged(sender As Object, e As System.EventArgs) Handles ebPlayerMenu.VisibleChanged
        ListBox1.Items.Add("ebPlayerMenu_VisibleChanged")
    End Sub
End Class
