Imports System.IO
Imports Microsoft.Win32

Public Class RegistrationTests

    ''' <summary>
    ''' Arms, before a dialog opens, one try of the registration form with the given name and key. A
    ''' form still visible after OK has refused the entry, and its message is recorded; Cancel then
    ''' closes the form either way.
    ''' </summary>
    Private Shared Sub Refuse(ByVal name As String, ByVal key As String, ByVal refusals As List(Of String))
        WhenShown(Of frmReg)(Sub(reg)
                                 Find(Of TextBox)(reg, "txtName").Text = name
                                 Find(Of TextBox)(reg, "txtKey").Text = key
                                 Find(Of Button)(reg, "btnOK").PerformClick()
                                 If reg.Visible Then refusals.Add(Find(Of Label)(reg, "lblMessage").Text)
                                 Find(Of Button)(reg, "btnCancel").PerformClick()
                             End Sub)
    End Sub

    <Fact>
    Public Sub AMadeUpKeyIsRefusedAndTheAboutBoxStaysUnregistered()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Dim refusals As New List(Of String)
                   ' This is armed before Register... is chosen, because that form is modal.
                   Refuse("Some One", "made-up-key", refusals)
                   Choose(r.RightClick(r.Form.BasePoint), "Register...")
                   Assert.False(QReg.Registered)
                   Dim about As String = ""
                   WhenShown(Of frmAbout)(Sub(a)
                                              ' An empty name is refused through the About box's Enter Key as well.
                                              Refuse("", "made-up-key", refusals)
                                              Find(Of Button)(a, "btnReg").PerformClick()
                                              ' This records the registration label and whether
                                              ' the register button still shows.
                                              about = Find(Of Label)(a, "lblRegistered").Text & "|" & Find(Of Button)(a, "btnReg").Visible
                                              a.Close()
                                          End Sub)
                   Choose(r.RightClick(r.Form.BasePoint), "About...")
                   ' One refusal comes from the menu's form and one from the About box's.
                   Assert.Equal(2, refusals.Count)
                   Assert.All(refusals, Sub(m) Assert.Contains("not valid", m))
                   Assert.Equal("Not Registered|True", about)
                   Assert.False(QReg.Registered)
               End Sub)
    End Sub

    <Fact>
    Public Sub UnregisteredOptionsKeepSavingAndDefaultsDisabled()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Dim enabled As New List(Of Boolean)
                   WhenShown(Of frmOptions)(Sub(o)
                                                For Each name As String In {"btnSaveSettings", "btnOpenSettings", "btnDefault", "cboSave"}
                                                    enabled.Add(Find(Of Control)(o, name).Enabled)
                                                Next
                                                o.Close()
                                            End Sub)
                   Choose(r.RightClick(r.Form.BasePoint), "Options...")
                   Assert.Equal({False, False, False, False}, enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingAnUnregisteredRulerWritesNoSettings()
        Ui.Run(Sub()
                   ' The settings file sits under the user's local application data, in folders
                   ' named from the program's company and product.
                   Dim file As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), Application.CompanyName, Application.ProductName, Application.ProductName & ".settings")
                   ' On a missing file this returns the same fixed value each time, so the
                   ' comparison holds whether or not the file exists.
                   Dim before As DateTime = IO.File.GetLastWriteTimeUtc(file)
                   Dim r As New Ruler
                   ' Save on exit is turned on and the base is moved, so a registered ruler would
                   ' have something to write.
                   r.Form.Configs.SaveOnExit = True
                   r.Drag(r.Form.BasePoint, New Point(200, 200))
                   r.Form.Close()
                   Pump()
                   Assert.Equal(before, IO.File.GetLastWriteTimeUtc(file))
               End Sub)
    End Sub

    ''' <summary>
    ''' This is the per-user registry key that holds the stored registration value.
    ''' </summary>
    Private Const StorePath As String = "Software\JalraTec\QRule"

    ''' <summary>
    ''' Puts back the stored registration value, or removes it where there was none.
    ''' </summary>
    Private Shared Sub Store(ByVal value As Object)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(StorePath)
            ' DeleteValue with False does not throw when the value is absent.
            If value Is Nothing Then key.DeleteValue("qRegistration", False) Else key.SetValue("qRegistration", value)
        End Using
    End Sub

    <Fact>
    Public Sub AKeyStoredForAnotherVersionShowsTheNewKeyNoticeAndContinueGoesOn()
        ' The user's own stored value is kept here and put back in Finally, so the test leaves the
        ' registry as it found it.
        Dim stored As Object
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(StorePath)
            stored = key.GetValue("qRegistration")
        End Using
        ' The stored value is in name|key form and does not register.
        Store("Old Version User|KeyOfAnotherVersion")
        Try
            Ui.Run(Sub()
                       Dim noticed As Boolean
                       ' This is armed before the ruler is made, since the notice opens modally
                       ' while the ruler starts up.
                       WhenShown(Of frmNewKey)(Sub(n)
                                                   noticed = True
                                                   Find(Of Button)(n, "btnContinue").PerformClick()
                                               End Sub)
                       Dim r As New Ruler
                       Assert.True(noticed)
                       Assert.False(QReg.Registered)
                       ' Continue lets startup go on and show the ruler, which stays unregistered.
                       Assert.True(r.Form.Visible)
                   End Sub)
        Finally
            Store(stored)
        End Try
    End Sub
End Class
