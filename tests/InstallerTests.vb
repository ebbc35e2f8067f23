Imports Microsoft.Win32
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class InstallerTests
    ''' <summary>
    ''' This is derived exactly as the installer derives its Clsid, so the test looks up the same
    ''' keys that install writes.
    ''' </summary>
    Private ReadOnly Clsid As String = GetType(SF.Main).GUID.ToString("B")

    <Fact>
    Public Sub InstallWritesTheDropHandlerKeysAndUninstallRemovesThem()
        Dim server As String = "HKEY_CLASSES_ROOT\CLSID\" & Clsid & "\InprocServer32"
        ' PerformClick raises Click only on a control that can be selected, which requires the
        ' form to be shown.
        Using main As New Installer.Main()
            main.Show()
            ' The answer is armed before the click, so its timer is already polling when the click
            ' brings up a dialog.
            Dialogs.Answer("")
            main.btnInstall.PerformClick()
            Assert.Equal(Clsid, Registry.GetValue("HKEY_CLASSES_ROOT\*\shellex\DropHandler", "", Nothing))
            Assert.Equal("SF.Main", Registry.GetValue("HKEY_CLASSES_ROOT\CLSID\" & Clsid, "", Nothing))
            Assert.Equal("mscoree.dll", Registry.GetValue(server, "", Nothing))
            Assert.Equal("Apartment", Registry.GetValue(server, "ThreadingModel", Nothing))
            Assert.Equal("SF.Main", Registry.GetValue(server, "Class", Nothing))
            Assert.Equal(GetType(SF.Main).Assembly.FullName, Registry.GetValue(server, "Assembly", Nothing))
            ' This value comes from ImageRuntimeVersion, so it holds only for an SF build that
            ' targets that runtime.
            Assert.Equal("v4.0.30319", Registry.GetValue(server, "RuntimeVersion", Nothing))
            Assert.Equal(GetType(SF.Main).Assembly.CodeBase, Registry.GetValue(server, "CodeBase", Nothing))

            Dialogs.Answer("")
            main.btnUninstall.PerformClick()
            ' OpenSubKey returns Nothing for both trees, which shows that uninstall removed them
            ' together with their subkeys.
            Assert.Null(Registry.ClassesRoot.OpenSubKey("CLSID\" & Clsid))
            Assert.Null(Registry.ClassesRoot.OpenSubKey("*\shellex\DropHandler"))
        End Using
    End Sub

    <Fact>
    Public Sub AboutOpensWithItsBanner()
        Using main As New Installer.Main()
            main.Show()
            ' The returned list fills in as dialogs are answered, so once the modal About closes
            ' it holds the About form. Assert.Single checks that it was the only dialog.
            Dim answered As List(Of Form) = Dialogs.Answer("")
            main.lllAbout_LinkClicked()
            Dim about As Installer.About = Assert.IsType(Of Installer.About)(Assert.Single(answered))
            ' Only the banner image's size is checked, not its pixels.
            Assert.Equal(New Size(464, 92), about.pbPub.Image.Size)
        End Using
    End Sub
End Class

''' <summary>
''' Answers the modal dialogs that come up, in turn, as a user would: each answer is typed into the
''' dialog's text box, where it has one, and OK is pressed. Returns the dialogs answered so far.
''' </summary>
Module Dialogs
    ''' <summary>
    ''' The timer ticks on the UI thread, so it still runs while a modal dialog's message loop
    ''' blocks the caller. Answer itself returns at once.
    ''' </summary>
    Function Answer(ByVal ParamArray answers As String()) As List(Of Form)
        Dim answered As New List(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' Forms already answered are skipped, so a dialog that is
                                   ' closing but still open is not answered twice.
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(form) form.Modal AndAlso form.Visible AndAlso Not answered.Contains(form))
                                   If dialog Is Nothing Then Return
                                   For Each box As TextBox In dialog.Controls.OfType(Of TextBox)()
                                       ' The count taken before adding picks this dialog's answer.
                                       ' A dialog with no text box still uses one up.
                                       box.Text = answers(answered.Count)
                                   Next
                                   answered.Add(dialog)
                                   ' Setting DialogResult on a modal form closes it and returns
                                   ' that result from its ShowDialog.
                                   dialog.DialogResult = DialogResult.OK
                                   ' After the last answer the timer is disposed, so any later
                                   ' dialogs are left for the user.
                                   If answered.Count = answers.Length Then timer.Dispose()
                               End Sub
        timer.Start()
        Return answered
    End Function
End Module
