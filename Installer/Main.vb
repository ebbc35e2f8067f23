''' <summary>
''' Registers SF.Main with the registry as an in-process COM server and makes it the drop handler
''' for every file type, then removes those entries again on request. Install writes the CLSID key
''' and its InprocServer32 values, all taken from SF.Main's type and assembly, and then points the
''' "*" drop-handler key at that CLSID. Uninstall deletes both key trees. Both handlers use the one
''' Clsid field, so they always act on the same key.
''' </summary>
Class Main
    ''' <summary>
    ''' SF.Main is registered the way a .NET COM class is, and named as the drop handler for every file.
    ''' </summary>
    Private ReadOnly Handler As Type = GetType(SF.Main)
    ''' <summary>
    ''' ToString("B") gives the GUID in braces, which is the form a CLSID key name and the
    ''' DropHandler default value use.
    ''' </summary>
    Private ReadOnly Clsid As String = Handler.GUID.ToString("B")

    Public Sub btnInstall_Click() Handles btnInstall.Click
        ' CreateSubKey opens the key if it already exists, so installing twice overwrites the
        ' values instead of failing.
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("CLSID\" & Clsid)
            key.SetValue("", Handler.FullName)
            Using server As Microsoft.Win32.RegistryKey = key.CreateSubKey("InprocServer32")
                server.SetValue("", "mscoree.dll")
                server.SetValue("ThreadingModel", "Apartment")
                ' Class, Assembly, RuntimeVersion and CodeBase all come from Handler, so they
                ' follow whichever SF build the installer references.
                server.SetValue("Class", Handler.FullName)
                server.SetValue("Assembly", Handler.Assembly.FullName)
                server.SetValue("RuntimeVersion", Handler.Assembly.ImageRuntimeVersion)
                server.SetValue("CodeBase", Handler.Assembly.CodeBase)
            End Using
        End Using
        ' The "*" key covers every file type, and its default value must be the same braced CLSID
        ' written above.
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("*\shellex\DropHandler")
            key.SetValue("", Clsid)
        End Using
        MessageBox.Show("Smart Folders is installed.", "Smart Folders")
    End Sub

    Public Sub btnUninstall_Click() Handles btnUninstall.Click
        ' With False, DeleteSubKeyTree does not throw for a missing key, so uninstall also runs
        ' when nothing is installed.
        Microsoft.Win32.Registry.ClassesRoot.DeleteSubKeyTree("CLSID\" & Clsid, False)
        Microsoft.Win32.Registry.ClassesRoot.DeleteSubKeyTree("*\shellex\DropHandler", False)
        MessageBox.Show("Smart Folders is uninstalled.", "Smart Folders")
    End Sub

    Public Sub lllAbout_LinkClicked() Handles lllAbout.LinkClicked
        About.ShowDialog()
    End Sub
End Class
