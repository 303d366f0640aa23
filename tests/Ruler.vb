Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test on a thread of its own, where the ruler's forms are made and pump their messages.
''' </summary>
Public Module Ui
    ''' <summary>
    ''' Holds the first exception raised in an event handler or a WhenShown action. Run reports it
    ''' if the body itself did not fail, then clears it for the next test.
    ''' </summary>
    Private _pending As Exception

    ''' <summary>
    ''' Runs body on a new STA thread, waits up to 60 s, and rethrows the first failure on the
    ''' test's own thread.
    ''' </summary>
    Public Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        ' The worker writes failure, and it is read here only after Join, so the join orders the
        ' two.
        Dim worker As New Thread(Sub()
                                     ' An exception in an event handler fails the test instead of opening a dialog.
                                     AddHandler Application.ThreadException, Sub(sender, e) If _pending Is Nothing Then _pending = e.Exception
                                     Try
                                         body()
                                     Catch ex As Exception
                                         failure = ex
                                     Finally
                                         ' The forms are copied to an array first, because closing
                                         ' a form removes it from OpenForms. Closing them all
                                         ' leaves none open for the next test.
                                         For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                             f.Close()
                                         Next
                                     End Try
                                     If failure Is Nothing Then failure = _pending
                                     _pending = Nothing
                                 End Sub)
        ' Windows Forms needs a single-threaded apartment for its forms and dialogs.
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        If Not worker.Join(60000) Then Throw New TimeoutException("the test's forms did not close")
        ' ExceptionDispatchInfo rethrows the exception with its original stack trace.
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Several DoEvents passes let messages posted while handling earlier ones run as well.
    ''' </summary>
    Public Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Acts on the first shown form of type T from a timer, which modal loops keep ticking; a
    ''' failure closes the form and fails the test.
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(ByVal act As Action(Of T))
        ' A Windows Forms timer ticks on the thread that made it, so it has to be set up on the UI
        ' thread before the modal call.
        Dim tick As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tick.Tick, Sub()
                                  Dim shown As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                                  If shown Is Nothing Then Exit Sub
                                  ' The timer is stopped before acting, so each call acts on one
                                  ' form, once.
                                  tick.Stop()
                                  Try
                                      act(shown)
                                  Catch ex As Exception
                                      If _pending Is Nothing Then _pending = ex
                                      ' Closing the form ends the modal loop, so the blocked call
                                      ' returns and the test can fail.
                                      shown.Close()
                                  End Try
                              End Sub
        tick.Start()
    End Sub

    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        ' The search covers all nested controls; when nothing matches, index 0 throws.
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    Public Sub Raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        ' Calls the protected On-method by name, so the control's handlers run as they would for a
        ' real event.
        GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {args})
    End Sub

    Public Sub PressEnter(ByVal box As TextBox, ByVal text As String)
        box.Text = text
        Raise(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Pump()
    End Sub

    ''' <summary>
    ''' Reads a private or public field by name, or a property of that name when there is no such
    ''' field.
    ''' </summary>
    Public Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim field As FieldInfo = target.GetType.GetField(name, flags)
        If field IsNot Nothing Then Return field.GetValue(target)
        Return target.GetType.GetProperty(name, flags).GetValue(target, Nothing)
    End Function

    ''' <summary>
    ''' The context menus that are open now, read from Mono's list of tool strips.
    ''' </summary>
    Public Function OpenMenus() As List(Of ContextMenuStrip)
        ' Mono's ToolStripManager keeps every tool strip in a private static list of weak
        ' references. ToArray takes a snapshot, and collected or non-menu strips yield Nothing and
        ' are dropped, as are hidden ones.
        Dim strips As IEnumerable(Of WeakReference) = CType(GetType(ToolStripManager).GetField("toolstrips", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing), IEnumerable(Of WeakReference))
        Return strips.ToArray().Select(Function(w) TryCast(w.Target, ContextMenuStrip)).Where(Function(m) m IsNot Nothing AndAlso m.Visible).ToList()
    End Function

    ''' <summary>
    ''' Clicks the item reached through the given texts, from the menu down through its sub-menus.
    ''' </summary>
    Public Sub Choose(ByVal menu As ContextMenuStrip, ByVal ParamArray path As String())
        ' Each text picks the first menu item with that text at its level, and a missing text
        ' throws.
        Dim items As ToolStripItemCollection = menu.Items
        Dim item As ToolStripMenuItem = Nothing
        For Each text As String In path
            item = items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text = text)
            items = item.DropDownItems
        Next
        ' The menu is closed before the click, so a dialog that the item opens does not leave the
        ' menu open beneath it.
        menu.Close()
        item.PerformClick()
        Pump()
    End Sub

    Public Function Distance(ByVal a As Point, ByVal b As Point) As Double
        ' This is the straight-line distance; for example, (300,300) to (400,300) is 100.
        Return Math.Sqrt((a.X - b.X) ^ 2 + (a.Y - b.Y) ^ 2)
    End Function
End Module

''' <summary>
''' A ruler started as the program starts it, driven by mouse and key events on its form.
''' </summary>
Public Class Ruler
    Public ReadOnly Form As frmAnchor

    Public Sub New(Optional ByVal clone As Boolean = False)
        Form = New frmAnchor
        Form.IsClone = clone
        ' The form is shown and then pumped, so its load and first layout finish before the test
        ' acts.
        Form.Show()
        Pump()
    End Sub

    ''' <summary>
    ''' Wraps a form that is already shown, without showing it again.
    ''' </summary>
    Public Sub New(ByVal shown As frmAnchor)
        Form = shown
    End Sub

    Public ReadOnly Property Handle() As EndDot
        Get
            ' Reads the form's private qdot field.
            Return CType(Member(Form, "qdot"), EndDot)
        End Get
    End Property

    Public ReadOnly Property Base() As RuleBase
        Get
            Return CType(Member(Form, "qbase"), RuleBase)
        End Get
    End Property

    Public ReadOnly Property HandlePoint() As Point
        Get
            Return Handle.CenterPoint
        End Get
    End Property

    ''' <summary>
    ''' The two lines the readout draws.
    ''' </summary>
    Public Function Readout() As String()
        ' ValueOne and ValueTwo of the first readout are private, so they are called through
        ' reflection.
        Dim first As Object = CType(Member(Base, "_readouts"), ReadoutCollection)(0)
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Return {CStr(first.GetType.GetMethod("ValueOne", flags).Invoke(first, Nothing)), CStr(first.GetType.GetMethod("ValueTwo", flags).Invoke(first, Nothing))}
    End Function

    Public Sub Mouse(ByVal method As String, ByVal pt As Point, Optional ByVal button As MouseButtons = MouseButtons.Left, Optional ByVal clicks As Integer = 1)
        Raise(Form, method, New MouseEventArgs(button, clicks, pt.X, pt.Y, 0))
        Pump()
    End Sub

    Public Sub Drag(ByVal from As Point, ByVal [to] As Point)
        Mouse("OnMouseDown", from)
        ' Integer division finds the midpoint, so a drag from (400,300) to (380,420) moves through
        ' (390,360).
        Mouse("OnMouseMove", New Point((from.X + [to].X) \ 2, (from.Y + [to].Y) \ 2), MouseButtons.None)
        Mouse("OnMouseMove", [to], MouseButtons.None)
        Mouse("OnMouseUp", [to])
    End Sub

    Public Sub Click(ByVal pt As Point)
        Mouse("OnMouseDown", pt)
        Mouse("OnMouseUp", pt)
    End Sub

    ''' <summary>
    ''' Right-clicks and returns the one menu that opened.
    ''' </summary>
    Public Function RightClick(ByVal pt As Point) As ContextMenuStrip
        ' A right-button down and up on the form opens the menu of whichever part lies under pt.
        Mouse("OnMouseDown", pt, MouseButtons.Right)
        Mouse("OnMouseUp", pt, MouseButtons.Right)
        Dim menus As List(Of ContextMenuStrip) = OpenMenus()
        ' This fails unless exactly one menu is open.
        Assert.Single(menus)
        Return menus(0)
    End Function

    Public Sub Key(ByVal keyData As Keys)
        Raise(Form, "OnKeyDown", New KeyEventArgs(keyData))
        Pump()
    End Sub
End Class
