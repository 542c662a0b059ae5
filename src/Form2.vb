''' <summary>
''' Acts as a drop basket for Form1's default instance: each dropped path is added to its list view
''' and passed to cekfile, and Button1 triggers Form1's own Button1.
''' </summary>
Public Class Form2

    Private Sub Form2_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter

        ' Without the Copy effect the drop is refused, so only file drops reach DragDrop.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy

    End Sub

    Private Sub Form2_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop

        ' Each dropped path is listed the way Add Folder and the start path list theirs.
        For Each dw As String In CType(e.Data.GetData(DataFormats.FileDrop), String())
            Form1.ListView1.Items.Add(dw)
            Form1.cekfile(dw)
        Next
        Form1.Refresh()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Form1.Button1.PerformClick()

    End Sub
End Class
