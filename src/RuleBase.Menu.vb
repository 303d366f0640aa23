Partial Public Class Readout

    ''' <summary>
    ''' Every readout choice goes to HandleReadoutMenu. The current style and colors are passed in
    ''' so the matching entries show as chosen, and Options opens on the Readout page.
    ''' </summary>
    Private Function PopupMenu() As ContextMenuStrip
        Dim menu As New ContextMenuStrip

        menu.Items.Add(QMenu.EnumItems("Readout Style", MenuItems.ReadoutStyle, GetType(ReadoutTypes), _type, AddressOf HandleReadoutMenu))
        menu.Items.Add(QMenu.ColorItems("Background Color", MenuItems.ReadoutBackColor, BackColor, AddressOf HandleReadoutMenu))
        menu.Items.Add(QMenu.ColorItems("Text Color", MenuItems.ReadoutForeColor, FontColor, AddressOf HandleReadoutMenu))
        menu.Items.Add(QMenu.Item("Scale...", MenuItems.ReadoutScale, Nothing, AddressOf HandleReadoutMenu))
        menu.Items.Add(QMenu.Item("Position Dot", MenuItems.PositionDot, Nothing, AddressOf HandleReadoutMenu))
        menu.Items.Add(New ToolStripSeparator)
        menu.Items.Add(QMenu.Item("Options...", MenuItems.ShowOptions, OptionPages.Readout, AddressOf ParentForm.HandleOptionsMenuItem))
        menu.Items.Add(QMenu.Item("Help", MenuItems.Help, Nothing, AddressOf ParentForm.HandleHelpMenuItem))
        Return menu
    End Function

End Class

Partial Public Class RuleBase

    ''' <summary>
    ''' This is the ruler's main menu: besides the base's own look, it holds the handle position and
    ''' lock commands, the controller, undo, registration, cloning and exit.
    ''' </summary>
    Private Function PopupMenu() As ContextMenuStrip
        Dim menu As New ContextMenuStrip
        Dim menuSub As ToolStripMenuItem
        ' Position and lock items act on the first readout's dot only, so a ruler with more
        ' handles moves just that one from here.
        Dim dot As EndDot = _readouts(0).Dot

        menu.Items.Add(QMenu.ColorItems("Ring Color", MenuItems.RingColorChange, _basedot.OringColor, AddressOf HandleMyMenu))
        menu.Items.Add(QMenu.ColorItems("Center Color", MenuItems.DotColorChange, _basedot.DotColor, AddressOf HandleMyMenu))
        menu.Items.Add(QMenu.Item("Show Readout", MenuItems.ShowHideReadout, Nothing, AddressOf HandleMyMenu, _showread))
        menu.Items.Add(QMenu.EnumItems("Readout Corner", MenuItems.ReadoutLocation, GetType(ReadoutLocs), _readloc, AddressOf HandleMyMenu))
        ' Angles follow the readout's convention, with 0 to the right of the base and 90 straight
        ' below. With the base at (300,300) and the handle 100 px away, 90° puts the handle at
        ' (300,400). Each label appends the degree sign, Chr(176).
        menuSub = New ToolStripMenuItem("Handle Position")
        For Each iAngle As Integer In New Integer() {0, 45, 90, 180, -90}
            menuSub.DropDownItems.Add(QMenu.Item(iAngle & Chr(176), MenuItems.SetDotSpot, New QDotset(dot, DotSetters.Angle, iAngle), AddressOf HandleMyMenu))
        Next
        menuSub.DropDownItems.Add(New ToolStripSeparator)
        ' Both locks share MenuItems.SetDotSpot and differ only in the setter; DotConstraint
        ' returns one type, so at most one of the two is checked.
        menuSub.DropDownItems.Add(QMenu.Item("Lock Length", MenuItems.SetDotSpot, New QDotset(dot, DotSetters.LockLength, 0), AddressOf HandleMyMenu, DotConstraint(dot) = ConstraintTypes.Length))
        menuSub.DropDownItems.Add(QMenu.Item("Lock Angle", MenuItems.SetDotSpot, New QDotset(dot, DotSetters.LockAngle, 0), AddressOf HandleMyMenu, DotConstraint(dot) = ConstraintTypes.Angle))
        menu.Items.Add(menuSub)
        ' The four base sizes are offered, and the base dot's current size is passed so it shows
        ' as chosen.
        menu.Items.Add(QMenu.SizeItems("Base Size", MenuItems.DotWidth, New Integer() {20, 30, 40, 50}, _basedot.DotSize, AddressOf HandleMyMenu))
        menu.Items.Add(QMenu.EnumItems("Base Style", MenuItems.DotType, GetType(BaseDotTypes), DotType, AddressOf HandleMyMenu))
        ' This item is checked while the controller window is showing.
        menu.Items.Add(QMenu.Item("Controller", MenuItems.ShowController, Nothing, AddressOf HandleMyMenu, ParentForm.Controller.Visible))
        menu.Items.Add(QMenu.Item("Undo", MenuItems.UnDo, Nothing, AddressOf HandleMyMenu))
        menu.Items.Add(New ToolStripSeparator)
        menu.Items.Add(QMenu.Item("Options...", MenuItems.ShowOptions, OptionPages.Base, AddressOf ParentForm.HandleOptionsMenuItem))
        ' Help here uses MenuItems.HelpIndex rather than the MenuItems.Help used in the other
        ' parts' menus.
        menu.Items.Add(QMenu.Item("Help", MenuItems.HelpIndex, Nothing, AddressOf ParentForm.HandleHelpMenuItem))
        menu.Items.Add(QMenu.Item("About...", MenuItems.AboutForm, Nothing, AddressOf HandleMyMenu))
        menu.Items.Add(QMenu.Item("Register...", MenuItems.RegisterQrule, Nothing, AddressOf HandleMyMenu))
        menu.Items.Add(QMenu.Item("Purchase...", MenuItems.PurchaseQRule, Nothing, AddressOf HandleMyMenu))
        menu.Items.Add(New ToolStripSeparator)
        menu.Items.Add(QMenu.Item("New Ruler", MenuItems.CloneNewRule, Nothing, AddressOf HandleMyMenu))
        menu.Items.Add(QMenu.Item("Minimize", MenuItems.Minimize, Nothing, AddressOf ParentForm.HandleMinimizeMenuItem))
        ' Exit is built directly with a click handler rather than through QMenu, so it carries no
        ' MenuItems value.
        menu.Items.Add(New ToolStripMenuItem("Exit", Nothing, AddressOf ParentForm.HandleExitMenuItem))
        Return menu
    End Function

End Class
