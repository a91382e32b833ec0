' Lets the user pick an item from a catalogue list and writes it into row hangshu of
' Form1.DataGridView1. The name goes into column 2, and, depending on the checkboxes, its standard
' goes into column 1 and its material into column 4, after columns 1 and 3 to 7 are optionally
' blanked. When the picked name contains "螺栓M" and the flags bllm, blpdq and blthdq are 1,
' matching nut, flat washer and spring washer rows are written into the rows below, each looked up
' by name in cllist. Button1_Click and ListBox1_DoubleClick carry the same logic, and they,
' Button2 and the close box all end by re-enabling Form1 and hiding this form rather than
' disposing it. hangshu, cllist, clgeshu and the flags are declared outside this class, and
' Form3.ListBox1 can supply an override material.
Option Explicit On
Public Class Form2


    ''' <summary>
    ''' Expects an item to be selected in ListBox1, since every lookup reads
    ''' cllist(ListBox1.SelectedIndex). The same logic is repeated in ListBox1_DoubleClick, so a
    ''' change here needs the same change there.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ho As Integer
        Dim hc As Integer
        Dim hcd As String
        Dim pc As Integer
        Dim pcd As String
        Dim tc As Integer
        Dim tcd As String
        ' ho is the offset of the next free row below hangshu, and each accessory written advances
        ' it by one. The nut, flat washer and spring washer therefore stack in that order, and a
        ' disabled one leaves no gap. With bllm = 1, blpdq = 0 and blthdq = 1, the nut lands at
        ' hangshu + 1 and the spring washer at hangshu + 2.
        ho = 1
        ' The name is written to column 2 whatever the checkboxes say.
        Form1.DataGridView1.Rows(hangshu).Cells(2).Value = cllist(ListBox1.SelectedIndex).clname
        ' Blanking runs before the fills below, so a checked CheckBox1 or CheckBox2 still puts the
        ' standard or material back. Column 2 is not cleared because it was just set, and column 0
        ' is left alone.
        If Me.CheckBox3.Checked = True Then
            Form1.DataGridView1.Rows(hangshu).Cells(1).Value = ""
            Form1.DataGridView1.Rows(hangshu).Cells(3).Value = ""
            Form1.DataGridView1.Rows(hangshu).Cells(4).Value = ""
            Form1.DataGridView1.Rows(hangshu).Cells(5).Value = ""
            Form1.DataGridView1.Rows(hangshu).Cells(6).Value = ""
            Form1.DataGridView1.Rows(hangshu).Cells(7).Value = ""
        End If
        If Me.CheckBox1.Checked = True Then
            Form1.DataGridView1.Rows(hangshu).Cells(1).Value = cllist(ListBox1.SelectedIndex).clbiaozhun
        End If
        If Me.CheckBox2.Checked = True Then
            ' The material normally comes from the catalogue entry. When blmrcz is 1 and the
            ' entry's cldanwei is not 1, the item at index blmrczxh of Form3.ListBox1 is used
            ' instead. This override applies only to this main row; the accessory rows below
            ' always take the catalogue material.
            If blmrcz = 1 And cllist(ListBox1.SelectedIndex).cldanwei <> 1 Then
                Form1.DataGridView1.Rows(hangshu).Cells(4).Value = Form3.ListBox1.Items(blmrczxh)
            Else
                Form1.DataGridView1.Rows(hangshu).Cells(4).Value = cllist(ListBox1.SelectedIndex).clcaizhi
            End If
        End If
        ' InStrRev returns the last position of "螺栓M" in the name, or 0 when it is absent. Mixed
        ' with Booleans, And works bitwise with True as -1, so the whole test is non-zero only
        ' when bllm is 1, the name contains "螺栓M" somewhere, and row hangshu + ho exists. And does
        ' not short-circuit, so all three parts are evaluated every time.
        If bllm = 1 And InStrRev(cllist(ListBox1.SelectedIndex).clname, "螺栓M") And hangshu + ho < Form1.DataGridView1.RowCount Then
            hcd = ""
            hc = clgeshu
            Dim hh1 As Integer
            If Me.CheckBox3.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(1).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(3).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(4).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(5).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(6).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(7).Value = ""

            End If
            ' Assumes the name starts with "螺栓M", so character 4 is the first diameter digit.
            ' "螺栓M12" gives "螺母M12" because character 5 is a digit. "螺栓M8x30" and "螺栓M8" give
            ' "螺母M8". Only one- or two-digit sizes carry over.
            hcd = "螺母M" + Mid(cllist(ListBox1.SelectedIndex).clname, 4, 1)
            ' AndAlso stops before Asc when the name has fewer than five characters, because Mid
            ' would then return an empty string and Asc rejects an empty string. Codes 48 to 57
            ' are the ASCII digits 0 to 9.
            If Len(cllist(ListBox1.SelectedIndex).clname) >= 5 AndAlso _
                (Asc(Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)) >= 48) AndAlso _
                (Asc(Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)) <= 57) Then
                hcd = hcd & Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)
            End If
            Form1.DataGridView1.Rows(hangshu + ho).Cells(2).Value = hcd
            ' The bounds 0 To clgeshu are inclusive. If nothing matches, hc stays clgeshu, the
            ' first unused entry, so the standard and material are left blank.
            For hh1 = 0 To clgeshu
                If hcd = cllist(hh1).clname Then
                    hc = hh1
                    Exit For
                End If
            Next
            If Me.CheckBox1.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(1).Value = cllist(hc).clbiaozhun
            End If
            If Me.CheckBox2.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(4).Value = cllist(hc).clcaizhi
            End If

            ' Advancing ho puts the flat washer on the row after the nut. If the nut was skipped
            ' because row hangshu + 1 does not exist, ho stays at 1 and the same bound test stops
            ' both washers.
            ho = ho + 1
        End If
        ' Same pattern as the nut block, starting at whatever row ho now points to.
        If blpdq = 1 And InStrRev(cllist(ListBox1.SelectedIndex).clname, "螺栓M") And hangshu + ho < Form1.DataGridView1.RowCount Then
            pcd = ""
            pc = clgeshu
            Dim ww1 As Integer
            If Me.CheckBox3.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(1).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(3).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(4).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(5).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(6).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(7).Value = ""
            End If
            ' The flat washer name carries no "M": "螺栓M12" gives "平垫圈12", and "螺栓M8x30" gives
            ' "平垫圈8".
            pcd = "平垫圈" + Mid(cllist(ListBox1.SelectedIndex).clname, 4, 1)
            If Len(cllist(ListBox1.SelectedIndex).clname) >= 5 AndAlso _
                (Asc(Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)) >= 48) AndAlso _
                (Asc(Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)) <= 57) Then
                pcd = pcd & Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)
            End If
            Form1.DataGridView1.Rows(hangshu + ho).Cells(2).Value = pcd
            ' As in the nut lookup, pc stays clgeshu when no catalogue name matches.
            For ww1 = 0 To clgeshu
                If pcd = cllist(ww1).clname Then
                    pc = ww1
                    Exit For
                End If
            Next
            If Me.CheckBox1.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(1).Value = cllist(pc).clbiaozhun
            End If
            If Me.CheckBox2.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(4).Value = cllist(pc).clcaizhi
            End If

            ' The spring washer, if written, goes on the row after this one.
            ho = ho + 1
        End If
        If blthdq = 1 And InStrRev(cllist(ListBox1.SelectedIndex).clname, "螺栓M") And hangshu + ho < Form1.DataGridView1.RowCount Then
            tcd = ""
            tc = clgeshu
            Dim ee1 As Integer
            If Me.CheckBox3.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(1).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(3).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(4).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(5).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(6).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(7).Value = ""
            End If
            ' "螺栓M12" gives "弹簧垫圈12", with the second digit kept only under the same digit test as
            ' for the nut and flat washer.
            tcd = "弹簧垫圈" + Mid(cllist(ListBox1.SelectedIndex).clname, 4, 1)
            If Len(cllist(ListBox1.SelectedIndex).clname) >= 5 AndAlso _
                (Asc(Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)) >= 48) AndAlso _
                (Asc(Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)) <= 57) Then
                tcd = tcd & Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)
            End If
            Form1.DataGridView1.Rows(hangshu + ho).Cells(2).Value = tcd
            ' tc keeps clgeshu when no catalogue name equals tcd.
            For ee1 = 0 To clgeshu
                If tcd = cllist(ee1).clname Then
                    tc = ee1
                    Exit For
                End If
            Next
            If Me.CheckBox1.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(1).Value = cllist(tc).clbiaozhun
            End If
            If Me.CheckBox2.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(4).Value = cllist(tc).clcaizhi
            End If

            ho = ho + 1
        End If

        ' Form1 is re-enabled before hiding. Hiding instead of closing keeps this form's selection
        ' and checkbox states for the next pick.
        Form1.Enabled = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Cancelling the user's close keeps this instance and its list, selection and checkbox states
    ''' alive for the next time it is shown. A close for any other reason, such as the application
    ''' exiting or Windows shutting down, goes ahead.
    ''' </summary>
    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Form1 is re-enabled on this path whether or not the close is cancelled.
        Form1.Enabled = True
        e.Cancel = (e.CloseReason = CloseReason.UserClosing)
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Load is raised only on the first show of an instance, and this form is hidden rather than
    ''' closed. TopMost and Location are therefore copied from Form1 once, not on every show.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Form1.TopMost = True Then
            Me.TopMost = True
        Else
            Me.TopMost = False
        End If
        Me.Location = Form1.Location
    End Sub

    ''' <summary>
    ''' Leaves the grid untouched and hands control back to Form1.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Form1.Enabled = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Mirrors Button1_Click, with a guard added for a double-click that lands while no item is
    ''' selected. In that case SelectedIndex is -1 and there is no cllist entry to read.
    ''' </summary>
    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick

        Dim ho As Integer
        Dim hc As Integer
        Dim hcd As String
        Dim pc As Integer
        Dim pcd As String
        Dim tc As Integer
        Dim tcd As String
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        ho = 1
        Form1.DataGridView1.Rows(hangshu).Cells(2).Value = cllist(ListBox1.SelectedIndex).clname
        If Me.CheckBox3.Checked = True Then
            Form1.DataGridView1.Rows(hangshu).Cells(1).Value = ""
            Form1.DataGridView1.Rows(hangshu).Cells(3).Value = ""
            Form1.DataGridView1.Rows(hangshu).Cells(4).Value = ""
            Form1.DataGridView1.Rows(hangshu).Cells(5).Value = ""
            Form1.DataGridView1.Rows(hangshu).Cells(6).Value = ""
            Form1.DataGridView1.Rows(hangshu).Cells(7).Value = ""
        End If
        If Me.CheckBox1.Checked = True Then
            Form1.DataGridView1.Rows(hangshu).Cells(1).Value = cllist(ListBox1.SelectedIndex).clbiaozhun
        End If
        If Me.CheckBox2.Checked = True Then
            If blmrcz = 1 And cllist(ListBox1.SelectedIndex).cldanwei <> 1 Then
                Form1.DataGridView1.Rows(hangshu).Cells(4).Value = Form3.ListBox1.Items(blmrczxh)
            Else
                Form1.DataGridView1.Rows(hangshu).Cells(4).Value = cllist(ListBox1.SelectedIndex).clcaizhi
            End If
        End If
        ' The nut, flat washer and spring washer blocks below match those in Button1_Click,
        ' including the row bound test, the name derivation from characters 4 and 5, and the
        ' clgeshu fallback.
        If bllm = 1 And InStrRev(cllist(ListBox1.SelectedIndex).clname, "螺栓M") And hangshu + ho < Form1.DataGridView1.RowCount Then
            hcd = ""
            hc = clgeshu
            Dim hh1 As Integer
            If Me.CheckBox3.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(1).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(3).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(4).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(5).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(6).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(7).Value = ""

            End If
            hcd = "螺母M" + Mid(cllist(ListBox1.SelectedIndex).clname, 4, 1)
            If Len(cllist(ListBox1.SelectedIndex).clname) >= 5 AndAlso _
                (Asc(Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)) >= 48) AndAlso _
                (Asc(Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)) <= 57) Then
                hcd = hcd & Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)
            End If
            Form1.DataGridView1.Rows(hangshu + ho).Cells(2).Value = hcd
            For hh1 = 0 To clgeshu
                If hcd = cllist(hh1).clname Then
                    hc = hh1
                    Exit For
                End If
            Next
            If Me.CheckBox1.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(1).Value = cllist(hc).clbiaozhun
            End If
            If Me.CheckBox2.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(4).Value = cllist(hc).clcaizhi
            End If

            ho = ho + 1
        End If
        If blpdq = 1 And InStrRev(cllist(ListBox1.SelectedIndex).clname, "螺栓M") And hangshu + ho < Form1.DataGridView1.RowCount Then
            pcd = ""
            pc = clgeshu
            Dim ww1 As Integer
            If Me.CheckBox3.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(1).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(3).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(4).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(5).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(6).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(7).Value = ""
            End If
            pcd = "平垫圈" + Mid(cllist(ListBox1.SelectedIndex).clname, 4, 1)
            If Len(cllist(ListBox1.SelectedIndex).clname) >= 5 AndAlso _
                (Asc(Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)) >= 48) AndAlso _
                (Asc(Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)) <= 57) Then
                pcd = pcd & Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)
            End If
            Form1.DataGridView1.Rows(hangshu + ho).Cells(2).Value = pcd
            For ww1 = 0 To clgeshu
                If pcd = cllist(ww1).clname Then
                    pc = ww1
                    Exit For
                End If
            Next
            If Me.CheckBox1.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(1).Value = cllist(pc).clbiaozhun
            End If
            If Me.CheckBox2.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(4).Value = cllist(pc).clcaizhi
            End If

            ho = ho + 1
        End If
        If blthdq = 1 And InStrRev(cllist(ListBox1.SelectedIndex).clname, "螺栓M") And hangshu + ho < Form1.DataGridView1.RowCount Then
            tcd = ""
            tc = clgeshu
            Dim ee1 As Integer
            If Me.CheckBox3.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(1).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(3).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(4).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(5).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(6).Value = ""
                Form1.DataGridView1.Rows(hangshu + ho).Cells(7).Value = ""
            End If
            tcd = "弹簧垫圈" + Mid(cllist(ListBox1.SelectedIndex).clname, 4, 1)
            If Len(cllist(ListBox1.SelectedIndex).clname) >= 5 AndAlso _
                (Asc(Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)) >= 48) AndAlso _
                (Asc(Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)) <= 57) Then
                tcd = tcd & Mid(cllist(ListBox1.SelectedIndex).clname, 5, 1)
            End If
            Form1.DataGridView1.Rows(hangshu + ho).Cells(2).Value = tcd
            For ee1 = 0 To clgeshu
                If tcd = cllist(ee1).clname Then
                    tc = ee1
                    Exit For
                End If
            Next
            If Me.CheckBox1.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(1).Value = cllist(tc).clbiaozhun
            End If
            If Me.CheckBox2.Checked = True Then
                Form1.DataGridView1.Rows(hangshu + ho).Cells(4).Value = cllist(tc).clcaizhi
            End If

            ho = ho + 1
        End If

        ' As in Button1_Click, the form is hidden after writing, so a double-click both picks and
        ' confirms in one action.
        Form1.Enabled = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Nothing in this class disables Button1; it is enabled here once the user changes the
    ''' selection.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Button1.Enabled = True
    End Sub
End Class
