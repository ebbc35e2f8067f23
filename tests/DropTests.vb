Imports System.IO, System.Runtime.InteropServices.ComTypes

Public Class DropTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit creates a new instance for each test and disposes it afterwards, so each test gets its
    ''' own random temp folder, and Dispose deletes it along with everything the drop moved into it.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Drops the files onto the target as the shell does, answering SF's prompts in turn.
    ''' </summary>
    Private Function DropOnto(ByVal target As String, ByVal files As String(), ByVal ParamArray answers As String()) As DragDropEffects
        ' The calls follow the shell's order, because Load must store the target before Drop reads
        ' it.
        Dim handler As New SF.Main()
        Dim data As New Shell.DropData(files)
        Dim effect As DragDropEffects = DragDropEffects.None
        CType(handler, IPersistFile).Load(target, 0)
        handler.DragEnter(data, 0UI, New Point(), effect)
        ' The answers must be armed before Drop, because Drop blocks inside InputBox until the
        ' timer answers it. They are used in order: the name first, then one for each retry
        ' prompt.
        Dialogs.Answer(answers)
        handler.Drop(data, 0UI, New Point(), effect)
        Return effect
    End Function

    Private Function MakeFiles(ByVal ParamArray names As String()) As String()
        Directory.CreateDirectory(Folder)
        For Each name As String In names
            File.WriteAllText(Path.Combine(Folder, name), name)
        Next
        ' The returned paths are full, as the shell would hand them on, so files(0) can serve
        ' directly as the target.
        Return names.Select(Function(name) Path.Combine(Folder, name)).ToArray()
    End Function

    Private Function NamesIn(Optional ByVal folderName As String = "") As IEnumerable(Of String)
        ' The names are sorted so that the assertions compare against a fixed order, whatever
        ' order the file system lists them in.
        Return Directory.GetFileSystemEntries(Path.Combine(Folder, folderName)).Select(Function(name) Path.GetFileName(name)).OrderBy(Function(name) name)
    End Function

    <Fact>
    Public Sub DropMovesTheTargetAndFilesIntoTheNextFreeFolderAndNamesIt()
        ' Because "Folder 1" already exists, the numbering loop creates "Folder 2", which the
        ' answer then renames to "Holiday". So "Folder 1" stays empty and no "Folder 2" is left
        ' behind.
        Directory.CreateDirectory(Path.Combine(Folder, "Folder 1"))
        Dim files As String() = MakeFiles("target.txt", "a.txt", "b c.txt")

        Assert.Equal(DragDropEffects.Move, DropOnto(files(0), files.Skip(1).ToArray(), "Holiday"))

        Assert.Empty(NamesIn("Folder 1"))
        Assert.Equal({"a.txt", "b c.txt", "target.txt"}, NamesIn("Holiday"))
        Assert.Equal({"Folder 1", "Holiday"}, NamesIn())
    End Sub

    <Fact>
    Public Sub AFolderIsMovedWholeAndAnItemWhoseNameIsTakenStaysWhereItIs()
        Directory.CreateDirectory(Path.Combine(Folder, "other"))
        Directory.CreateDirectory(Path.Combine(Folder, "pics"))
        ' other\target.txt has the same name as the target, which is moved in first, so it is
        ' skipped and stays in "other". The pics folder is passed as a directory and moves whole,
        ' with p.png inside.
        Dim files As String() = MakeFiles("target.txt", Path.Combine("other", "target.txt"), Path.Combine("pics", "p.png"), "b.txt")

        DropOnto(files(0), {files(1), Path.GetDirectoryName(files(2)), files(3)}, "Named")

        Assert.Equal({"b.txt", "pics", "target.txt"}, NamesIn("Named"))
        Assert.Equal({"p.png"}, NamesIn(Path.Combine("Named", "pics")))
        Assert.Equal({"target.txt"}, NamesIn("other"))
    End Sub

    <Fact>
    Public Sub AnEmptyNameKeepsTheNumberAndATakenNameIsAskedForAgain()
        Dim files As String() = MakeFiles("one.txt", "two.txt", "three.txt")

        ' An empty answer leaves the new folder with its numbered name, "Folder 1".
        DropOnto(files(0), {files(1)}, "")
        Assert.Equal({"one.txt", "two.txt"}, NamesIn("Folder 1"))

        ' "Folder 1" now exists, so this drop creates "Folder 2". The first answer hits an
        ' existing name, the retry prompt gets "Folder 1" again and asks once more, and "Named" is
        ' free, so three dialogs are answered.
        DropOnto(files(2), {}, "Folder 1", "Folder 1", "Named")
        Assert.Equal({"Folder 1", "Named"}, NamesIn())
        Assert.Equal({"three.txt"}, NamesIn("Named"))
    End Sub
End Class
