Partial Public Class RuleLine

    ''' <summary>
    ''' The line menu offers a color, one of four widths (a new ruler's line is 8) and Options
    ''' opening on the Rule page. The current color and width are passed so they show as chosen.
    ''' </summary>
    Private Function PopupMenu() As ContextMenuStrip
        Dim menu As New ContextMenuStrip

        menu.Items.Add(QMenu.ColorItems("Line Color", MenuItems.LineColorChange, LineColor, AddressOf HandleMyMenu))
        menu.Items.Add(QMenu.SizeItems("Line Width", MenuItems.LineSizeChange, New Integer() {2, 4, 8, 12}, LineWidth, AddressOf HandleMyMenu))
        menu.Items.Add(New ToolStripSeparator)
        menu.Items.Add(QMenu.Item("Options...", MenuItems.ShowOptions, OptionPages.Rule, AddressOf ParentForm.HandleOptionsMenuItem))
        Return menu
    End Function

End Class
