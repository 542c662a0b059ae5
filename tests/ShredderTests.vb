Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The program's windows are shared default instances, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ShredderTests

    ' A folder under root holding files of 0, 50 and 5,000 bytes, the last in a subfolder
    ' that has a subfolder of its own.
    Private Shared Function MakeTree(ByVal root As String) As String
        ' The GUID in "N" format gives each call its own folder name, so trees from separate tests
        ' or earlier runs never collide.
        Dim top As String = Path.Combine(root, "shred" & Guid.NewGuid().ToString("N"))
        ' CreateDirectory also makes the missing "sub" level, so one call builds both nested
        ' folders.
        Directory.CreateDirectory(Path.Combine(top, "sub", "deeper"))
        File.WriteAllBytes(Path.Combine(top, "empty.bin"), New Byte() {})
        ' A VB array bound is its upper index, so Byte(49) is 50 zero bytes and Byte(4999) is
        ' 5,000.
        File.WriteAllBytes(Path.Combine(top, "small.txt"), New Byte(49) {})
        File.WriteAllBytes(Path.Combine(top, "sub", "large.dat"), New Byte(4999) {})
        Return top
    End Function

    ' Raises an event as Windows Forms does (PerformClick does nothing on a form that isn't shown).
    Private Shared Sub Raise(ByVal target As Control, ByVal handler As String, ByVal e As EventArgs)
        ' GetMethod finds the protected OnClick or OnDragDrop of the control's own type, and
        ' invoking it fires every handler wired with Handles, as a real event would.
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {e})
    End Sub

    ' Runs action, closing each message box it brings up; returns their titles.
    Private Shared Function Answered(ByVal action As Action) As List(Of String)
        Dim titles As New List(Of String)
        ' A Windows Forms timer ticks through the message loop, which a modal message box keeps
        ' running, so ticks arrive while action is still blocked inside MessageBox.Show; each tick
        ' closes at most one box, and Exit For leaves before OpenForms changes under the loop.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each box As Form In Application.OpenForms
                                       If box.GetType().Name = "MessageBoxForm" Then
                                           titles.Add(box.Text)
                                           box.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        ' Disposing the timer at End Using stops it, so titles holds only boxes raised during
        ' action.
        Return titles
    End Function

    ' Checks that Form1 lists every file of MakeTree's tree and the loose files, and the tree's
    ' folders as folders only, each once.
    Private Shared Sub AssertTreeListed(ByVal top As String, ByVal ParamArray loose As String())
        Dim main As Form1 = My.MyProject.Forms.Form1
        ' Both sides are sorted, so listing order is ignored, but a duplicate still changes the
        ' sequence and fails the check; loose files join the expected files but add no folders.
        Assert.Equal(Directory.GetFiles(top, "*", SearchOption.AllDirectories).Concat(loose).OrderBy(Function(p) p), main.listfile.Items.Cast(Of String)().OrderBy(Function(p) p))
        ' The expected array is already sorted, since each path has the one before it as a prefix.
        Assert.Equal({top, Path.Combine(top, "sub"), Path.Combine(top, "sub", "deeper")}, main.Listfolder.Items.Cast(Of String)().OrderBy(Function(p) p))
    End Sub

    Private Shared Sub Chattr(ByVal change As String, ByVal folder As String)
        ' UseShellExecute False runs chattr directly as a child process; a nonzero exit, such as
        ' lacking the right to set the immutable flag, fails the test instead of letting it pass
        ' on an unlocked tree.
        Using run As Process = Process.Start(New ProcessStartInfo("chattr", change & " " & folder) With {.UseShellExecute = False})
            run.WaitForExit()
            Assert.Equal(0, run.ExitCode)
        End Using
    End Sub

    Private Shared Function Shred(ByVal top As String) As List(Of String)
        Dim main As Form1 = My.MyProject.Forms.Form1
        ' Clearing first leaves top as the only entry, so the returned titles come from shredding
        ' that path alone.
        Raise(main.Clearb, "OnClick", EventArgs.Empty)
        main.ListView1.Items.Add(top)
        main.cekfile(top)
        Return Answered(AddressOf main.shredder)
    End Function

    <Fact>
    Public Sub ListingAFolderCollectsEveryFileAndFolder()
        Dim main As Form1 = My.MyProject.Forms.Form1
        Dim top As String = MakeTree(Path.GetTempPath())
        Try
            Raise(main.Clearb, "OnClick", EventArgs.Empty)
            ' A read-only folder is still listed as a folder only.
            File.SetAttributes(top, FileAttributes.ReadOnly)
            main.cekfile(top)
            AssertTreeListed(top)
        Finally
            Directory.Delete(top, True)
        End Try
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheListsAndResetsTheTotals()
        Dim main As Form1 = My.MyProject.Forms.Form1
        main.ListView1.Items.Add("/x")
        main.listfile.Items.Add("/x/a")
        main.Listfolder.Items.Add("/x")
        main.Label1.Text = "Shredding : 1 of 1 Files \ 1 Folders."
        Raise(main.Clearb, "OnClick", EventArgs.Empty)
        Assert.Equal(0, main.ListView1.Items.Count + main.listfile.Items.Count + main.Listfolder.Items.Count)
        ' Clear must restore exactly this blank totals text, spaces included.
        Assert.Equal("Total :            files \        folders.", main.Label1.Text)
    End Sub

    <Fact>
    Public Sub ShredderOnAnEmptyListOnlyGivesANotice()
        Dim main As Form1 = My.MyProject.Forms.Form1
        Raise(main.Clearb, "OnClick", EventArgs.Empty)
        Dim status As String = main.Label2.Text
        ' An empty list must raise exactly one message box, titled Notice, and change nothing
        ' else.
        Assert.Equal({"Notice"}, Answered(Sub() Raise(main.Button1, "OnClick", EventArgs.Empty)))
        Assert.Equal("Shredder", main.Button1.Text)
        Assert.Equal(status, main.Label2.Text)
    End Sub

    <Fact>
    Public Sub ShreddingRemovesEveryListedFileAndFolder()
        Dim top As String = MakeTree(Path.GetTempPath())
        ' Exactly 5,120,000 bytes is the largest file written byte by byte.
        File.WriteAllBytes(Path.Combine(top, "sub", "deeper", "exact.bin"), New Byte(5119999) {})
        ' Emptying the report list drops failures left by earlier tests.
        My.MyProject.Forms.report.List.Items.Clear()
        Assert.Equal({"SUCCESS"}, Shred(top))
        Assert.False(Directory.Exists(top))
        Assert.Equal(0, My.MyProject.Forms.Form1.ListView1.Items.Count)
    End Sub

    <Fact>
    Public Sub AFolderOnAnotherFilesystemIsShreddedInPlace()
        Dim here As String = Directory.GetCurrentDirectory()
        Dim work As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "cwd" & Guid.NewGuid().ToString("N"))).FullName
        ' On Linux /dev/shm is a memory-backed tmpfs mount, normally a different filesystem from
        ' the temp folder holding the working folder made current below.
        Dim top As String = MakeTree("/dev/shm")
        Try
            Directory.SetCurrentDirectory(work)
            My.MyProject.Forms.report.List.Items.Clear()
            Assert.Equal({"SUCCESS"}, Shred(top))
            Assert.False(Directory.Exists(top))
            ' The current directory must stay empty, so no file may be moved there while
            ' shredding.
            Assert.Empty(Directory.GetFileSystemEntries(work))
        Finally
            ' Restoring the current directory in Finally keeps later tests, which share the
            ' process, unaffected by a failure here.
            Directory.SetCurrentDirectory(here)
            Directory.Delete(work, True)
            If Directory.Exists(top) Then Directory.Delete(top, True)
        End Try
    End Sub

    <Fact>
    Public Sub AFileThatCannotBeRenamedIsReportedAsAFailure()
        Dim locked As String = MakeTree(Path.GetTempPath())
        Dim stuck As String = Path.Combine(locked, "small.txt")
        Dim unwritable As String = Path.Combine(locked, "sub", "large.dat")
        Dim report As report = My.MyProject.Forms.report
        report.List.Items.Clear()
        ' An immutable folder lets no entry inside it be renamed, created or removed, so small.txt
        ' keeps its name while its contents stay writable.
        Chattr("+i", locked)
        Try
            Assert.Equal({"Failure"}, Shred(stuck))
            Assert.Equal({stuck}, report.List.Items.Cast(Of String)())
            Assert.False(report.Button1.Enabled)
            ' A file that can't be written is reported too.
            Chattr("+i", unwritable)
            Assert.Equal({"Failure"}, Shred(unwritable))
            ' The report keeps both failures, so each run adds to its list rather than replacing
            ' it.
            Assert.Equal({stuck, unwritable}, report.List.Items.Cast(Of String)())
        Finally
            ' Both flags must be lifted before Directory.Delete can remove the tree; clearing a
            ' flag that was never set still exits with 0.
            Chattr("-i", unwritable)
            Chattr("-i", locked)
            report.Close()
            Directory.Delete(locked, True)
        End Try
    End Sub

    <Fact>
    Public Sub AFolderAndAFileDroppedOnTheBasketAreListed()
        Dim main As Form1 = My.MyProject.Forms.Form1
        Dim top As String = MakeTree(Path.GetTempPath())
        ' GetTempFileName creates an empty file and returns its path.
        Dim lone As String = Path.GetTempFileName()
        Try
            Raise(main.Clearb, "OnClick", EventArgs.Empty)
            Dim drop As New DataObject(DataFormats.FileDrop, New String() {top, lone})
            ' The arguments are the data, key state 0, point 0,0, and Copy as both the allowed and
            ' the current effect, matching what DragEnter sets.
            Raise(My.MyProject.Forms.Form2, "OnDragDrop", New DragEventArgs(drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
            ' The list view gets exactly the two dropped paths in drop order, while the tree's
            ' files and folders appear only in the file and folder lists.
            Assert.Equal({top, lone}, main.ListView1.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text))
            AssertTreeListed(top, lone)
        Finally
            Directory.Delete(top, True)
            File.Delete(lone)
        End Try
    End Sub
End Class
