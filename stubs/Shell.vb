Imports System.Runtime.InteropServices, System.Runtime.InteropServices.ComTypes
''' <summary>
''' Stand-in for the Windows shell on this machine: does what the shell does when files are dropped
''' onto a file, and no more. Usage: Shell.exe TARGET FILE...
''' </summary>
Module Shell
    Function Main(ByVal args As String()) As Integer
        Dim clsid As Object = Microsoft.Win32.Registry.GetValue("HKEY_CLASSES_ROOT\*\shellex\DropHandler", "", Nothing)
        If clsid Is Nothing Then
            Console.Error.WriteLine("No drop handler is registered.")
            Return 1
        End If
        Dim server As String = "HKEY_CLASSES_ROOT\CLSID\" & clsid & "\InprocServer32"
        Dim handler As Object = Reflection.Assembly.LoadFrom(Microsoft.Win32.Registry.GetValue(server, "CodeBase", "")).CreateInstance(Microsoft.Win32.Registry.GetValue(server, "Class", ""))
        ' The shell hands on full paths.
        Dim paths As String() = args.Select(AddressOf IO.Path.GetFullPath).ToArray()
        Dim data As New DropData(paths.Skip(1).ToArray())
        Dim effect As DragDropEffects = DragDropEffects.None
        CType(handler, IPersistFile).Load(paths(0), 0)
        handler.DragEnter(data, 0UI, New Point(), effect)
        handler.Drop(data, 0UI, New Point(), effect)
        Console.WriteLine(effect.ToString())
        Return 0
    End Function
End Module

''' <summary>
''' The shell's data object for a drop: it hands the dropped files on as an HDROP in an HGLOBAL.
''' </summary>
Public Class DropData
    Inherits DataObject
    Implements ComTypes.IDataObject

    Public Sub New(ByVal files As String())
        MyBase.New(DataFormats.FileDrop, files)
    End Sub

    Public Overloads Sub GetData(ByRef format As FORMATETC, ByRef medium As STGMEDIUM) Implements ComTypes.IDataObject.GetData
        If format.cfFormat <> 15 OrElse format.tymed <> TYMED.TYMED_HGLOBAL Then Throw New COMException("Only CF_HDROP on TYMED_HGLOBAL.", &H80040064)
        ' DROPFILES: pFiles, pt, fNC, fWide; then the names, each ended by a NUL, and one more NUL.
        Dim names As String = String.Join(vbNullChar, CType(GetData(DataFormats.FileDrop), String())) & vbNullChar & vbNullChar
        Dim hDrop As IntPtr = Marshal.AllocHGlobal(20 + names.Length * 2)
        Marshal.Copy(New Integer() {20, 0, 0, 0, 1}, 0, hDrop, 5)
        Marshal.Copy(names.ToCharArray(), 0, hDrop + 20, names.Length)
        medium.tymed = TYMED.TYMED_HGLOBAL
        medium.unionmember = hDrop
        medium.pUnkForRelease = Nothing
    End Sub
End Class
