Partial Public Class RuleLine

    Private Function PopupMenu() As ContextMenuStrip
        Dim menu As New ContextMenuStrip
        Dim menuSub As New ToolStripMenuItem("Line Width")

        menu.Items.Add(QMenu.ColorItems("Line Color", MenuItems.LineColorChange, LineColor, AddressOf HandleMyMenu))
        For Each iWidth As Integer In New Integer() {2, 4, 8, 12}
            menuSub.DropDownItems.Add(QMenu.Item(iWidth & " px", MenuItems.LineSizeChange, iWidth, AddressOf HandleMyMenu, iWidth = LineWidth))
        Next
        menuSub.DropDownItems.Add(QMenu.Item("Custom...", MenuItems.LineSizeChange, 0, AddressOf HandleMyMenu))
        menu.Items.Add(menuSub)
        menu.Items.Add(New ToolStripSeparator)
        menu.Items.Add(QMenu.Item("Options...", MenuItems.ShowOptions, OptionPages.Rule, AddressOf ParentForm.HandleOptionsMenuItem))
        Return menu
    End Function

End Class
