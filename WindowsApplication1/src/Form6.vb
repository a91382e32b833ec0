Public Class Form6
    ''' <summary>
    ''' Cancel the user's close and only hide the form, so this instance can be shown again; a close
    ''' for any other reason, such as Windows shutting down, goes ahead. Form1 is re-enabled on every
    ''' way out of this dialog.
    ''' </summary>
    Private Sub Form6_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Form1.Enabled = True
        e.Cancel = (e.CloseReason = CloseReason.UserClosing)
        Hide()
    End Sub

    ''' <summary>
    ''' Match Form1's TopMost setting so the dialog does not open behind it.
    ''' </summary>
    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Form1.TopMost Then
            Me.TopMost = True
        Else
            Me.TopMost = False
        End If
        Me.Location = Form1.Location
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' SelectedIndex is -1 when nothing is selected, and the grid is left unchanged. The list
        ' position must match the bzhtuhao index. OK, like a double-click, writes column 1.
        If ListBox1.SelectedIndex >= 0 Then
            Form1.DataGridView1.Rows(hangshu).Cells(1).Value = bzhtuhao(ListBox1.SelectedIndex)
        End If
        Form1.Enabled = True
        Hide()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Form1.Enabled = True
        Hide()

    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        If ListBox1.SelectedIndex >= 0 Then
            Form1.DataGridView1.Rows(hangshu).Cells(1).Value = bzhtuhao(ListBox1.SelectedIndex)
        End If
        Form1.Enabled = True
        Hide()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged


    End Sub
End Class
