' Declares the COM drop-target interface under its interface ID so a .NET class can take shell
' drag-and-drop calls. PreserveSig passes each Integer result back unchanged as the HRESULT, and
' the methods must stay in this order to match the COM layout.
Imports System.Runtime.InteropServices
<ComImport(), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), Guid("00000122-0000-0000-C000-000000000046")> _
Friend Interface IDropTarget
    <PreserveSig()> _
    Function DragEnter(ByVal dataObject As System.Runtime.InteropServices.ComTypes.IDataObject, ByVal keyState As UInteger, ByVal pt As System.Drawing.Point, ByRef effect As System.Windows.Forms.DragDropEffects) As Integer

    <PreserveSig()> _
    Function DragOver(ByVal keyState As UInteger, ByVal pt As System.Drawing.Point, ByRef effect As System.Windows.Forms.DragDropEffects) As Integer

    <PreserveSig()> _
    Function DragLeave() As Integer

    <PreserveSig()> _
    Function Drop(ByVal dataObject As System.Runtime.InteropServices.ComTypes.IDataObject, ByVal keyState As UInteger, ByVal pt As System.Drawing.Point, ByRef effect As System.Windows.Forms.DragDropEffects) As Integer
End Interface
