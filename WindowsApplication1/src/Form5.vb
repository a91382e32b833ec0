''' <summary>
''' 程序设置. Each control shows its setting when the form is shown; 确定 stores them (a check box
''' as 1 or 0) and saves them with cxcanshubaocun, 取消 stores nothing.
''' </summary>
Public Class Form5
    ''' <summary>
    ''' Only a close by the user is cancelled, so the hidden form can be shown again; a close for
    ''' any other reason, such as the application ending, goes ahead, and the form is hidden either
    ''' way.
    ''' </summary>
    Private Sub Form5_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Form1.Enabled = True
        e.Cancel = (e.CloseReason = CloseReason.UserClosing)
        Hide()
    End Sub

    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These lines run once, at first load, because afterwards the form is only hidden, so
        ' later showings keep this TopMost and position until something else sets them.
        Me.TopMost = Form1.TopMost
        Me.Location = Form1.Location
    End Sub

    Private Sub Form5_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        ' A setting shows as checked only when it is exactly 1, so 0 or any other stored number
        ' shows the box unchecked.
        CheckBox1.Checked = (blzl = 1)
        CheckBox2.Checked = (blbzh = 1)
        CheckBox3.Checked = (blcz = 1)
        CheckBox4.Checked = (blfg = 1)
        CheckBox5.Checked = (bllm = 1)
        CheckBox6.Checked = (blpdq = 1)
        CheckBox7.Checked = (blthdq = 1)
        CheckBox8.Checked = (blcddw = 1)
        CheckBox9.Checked = (blmjdw = 1)
        CheckBox10.Checked = (blsjk1 = 1)
        CheckBox11.Checked = (blsjk2 = 1)
        TextBox1.Text = blsjklj1
        TextBox2.Text = blsjklj2
        CheckBox12.Checked = (blmrcz = 1)
        ' SelectedIndex accepts -1 up to the last item's index: -1, the value a fresh start gives
        ' blmrczxh, shows no material selected, and a value past the list throws.
        ComboBox1.SelectedIndex = blmrczxh
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        blzl = If(CheckBox1.Checked, 1, 0)
        blbzh = If(CheckBox2.Checked, 1, 0)
        blcz = If(CheckBox3.Checked, 1, 0)
        blfg = If(CheckBox4.Checked, 1, 0)
        bllm = If(CheckBox5.Checked, 1, 0)
        blpdq = If(CheckBox6.Checked, 1, 0)
        blthdq = If(CheckBox7.Checked, 1, 0)
        blcddw = If(CheckBox8.Checked, 1, 0)
        blmjdw = If(CheckBox9.Checked, 1, 0)
        blsjk1 = If(CheckBox10.Checked, 1, 0)
        blsjk2 = If(CheckBox11.Checked, 1, 0)
        blsjklj1 = TextBox1.Text
        blsjklj2 = TextBox2.Text
        blmrcz = If(CheckBox12.Checked, 1, 0)
        ' With no material selected this stores -1, which the next showing accepts again.
        blmrczxh = ComboBox1.SelectedIndex
        ' Called only after every field above holds the form's values, so the saved settings match
        ' what the form showed.
        Call cxcanshubaocun()
        Form1.Enabled = True
        Hide()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Form1.Enabled = True
        Hide()
    End Sub
End Class
