''' <summary>
''' The pickers, settings, grid editing, pinning, links and the release on close, each run from
''' Form1 as a user runs it.
''' </summary>
Public Class EditorTests
    ''' <summary>
    ''' The current cell is set first because the raised event carries only a zero position; the
    ''' double-click handling then works on the current cell.
    ''' </summary>
    Private Shared Sub DoubleClickCell(row As Integer, column As Integer)
        Main.DataGridView1.CurrentCell = Main.DataGridView1.Rows(row).Cells(column)
        Ui.Raise(Main.DataGridView1, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
    End Sub

    <Fact>
    Public Sub NamePickerWritesABoltWithItsNutAndWashersAsFarAsTheGridReaches()
        Ui.Run(Sub()
                   ' Three rows leave room for bolt, nut and flat washer only.
                   Main.DataGridView1.RowCount = 3
                   DoubleClickCell(0, 2)
                   Assert.True(Forms.Form2.Visible AndAlso Not Main.Enabled)
                   ' Entry 3 of the shipped name list is the M12 bolt; picking it also writes a
                   ' nut and a washer into the rows below.
                   Forms.Form2.ListBox1.SelectedIndex = 3
                   Forms.Form2.Button1.PerformClick()
                   Assert.True(Main.Enabled AndAlso Not Forms.Form2.Visible)
                   Assert.Equal({"GB/T 5780-2000", "螺栓M12", "4.8级"}, {Cell(0, 1), Cell(0, 2), Cell(0, 4)})
                   Assert.Equal({"GB/T 41-2000", "螺母M12", "5级"}, {Cell(1, 1), Cell(1, 2), Cell(1, 4)})
                   ' The list also holds a spring washer, but with three rows the writing stops
                   ' after row 2.
                   Assert.Equal({"GB/T 95-2002", "平垫圈12", "100HV"}, {Cell(2, 1), Cell(2, 2), Cell(2, 4)})
               End Sub)
    End Sub

    <Fact>
    Public Sub NamePickerDoubleClickClearsTheRowAndTakesTheDefaultMaterial()
        Ui.Run(Sub()
                   Main.DataGridView1.RowCount = 1
                   Main.DataGridView1.Rows(0).SetValues("1", "旧", "旧", "3", "旧", "1", "3", "旧")
                   ' blmrczxh = 1 chooses Q345-B, the second shipped material, as the default.
                   blmrcz = 1 : blmrczxh = 1
                   DoubleClickCell(0, 2)
                   ' With CheckBox3 checked the pick clears the row first: count, weights and
                   ' remark go blank and only the number in column 0 stays.
                   Forms.Form2.CheckBox3.Checked = True
                   Forms.Form2.ListBox1.SelectedIndex = 0
                   Ui.Raise(Forms.Form2.ListBox1, "OnDoubleClick", EventArgs.Empty)
                   ' The default Q345-B is written where the plate's own material would be Q235-A.
                   Assert.Equal({"1", "GB/T 709-2006", "钢板δ6", "", "Q345-B", "", "", ""}, Row(0))
                   Assert.True(Main.Enabled)
               End Sub)
    End Sub

    ''' <summary>
    ''' The test's workbooks hold a row without a name in 型材数据库, 外购件数据库 and the 标准号图号
    ''' sheet: each list entry after it must still pick its own row, and the fill-in find it.
    ''' </summary>
    <Fact>
    Public Sub RowsWithoutANameLeaveTheListsAndTheFillInInStep()
        Ui.Run(Sub()
                   Main.duqumxb()
                   Main.ToolStripButton2.PerformClick()
                   ' The fill finds the pipe's row past the blank rows, giving its standard,
                   ' material 20 and weight 16.76.
                   Assert.Equal({"GB/T 8163-2008", "钢管φ89x4", "20", "16.76"}, {Cell(0, 1), Cell(0, 2), Cell(0, 4), Cell(0, 5)})
                   DoubleClickCell(0, 2)
                   ' Were list indexes and sheet rows out of step, this pick and the number pick
                   ' below would write a neighbouring row's name or number.
                   Forms.Form2.ListBox1.SelectedIndex = 1
                   Forms.Form2.Button1.PerformClick()
                   DoubleClickCell(0, 1)
                   Forms.Form6.ListBox1.SelectedIndex = 2
                   Forms.Form6.Button1.PerformClick()
                   Assert.Equal({"GB/T 5780-2000", "角钢L50x5"}, {Cell(0, 1), Cell(0, 2)})
               End Sub, Ui.Bom({"1", "", "钢管φ89x4", "1", "", "", "", "2000"}), "blank-names")
    End Sub

    ''' <summary>A bolt whose size is one digit and ends its name, picked by OK and by double-click.</summary>
    <Fact>
    Public Sub NamePickerTakesABoltWithAOneDigitSizeAtTheEndOfItsName()
        Ui.Run(Sub()
                   ' The first pick, at row 0, writes below itself; the second, at row 2,
                   ' overwrites rows 2 and 3 with its own bolt and nut.
                   Main.DataGridView1.RowCount = 4
                   DoubleClickCell(0, 2)
                   Forms.Form2.ListBox1.SelectedIndex = 3
                   Forms.Form2.Button1.PerformClick()
                   DoubleClickCell(2, 2)
                   Forms.Form2.ListBox1.SelectedIndex = 3
                   ' A double-click in the list does what OK does, including enabling Form1 again.
                   Ui.Raise(Forms.Form2.ListBox1, "OnDoubleClick", EventArgs.Empty)
                   Assert.True(Main.Enabled)
                   Assert.Equal({"螺栓M8", "螺母M8", "螺栓M8", "螺母M8"}, Enumerable.Range(0, 4).Select(Function(r) Cell(r, 2)))
                   ' The nut written for the one-digit size still carries its standard and grade.
                   Assert.Equal({"GB/T 41-2000", "5级"}, {Cell(3, 1), Cell(3, 4)})
               End Sub, workbooks:="blank-names")
    End Sub

    <Fact>
    Public Sub MaterialRemarkAndNumberPickersWriteTheirColumnAndEveryWayOutEnablesForm1()
        Ui.Run(Sub()
                   Main.DataGridView1.RowCount = 2
                   ' Row 1 gets an old remark so that the remark editor's reload can be seen.
                   Main.DataGridView1.Rows(1).SetValues("2", "", "钢板δ6", "1", "", "", "", "旧备注")
                   DoubleClickCell(1, 4)
                   Forms.Form3.ListBox1.SelectedIndex = 1
                   ' Index 1 writes Q345-B; the next pick, index 2, is cancelled, so Q345-B stays.
                   Forms.Form3.Button1.PerformClick()
                   DoubleClickCell(1, 4)
                   Forms.Form3.ListBox1.SelectedIndex = 2
                   Forms.Form3.Button2.PerformClick()
                   Assert.True(Main.Enabled)

                   DoubleClickCell(1, 7)
                   Assert.Equal("旧备注", Forms.Form4.TextBox1.Text)
                   Forms.Form4.TextBox1.Text = "丢弃"
                   ' Closing the form hides it and drops the typed text; the next showing reloads
                   ' the cell's remark, as the old remark coming back shows.
                   Forms.Form4.Close()
                   Assert.True(Main.Enabled AndAlso Not Forms.Form4.Visible)
                   DoubleClickCell(1, 7)
                   Assert.Equal("旧备注", Forms.Form4.TextBox1.Text)
                   Forms.Form4.TextBox1.Text = "新备注"
                   Forms.Form4.Button1.PerformClick()

                   DoubleClickCell(1, 1)
                   Forms.Form6.ListBox1.SelectedIndex = 2
                   ' Index 2 writes GB/T 5780-2000 into column 1; the second opening is closed and
                   ' leaves it unchanged.
                   Forms.Form6.Button1.PerformClick()
                   DoubleClickCell(1, 1)
                   Forms.Form6.Close()
                   Assert.True(Main.Enabled)
                   ' Row 1 collects exactly the writes that were confirmed, while number, name and
                   ' count stay as set.
                   Assert.Equal({"2", "GB/T 5780-2000", "钢板δ6", "1", "Q345-B", "", "", "新备注"}, Row(1))
               End Sub)
    End Sub

    ''' <summary>
    ''' With real mouse and keys, Mono's grid begins editing the current cell on a click and on a
    ''' Ctrl+key: the double-click must still open the picker, and what the picker and Ctrl+V write
    ''' must outlast the click on another cell. Typing still edits.
    ''' </summary>
    <Fact>
    Public Sub WritesIntoTheCurrentCellOutlastRealClicksAndKeys()
        Ui.Run(Sub()
                   Dim grid = Main.DataGridView1
                   grid.RowCount = 3
                   grid.Rows(0).SetValues("1", "旧", "钢板δ6", "2")
                   ' The clipboard holds one row of two cells, so Ctrl+V at row 1, column 2 fills
                   ' columns 2 and 3.
                   Clipboard.SetText("新" & vbTab & "5")
                   Ui.RealInput("mousemove", Ui.CellPoint(1, 2), "click", "1", "key", "ctrl+v")
                   ' Typing into row 2's remark; the Return that follows commits it before the
                   ' focus moves.
                   Ui.RealInput("mousemove", Ui.CellPoint(2, 7), "click", "1", "type", "ab")
                   Ui.RealInput("key", "Return", "mousemove", Ui.CellPoint(0, 1), "click", "1")
                   ' Two clicks 60 ms apart make a double-click on the current cell, which must
                   ' open Form6 though the first click began an edit.
                   Ui.RealInput("click", "--repeat", "2", "--delay", "60", "1")
                   Assert.True(Forms.Form6.Visible)
                   Forms.Form6.ListBox1.SelectedIndex = 1
                   Forms.Form6.Button1.PerformClick()
                   ' Clicking another cell ends any edit; the asserts check that ending it did not
                   ' put old values back over the pasted, picked and typed ones.
                   Ui.RealInput("mousemove", Ui.CellPoint(0, 3), "click", "1")
                   Assert.Equal({"GB/T 706-2016", "新", "5", "ab"}, {Cell(0, 1), Cell(1, 2), Cell(1, 3), Cell(2, 7)})
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAndTheNextStartRestoresThem()
        Ui.Run(Sub()
                   ' ToolStripButton4 opens the settings form and disables Form1 while it is up.
                   Main.ToolStripButton4.PerformClick()
                   Dim settings = Forms.Form5
                   Assert.True(settings.Visible AndAlso Not Main.Enabled)
                   ' The shipped settings hold blzl = 1 and blcddw = 0, and blsjklj2 names the
                   ' purchased-parts workbook.
                   Assert.True(settings.CheckBox1.Checked AndAlso Not settings.CheckBox8.Checked)
                   Assert.Equal("外购件数据库.xls", settings.TextBox2.Text)
                   settings.CheckBox1.Checked = False
                   settings.CheckBox8.Checked = True
                   settings.TextBox2.Text = "其他.xls"
                   settings.Button1.PerformClick()
                   Assert.True(Main.Enabled)

                   Main.ToolStripButton4.PerformClick()
                   settings.CheckBox1.Checked = True
                   ' Cancelling after checking the box leaves blzl at the 0 that OK stored.
                   settings.Button2.PerformClick()
                   Assert.Equal(0, blzl)

                   ' The fields are spoiled on purpose, then read back from the saved settings,
                   ' which return what OK stored.
                   blzl = 1 : blcddw = 0 : blsjklj2 = ""
                   cxcanshuduqu()
                   Assert.Equal({0, 1, 1}, {blzl, blcddw, blsjk2})
                   Assert.Equal("其他.xls", blsjklj2)
               End Sub)
    End Sub

    <Fact>
    Public Sub GridEditingCutsCopiesPastesAndDeletesOutsideTheNumberColumn()
        Ui.Run(Sub()
                   Dim grid = Main.DataGridView1
                   grid.RowCount = 3
                   grid.Rows(0).SetValues("1", "", "A", "B")
                   ' Focus and then a click on row index 1 set the status bar to row 2, counting
                   ' from 1.
                   Ui.Raise(grid, "OnGotFocus", EventArgs.Empty)
                   grid.CurrentCell = grid.Rows(1).Cells(2)
                   Ui.Raise(grid, "OnClick", EventArgs.Empty)
                   Assert.Equal("当前操作第: 2 行", Main.ToolStripStatusLabel2.Text)

                   grid.CurrentCell = grid.Rows(0).Cells(2)
                   ' Two selected cells are copied with Ctrl+C and pasted as a block starting at
                   ' row 1, column 2.
                   grid.Rows(0).Cells(3).Selected = True
                   Ui.Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.C Or Keys.Control))
                   grid.CurrentCell = grid.Rows(1).Cells(2)
                   Ui.Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.V Or Keys.Control))
                   Assert.Equal({"A", "B"}, {Cell(1, 2), Cell(1, 3)})

                   grid.CurrentCell = grid.Rows(0).Cells(3)
                   Main.剪切ToolStripMenuItem1.PerformClick()
                   ' A tab moves one column right and CRLF one row down, so the paste at (1,6)
                   ' puts X there, Y at (1,7) and Z at (2,6).
                   Clipboard.SetText("X" & vbTab & "Y" & vbCrLf & "Z")
                   grid.CurrentCell = grid.Rows(1).Cells(6)
                   Main.粘贴ToolStripMenuItem.PerformClick()
                   Assert.Equal({"", "X", "Y", "Z"}, {Cell(0, 3), Cell(1, 6), Cell(1, 7), Cell(2, 6)})

                   grid.CurrentCell = grid.Rows(1).Cells(2)
                   Ui.Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                   grid.CurrentCell = grid.Rows(0).Cells(0)
                   ' Delete by key and by the menu both spare column 0, so the number 1 remains
                   ' while row 1's name is cleared.
                   Ui.Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                   Main.删除ToolStripMenuItem.PerformClick()
                   Assert.Equal({"", "1"}, {Cell(1, 2), Cell(0, 0)})
               End Sub)
    End Sub

    <Fact>
    Public Sub PinningTogglesEveryFormOnTop()
        Ui.Run(Sub()
                   Dim forms As Form() = {Main, Ui.Forms.Form2, Ui.Forms.Form3, Ui.Forms.Form4, Ui.Forms.Form5, Ui.Forms.Form6}
                   ' Each click flips TopMost on all six forms and the label's text together.
                   Main.ToolStripStatusLabel5.PerformClick()
                   Assert.True(forms.All(Function(f) f.TopMost))
                   Assert.Equal("置顶：是", Main.ToolStripStatusLabel5.Text)
                   Main.ToolStripStatusLabel5.PerformClick()
                   Assert.True(forms.All(Function(f) Not f.TopMost))
                   Assert.Equal("置顶：否", Main.ToolStripStatusLabel5.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsItsTwoMessages()
        Ui.Run(Sub()
                   Main.ToolStripButton5.PerformClick()
                   Assert.Equal(2, Ui.Messages.Count)
                   Assert.StartsWith("PCCAD明细表编辑器Ver1.3c", Ui.Messages(0))
                   Assert.StartsWith("1、程序采用VB.net开发", Ui.Messages(1))
               End Sub)
    End Sub

    <Fact>
    Public Sub StatusBarLinksOpenTheirAddressWithExplorer()
        Ui.Run(Sub()
                   Dim dir = Environment.CurrentDirectory
                   ' A script named explorer.exe, found first on PATH, appends its arguments to
                   ' opened.txt, so each opened link leaves one line.
                   IO.File.WriteAllText(IO.Path.Combine(dir, "explorer.exe"), "#!/bin/sh" & vbLf & "echo ""$@"" >> opened.txt" & vbLf)
                   Diagnostics.Process.Start("chmod", "+x explorer.exe").WaitForExit()
                   Dim path = Environment.GetEnvironmentVariable("PATH")
                   Environment.SetEnvironmentVariable("PATH", dir & ":" & path)
                   Main.ToolStripStatusLabel3.PerformClick()
                   Main.ToolStripStatusLabel4.PerformClick()
                   ' PATH is restored at once, since both launches have already been started.
                   Environment.SetEnvironmentVariable("PATH", path)
                   Dim opened = IO.Path.Combine(dir, "opened.txt")
                   ' Waits up to 50 × 100 ms = 5 s for both lines, because the launched processes
                   ' run apart from the test.
                   For i = 1 To 50
                       If IO.File.Exists(opened) AndAlso IO.File.ReadAllLines(opened).Length = 2 Then Exit For
                       Threading.Thread.Sleep(100)
                   Next
                   ' Sorting on whether a line starts with the second link's prefix gives a fixed
                   ' order whichever launch wrote first.
                   Assert.Equal({"http://company.example/", "http://author.example/"}, IO.File.ReadAllLines(opened).OrderBy(Function(l) l.StartsWith("http://author")))
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheMainWindowReleasesTheAddOnObjects()
        Ui.Run(Sub()
                   ' Reading the drawing creates the host objects, so closing has something to
                   ' release.
                   Main.duqumxb()
                   Assert.NotNull(acadApp)
                   Assert.NotNull(ITHApplication)
                   ' Closing Form1 sets all three back to Nothing.
                   Main.Close()
                   Assert.Null(acadApp)
                   Assert.Null(ITHDatabase)
                   Assert.Null(ITHApplication)
               End Sub, Ui.Bom({"1", "", "钢板δ6", "2", "", "", "", ""}))
    End Sub
End Class
