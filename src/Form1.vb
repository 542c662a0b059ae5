' Runs a file and folder shredder window: paths come from the command line, the add-file button or
' the add-folder button, and each is shown in ListView1. Files are queued in listfile and folders
' in Listfolder, with folders expanded recursively by cekfile, subfolder and subfile. On
' confirmation, shredder passes every queued file to shredf and then every queued folder to
' shredfolder, mirroring progress into Form2.Label1. Label2's text is shared state: it doubles as
' the cancel flag that the file loop polls. contmenu registers this executable in the shell
' context menu so that a right-clicked path arrives as the command-line argument.
Imports Microsoft.Win32
Imports System.IO
Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Registration runs on every start, before any path is handled.
        contmenu()

        Me.Show()
        Me.Refresh()
        Form2.Show()
        Form2.Refresh()
        Me.Cursor = Cursors.WaitCursor

        ' The context-menu entry passes a single quoted path through "%1", so Command() holds that
        ' one path.
        If Command() <> "" Then
            ' Resetting the attributes to normal clears flags such as read-only before the path is
            ' queued.
            SetAttr(Command(), vbNormal)
            cekfile(Command())
            ListView1.Items.Add(Command())
        End If

        Me.Cursor = Cursors.Default
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Routes a path by its attribute bitmask: a file is queued directly, while a folder queues its
    ''' own files, then itself, then its subfolders through subfolder.
    ''' </summary>
    Sub cekfile(ByVal pathfile As String)

        ' The bitwise And isolates the directory bit, so a folder with other flags such as hidden
        ' still tests as a directory.
        If (GetAttr(pathfile) And FileAttribute.Directory) <> FileAttribute.Directory Then
            Listfile.Items.Add(pathfile)
        End If

        If (GetAttr(pathfile) And FileAttribute.Directory) = FileAttribute.Directory Then
            subfile(pathfile)
            Listfolder.Items.Add(pathfile)
            If System.IO.Directory.GetDirectories(pathfile).Length > 0 Then
                subfolder(pathfile)
            End If
        End If

    End Sub


    Private Sub Clearb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clearb.Click

        ListView1.Items.Clear()
        listfile.Items.Clear()
        Listfolder.Items.Clear()
        ' Restores the placeholder text with blank gaps where the counts go.
        Label1.Text = "Total :            files \        folders."

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ask As String
        If ListView1.Items.Count = 0 Then
            MsgBox("Nothing to shred", MsgBoxStyle.Information, "Notice")
            Exit Sub
        End If
        ' The same button starts shredding and, while its caption reads "Cancel", requests
        ' cancellation.
        If Button1.Text = "Shredder" Then
            ask = MsgBox("                  Are You Sure Shred This Files ?" & vbCrLf & "         Files Shredded CANNOT be Recovered. " & vbCrLf & "TESTED with WinHex 12 and Digital PhotoRescue Pro.", vbYesNo, "W A R N I N G")
            If ask = vbNo Then Exit Sub
            control(False)
            shredder()
            control(True)
        Else
            ' The shredder loop compares Label2 against this exact string, so both must match
            ' character for character.
            Label2.Text = "Please Wait, Cancelling..."
        End If
    End Sub

    Sub shredder()

        Dim fileNumber As Integer
        Dim folderNumber As Integer
        report.Button1.Enabled = False

        ' DoEvents lets the form repaint and process a pending Cancel click between steps.
        Application.DoEvents()

        With Form2.Label1

            For Each f1 As String In listfile.Items

                ' Cancellation is checked only inside the file loop, so once the folder loop
                ' starts it runs to the end.
                If Label2.Text = "Please Wait, Cancelling..." Then Exit Sub
                fileNumber = fileNumber + 1
                ' For example, the 3rd of 10 files with 2 folders queued reads "Shredding : 3 of
                ' 10 Files \ 2 Folders."
                Label1.Text = "Shredding : " & CStr(fileNumber) & " of " & CStr(listfile.Items.Count) & " Files \ " & CStr(Me.Listfolder.Items.Count) & " Folders."
                .Text = Label1.Text
                shredf(f1)
                Application.DoEvents()

            Next

            ' The file list is cleared before the folder pass, so the folder-stage text reports 0
            ' files.
            listfile.Items.Clear()

            ' Folders are handled in queue order, which places each parent ahead of its
            ' subfolders.
            For Each f As String In Listfolder.Items

                shredfolder(f)
                folderNumber = folderNumber + 1
                Label1.Text = "Shredding : " & CStr(Me.listfile.Items.Count) & " Files \ " & CStr(folderNumber) & " of " & CStr(Listfolder.Items.Count) & " Folders."
                .Text = Label1.Text

            Next

            Listfolder.Items.Clear()
            Label1.Text = "Shredding : " & CStr(listfile.Items.Count) & " Files \ " & CStr(Listfolder.Items.Count) & " Folders."
            .Text = Label1.Text

        End With
        ListView1.Items.Clear()
        ' A non-empty report list is treated as failure, and report's button is re-enabled only on
        ' success.
        If report.List.Items.Count > 0 Then
            MsgBox("Shredding" & CStr(report.List.Items.Count) & " Files Failure", MsgBoxStyle.Critical, "Failure")
        Else
            MsgBox("Shredding Success", MsgBoxStyle.Information, "SUCCESS")
            report.Button1.Enabled = True
            Application.DoEvents()
        End If
    End Sub

    Private Sub contmenu()

        Dim rkm As RegistryKey
        Dim rk As RegistryKey
        Dim rkmS As RegistryKey
        Dim rkS As RegistryKey

        ' Builds a quoted executable path followed by %1, so paths that contain spaces reach
        ' Command() as one argument.
        Dim exefile As String = """" & My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"" %1"

        ' Any registry error, such as a missing key or denied write access, is skipped silently,
        ' and execution continues with the next statement.
        On Error Resume Next

        ' The "*" key applies the verb to every file type, and "Folder\shell" below applies it to
        ' folders.
        rkmS = Registry.ClassesRoot.OpenSubKey("*", True)
        rkS = rkmS.CreateSubKey("shell\SELRITOR Shredder\Command")
        rkS.SetValue("", exefile)
        rkmS.Flush()
        rkS.Close()
        rkmS.Close()

        rkm = Registry.ClassesRoot.OpenSubKey("Folder\shell", True)
        rk = rkm.CreateSubKey("SELRITOR Shredder\Command")
        rk.SetValue("", exefile)
        rkm.Flush()
        rk.Close()
        rkm.Close()

    End Sub


    ''' <summary>
    ''' Walks the tree depth first: each subfolder is queued, its own subfolders are recursed into,
    ''' and then its files are queued.
    ''' </summary>
    Sub subfolder(ByVal folderdirec As String)

        Dim subfold = System.IO.Directory.GetDirectories(folderdirec)

        For Each subfoldf As String In subfold
            Listfolder.Items.Add(subfoldf)
            If System.IO.Directory.GetDirectories(subfoldf).Length > 0 Then subfolder(subfoldf)
            subfile(subfoldf)
        Next

    End Sub

    Sub subfile(ByVal filefld As String)

        Dim subfl As String() = System.IO.Directory.GetFiles(filefld)

        For Each subflf As String In subfl
            listfile.Items.Add(subflf)
        Next

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        If CheckBox1.Checked = True Then
            Form2.Show()
            Form2.Refresh()
        Else
            Form2.Close()
        End If

    End Sub


    Private Sub addfileb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addfileb.Click

        With OpenFileDialog1
            .Filter = "All File (*.*)|*.*"
            .Title = "Add File For Shredder"
            .FileName = ""
        End With

        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim flnames As String() = OpenFileDialog1.FileNames
            For Each afl As String In flnames
                ListView1.Items.Add(afl)
                listfile.Items.Add(afl)
            Next
        End If
        Me.Refresh()
    End Sub

    Private Sub addfolderb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addfolderb.Click

        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim dw As String
            dw = FolderBrowserDialog1.SelectedPath
            ListView1.Items.Add(dw)
            cekfile(dw)
        End If
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Passing False locks the add and clear buttons for a run; Button1 stays enabled so it can act
    ''' as Cancel.
    ''' </summary>
    Sub control(ByVal ft As Boolean)

        Clearb.Enabled = ft
        addfileb.Enabled = ft
        addfolderb.Enabled = ft
        Form2.Button1.Enabled = ft

        If ft = False Then
            Button1.Text = "Cancel"
            ListView1.Cursor = Cursors.WaitCursor
            Label1.Cursor = Cursors.WaitCursor
            Label2.Cursor = Cursors.WaitCursor
            addfileb.Cursor = Cursors.WaitCursor
            addfolderb.Cursor = Cursors.WaitCursor
            Clearb.Cursor = Cursors.WaitCursor
        Else
            Button1.Text = "Shredder"
            ListView1.Cursor = Cursors.Default
            Label1.Cursor = Cursors.Default
            ' Resetting Label2 to "Status" also clears the cancel flag before the next run.
            Label2.Text = "Status"
            addfileb.Cursor = Cursors.Default
            addfolderb.Cursor = Cursors.Default
            Clearb.Cursor = Cursors.Default
            pb.Value = 0
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        about.Show()
        about.Refresh()

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        about.Show()
        about.Refresh()
    End Sub

    Private Sub me_unload()

        ' Setting the cancel text first makes a running file loop stop at its next check.
        Label2.Text = "Please Wait, Cancelling..."
        Me.Close()
        Me.Dispose()

    End Sub
End Class
