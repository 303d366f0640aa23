Imports System.IO

Public Class InputDialogTests

    <Fact>
    Public Sub ACustomLineWidthIsEnteredCancelledOrRefused()
        ' Everything runs on the thread that Ui.Run makes, so the ruler's forms and its modal
        ' dialogs live there.
        Ui.Run(Sub()
                   Dim r As New Ruler
                   ' Each call arranges to act on the width dialog once it shows and then opens
                   ' it. The handler must be set first, because choosing Custom... blocks in the
                   ' dialog's modal loop until it closes.
                   Dim custom As Action(Of String, String) =
                       Sub(entry, button)
                           WhenShown(Of qDialog)(Sub(d)
                                                     Find(Of TextBox)(d, "txtInput").Text = entry
                                                     Find(Of Button)(d, button).PerformClick()
                                                     ' A refused entry leaves the dialog open, so it is
                                                     ' closed here to let the menu choice return.
                                                     If d.Visible Then d.Close()
                                                 End Sub)
                           ' The point (350,300) lies on the line, which runs from the base at
                           ' (300,300) to the handle at (400,300).
                           Choose(r.RightClick(New Point(350, 300)), "Line Width", "Custom...")
                       End Sub
                   custom("12", "btnOK")
                   Assert.Equal(12.0!, r.Form.Configs.LineWidth)
                   ' A width of 12 reaches 6 px on each side of y=300, so (350,305) falls inside
                   ' the line's path; the starting width of 8 would reach only 4 px.
                   Assert.True(r.Handle.LinePath.IsVisible(350, 305))
                   custom("20", "btnCancel")
                   ' The dialog's OK button refuses non-numbers and empty entries, so the width
                   ' stays 12.
                   For Each entry As String In {"abc", ""}
                       custom(entry, "btnOK")
                   Next
                   Assert.Equal(12.0!, r.Form.Configs.LineWidth)
               End Sub)
    End Sub
End Class

Public Class OptionsAndHelpTests

    <Fact>
    Public Sub OptionsOpenAtThePartsPageShowEveryTabAndCancelUndoesWhatWasApplied()
        ' The options dialog is modal, so its handler is armed before Options is chosen from the
        ' line's menu below.
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Dim page As String = ""
                   Dim applied As Single
                   Choose(r.RightClick(r.Form.BasePoint), "Base Style", "Hollow")
                   WhenShown(Of frmOptions)(Sub(o)
                                                Dim tabs As TabControl = Find(Of TabControl)(o, "TabControl1")
                                                page = tabs.SelectedTab.Name
                                                ' Selecting each tab and pumping lets every page
                                                ' build and paint, so any error on a page surfaces
                                                ' through Ui.Run.
                                                For Each tab As TabPage In tabs.TabPages
                                                    tabs.SelectedTab = tab
                                                    Pump()
                                                Next
                                                ' A sizer value of 20 becomes a line width of 20
                                                ' once it is applied.
                                                Find(Of TrackBar)(o, "trkRuleSizer").Value = 20
                                                ' The readout preview paints an empty or too large precision, and Apply keeps
                                                ' at most the 15 digits that rounding takes.
                                                Dim preview As PictureBox = Find(Of PictureBox)(o, "pboxReadout")
                                                For Each entry As String In {"", "20"}
                                                    Find(Of TextBox)(o, "txtSigdigits").Text = entry
                                                    Using g As Graphics = preview.CreateGraphics
                                                        Raise(preview, "OnPaint", New PaintEventArgs(g, preview.ClientRectangle))
                                                    End Using
                                                Next
                                                ' Opacity is held to 10..100 percent.
                                                Find(Of TextBox)(o, "txtOpacity").Text = "5"
                                                Find(Of Button)(o, "btnApply").PerformClick()
                                                applied = r.Form.Configs.LineWidth
                                                Assert.Equal(15, r.Form.Configs.ReadoutPrecision)
                                                Assert.Equal(0.1, r.Form.Opacity, 2)
                                                Find(Of Button)(o, "btnCancel").PerformClick()
                                            End Sub)
                   Choose(r.RightClick(New Point(350, 300)), "Options...")
                   ' Options chosen from the line's menu opens on the Rule tab.
                   Assert.Equal("tpRule", page)
                   Assert.Equal(20.0!, applied)
                   ' Cancel puts back the width of 8 and the full opacity that Apply had changed.
                   Assert.Equal(8.0!, r.Form.Configs.LineWidth)
                   Assert.Equal(1.0, r.Form.Opacity)
               End Sub)
    End Sub

    <Fact>
    Public Sub F1HandsTheHelpViewerTheHelpFileBesideTheProgram()
        ' The viewer is a shell script that writes its first argument into the record file.
        Dim record As String = Path.GetTempFileName()
        Dim viewer As String = Path.GetTempFileName()
        IO.File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$1"" > " & record & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & viewer).WaitForExit()
        ' The test sets MONO_HELP_VIEWER so that F1's help call runs this script.
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Try
            Ui.Run(Sub()
                       Dim r As New Ruler
                       r.Key(Keys.F1)
                   End Sub)
            ' The viewer gets the file beside the running program, here the test host; run as
            ' qRule2.exe, that is where the build put it.
            Dim expected As String = Path.Combine(Application.StartupPath, "qRuleHelp.chm")
            Dim waited As Integer = 0
            ' The viewer runs as a separate process, so the record is polled every 100 ms for up
            ' to 5 s, which is at most 50 tries.
            While IO.File.ReadAllText(record).Trim = "" And waited < 5000
                Threading.Thread.Sleep(100)
                waited += 100
            End While
            Assert.Equal(expected, IO.File.ReadAllText(record).Trim)
            ' The help file must also sit beside the assembly under test, which is located from
            ' its CodeBase.
            Assert.True(IO.File.Exists(Path.Combine(Path.GetDirectoryName(New Uri(GetType(frmAnchor).Assembly.CodeBase).LocalPath), "qRuleHelp.chm")))
        Finally
            ' These are cleared and deleted whether or not the test passed, so later tests get the
            ' usual viewer.
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Nothing)
            IO.File.Delete(record)
            IO.File.Delete(viewer)
        End Try
    End Sub
End Class
