''' <summary>
''' 材料 picker for column 4 of the row hangshu. Form1_Load fills ListBox1 from sheet 材料材质. Like
''' Form2 and Form6 it is only hidden, and every way out enables Form1 again.
''' </summary>
Public Class Form3
    Private Sub Form3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Form1.Enabled = True
        e.Cancel = (e.CloseReason = CloseReason.UserClosing)
        Hide()
    End Sub

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TopMost = Form1.TopMost
        Me.Location = Form1.Location
    End Sub

    ''' <summary>
    ''' OK and a double-click both write the chosen material; with nothing chosen the grid stays as
    ''' it is.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, ListBox1.DoubleClick
        If ListBox1.SelectedIndex >= 0 Then
            Form1.DataGridView1.Rows(hangshu).Cells(4).Value = ListBox1.SelectedItem
        End If
        Form1.Enabled = True
        Hide()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Form1.Enabled = True
        Hide()
    End Sub
End Class
