Partial Public Class EndDot

    ''' <summary>
    ''' Makes the line and hooks the handle and the line to the parent form's mouse events. No
    ''' ParentForm.Refresh here: the form has not yet been handed this dot.
    ''' </summary>
    Private Sub Initialize()
        ' The line is made for this dot on the parent form, and it has to exist before its own
        ' handlers are hooked below.
        _line = New RuleLine(Me, ParentForm)
        ' Handlers run in the order they are added, so on each form mouse-down the dot reacts
        ' before its line; the line is hooked for down and move only, not for up.
        AddHandler ParentForm.MouseDown, AddressOf EndDot_MouseDown
        AddHandler ParentForm.MouseMove, AddressOf EndDot_MouseMove
        AddHandler ParentForm.MouseUp, AddressOf EndDot_MouseUp
        AddHandler ParentForm.MouseDown, AddressOf _line.MouseDown
        AddHandler ParentForm.MouseMove, AddressOf _line.MouseMove
        OnLayout()
        _line.Update(False)
    End Sub

    ''' <summary>
    ''' The menu is built new on each call, so every check mark and size shows the dot's state at
    ''' that moment. Choices go to HandleMyMenu, while Options and Help go to the parent form.
    ''' </summary>
    Private Function PopupMenu() As ContextMenuStrip
        Dim menu As New ContextMenuStrip

        menu.Items.Add(QMenu.ColorItems("Handle Color", MenuItems.DotColorChange, DotColor, AddressOf HandleMyMenu))
        menu.Items.Add(QMenu.SizeItems("Handle Size", MenuItems.DotSizeChange, New Integer() {10, 20, 30, 40}, DotWidth, AddressOf HandleMyMenu))
        menu.Items.Add(QMenu.EnumItems("Handle Style", MenuItems.DotStyleChange, GetType(EndDotTypes), DotStyle, AddressOf HandleMyMenu))
        ' The item carries the flipped lock state as its value and the current state as its check,
        ' so choosing it toggles the lock.
        menu.Items.Add(QMenu.Item("Lock Handle", MenuItems.LockDot, Not Locked, AddressOf HandleMyMenu, Locked))
        menu.Items.Add(QMenu.Item("Show Guides", MenuItems.ShowGuides, Nothing, AddressOf HandleMyMenu, CrossCursor))
        menu.Items.Add(New ToolStripSeparator)
        ' OptionPages.Handle selects the tab that the options dialog opens on.
        menu.Items.Add(QMenu.Item("Options...", MenuItems.ShowOptions, OptionPages.Handle, AddressOf ParentForm.HandleOptionsMenuItem))
        menu.Items.Add(QMenu.Item("Help", MenuItems.Help, Nothing, AddressOf ParentForm.HandleHelpMenuItem))
        Return menu
    End Function

End Class
