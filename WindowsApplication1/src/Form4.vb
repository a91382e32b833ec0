''' <summary>
''' 备注 editor for column 7 of the row hangshu. Form1 puts the cell's text in beizhu before it shows
''' this form.
''' </summary>
Public Class Form4
    Private Sub Form4_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Form1.Enabled = True
        e.Cancel = (e.CloseReason = CloseReason.UserClosing)
        Hide()
    End Sub

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TopMost = Form1.TopMost
        Me.Location = Form1.Location
    End Sub

    ''' <summary>
    ''' The form is reused, so the text is taken from beizhu each time it is shown.
    ''' </summary>
    Private Sub Form4_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then
            TextBox1.Text = beizhu
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form1.DataGridView1.Rows(hangshu).Cells(7).Value = TextBox1.Text
        Form1.Enabled = True
        Hide()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Form1.Enabled = True
        Hide()
    End Sub
End Class
