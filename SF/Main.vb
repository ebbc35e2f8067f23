' Handles a drop onto a file in the shell. The shell first calls IPersistFile.Load, which stores
' the target's path in TargetFile, and then calls Drop. Drop copies the dropped paths out of the
' data object. It then creates the first free "Folder N" beside the target, moves the target and
' the dropped items into it, and offers to rename it. Load must run before Drop, because Drop
' builds every path from TargetFile.
Imports System.Text, System.Windows.Forms, System.Runtime.InteropServices, System.Runtime.InteropServices.ComTypes, System.ComponentModel, System.IO
Imports System.IO.FileAttributes, System.Drawing
<Guid("00000000-1111-2222-3333-444444444444"), ComVisible(True)> Public Class Main
    Implements IDropTarget, IPersistFile

#Region "Shell Extension Members"
    ''' <summary>
    ''' Full path of the file that was dropped onto. It is set only by Load, and Drop takes both its
    ''' parent directory and the first item to move from it.
    ''' </summary>
    Private TargetFile As String

#Region "IDropTarget Interface"

    ''' <summary>
    ''' An index of -1 returns the number of dropped paths. A real index with a null buffer returns
    ''' that path's length in characters, not counting the terminating null.
    ''' </summary>
    <DllImport("shell32", CharSet:=CharSet.Unicode)> _
    Public Shared Function DragQueryFile(ByVal hDrop As IntPtr, ByVal iFile As Integer, ByVal pszFile As StringBuilder, ByVal cch As Integer) As UInteger
    End Function

    ''' <summary>
    ''' Frees whatever GetData put into the medium. Drop calls it in Finally, after every path has
    ''' been copied into managed strings.
    ''' </summary>
    <DllImport("ole32.dll", CharSet:=CharSet.Unicode)> _
    Public Shared Sub ReleaseStgMedium(ByRef pmedium As STGMEDIUM)
    End Sub

#End Region

#Region "IPersistFile Interface"

    Sub GetClassID(ByRef pClassID As Guid) Implements System.Runtime.InteropServices.ComTypes.IPersistFile.GetClassID
    End Sub

    Sub GetCurFile(ByRef ppszFileName As String) Implements System.Runtime.InteropServices.ComTypes.IPersistFile.GetCurFile
    End Sub

    Function IsDirty() As Integer Implements System.Runtime.InteropServices.ComTypes.IPersistFile.IsDirty
    End Function

    Sub Load(ByVal pszFileName As String, ByVal dwMode As Integer) Implements System.Runtime.InteropServices.ComTypes.IPersistFile.Load
        TargetFile = pszFileName
    End Sub

    Sub Save(ByVal pszFileName As String, ByVal fRemember As Boolean) Implements System.Runtime.InteropServices.ComTypes.IPersistFile.Save
    End Sub

    Sub SaveCompleted(ByVal pszFileName As String) Implements System.Runtime.InteropServices.ComTypes.IPersistFile.SaveCompleted
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Offers Move on entry. DragOver and DragLeave leave effect as given and return 0, which
    ''' reaches the shell as a success HRESULT.
    ''' </summary>
    Public Function DragEnter(ByVal dataObject As System.Runtime.InteropServices.ComTypes.IDataObject, ByVal keyState As UInteger, ByVal pt As Point, ByRef effect As DragDropEffects) As Integer Implements IDropTarget.DragEnter
        effect = DragDropEffects.Move
    End Function

    Public Function DragLeave() As Integer Implements IDropTarget.DragLeave
    End Function

    Public Function DragOver(ByVal keyState As UInteger, ByVal pt As Point, ByRef effect As DragDropEffects) As Integer Implements IDropTarget.DragOver
    End Function

    Public Function Drop(ByVal dataObject As System.Runtime.InteropServices.ComTypes.IDataObject, ByVal keyState As UInteger, ByVal pt As Point, ByRef effect As DragDropEffects) As Integer Implements IDropTarget.Drop
        Dim iCount, iLen As Integer
        Dim aryFiles() As String
        Dim medium As STGMEDIUM
        Dim fmtetc As New FORMATETC
        Dim ItemName As String
        Dim NewFolder As String
        Dim TargetParent As String
        ' Format 15 is the shell's file-drop list (CF_HDROP), asked for as a global-memory handle,
        ' which is the form DragQueryFile reads.
        fmtetc.cfFormat = 15
        fmtetc.dwAspect = DVASPECT.DVASPECT_CONTENT
        fmtetc.tymed = TYMED.TYMED_HGLOBAL
        dataObject.GetData(fmtetc, medium)
        Try
            Dim hDrop As IntPtr = medium.unionmember
            ' For example, three dropped items give 3 here, so aryFiles gets indices 0 to 2.
            iCount = CInt(DragQueryFile(hDrop, -1, Nothing, 0))
            ReDim aryFiles(iCount - 1)
            For i As Integer = 0 To iCount - 1
                iLen = CInt(DragQueryFile(hDrop, i, Nothing, 0))
                Dim sb As StringBuilder
                If iLen > 0 Then
                    ' Adds one slot for the terminating null, and the capacity is passed as the
                    ' size. A 20-character path therefore gets a 21-character buffer and is copied
                    ' whole.
                    sb = New StringBuilder(iLen + 1)
                    If DragQueryFile(hDrop, i, sb, sb.Capacity) > 0 Then
                        aryFiles(i) = sb.ToString()
                    End If
                End If
            Next
        Finally
            ReleaseStgMedium(medium)
        End Try
        ' The trailing backslash lets names be joined to this path by plain concatenation.
        TargetParent = Path.GetDirectoryName(TargetFile) + "\"
        Dim iAppend As Integer = 0
        ' Tries Folder 1, Folder 2 and so on, stopping at the first one that does not exist. If
        ' Folder 1 and Folder 2 already exist, NewFolder becomes "Folder 3\".
        Do
            iAppend = iAppend + 1
            NewFolder = TargetParent & "Folder " & iAppend & "\"
        Loop While My.Computer.FileSystem.DirectoryExists(NewFolder)
        My.Computer.FileSystem.CreateDirectory(NewFolder)
        ' Files and folders keep their own names inside the new folder; an item whose name is
        ' already taken there stays where it is.
        My.Computer.FileSystem.MoveFile(TargetFile, NewFolder + Path.GetFileName(TargetFile))
        For Each ItemName In aryFiles
            If My.Computer.FileSystem.FileExists(NewFolder + Path.GetFileName(ItemName)) Or My.Computer.FileSystem.DirectoryExists(NewFolder + Path.GetFileName(ItemName)) Then Continue For
            ' Directories and files need different move calls, so each path is checked for being a
            ' directory first.
            If My.Computer.FileSystem.DirectoryExists(ItemName) Then
                My.Computer.FileSystem.MoveDirectory(ItemName, NewFolder + Path.GetFileName(ItemName))
            Else
                My.Computer.FileSystem.MoveFile(ItemName, NewFolder + Path.GetFileName(ItemName))
            End If
        Next
        ' Cancel also returns an empty string, so an empty answer keeps the "Folder N" name.
        ItemName = InputBox("Name Folder:", "Smart Folders")
        If ItemName <> "" Then
            If My.Computer.FileSystem.DirectoryExists(TargetParent + ItemName) Then
                ' Asks again until the name is free under the target's parent, or until the answer
                ' is empty, which drops the rename.
                Do
                    ItemName = InputBox("A folder with the name you entered already exists! Please enter another name:", "Smart Folders")
                Loop Until (Not My.Computer.FileSystem.DirectoryExists(TargetParent + ItemName)) Or ItemName = ""
            End If
            ' RenameDirectory takes a bare name, so the folder stays in TargetParent.
            If ItemName <> "" Then My.Computer.FileSystem.RenameDirectory(NewFolder, ItemName)
        End If
        ' Reports Move so the drag source treats the items as moved.
        effect = DragDropEffects.Move
    End Function
End Class
