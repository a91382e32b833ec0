' Edits a CAD drawing's bill of materials through the DrareRel COM objects taken from the running
' AutoCAD. On load it reads the material and purchased-part workbooks into the shared cllist array
' and Form2's list, and reads the 材质 and 标准号 sheets into the lists of Form3, Form5 and Form6.
' duqumxb copies each BOM record into mxbshuju and then into the grid in 序号 order. The picker
' forms, the keyboard and the context menu then edit grid cells, and xierumxb writes every grid
' row back to the record with the matching 序号. Two quick-calc paths derive 单重, 总重, 代号 and 材料 from
' a row's 名称 and its 备注 dimension text: one works on the grid and one works directly on the
' drawing's records. Both obey the shared bl* switches.
Imports Autodesk.AutoCAD.Interop.Common

''' <summary>
''' Main form. It reads the drawing's BOM records through the DrareRel objects, shows them in
''' eight columns (序号, 代号/图号, 名称, 数量, 材料, 单重, 总重, 备注), fills in weights, standard numbers and
''' materials from cllist, and writes the rows back. Grid column indexes 0-7 are used directly
''' throughout, so changing the column order breaks every handler.
''' </summary>
Public Class Form1
    Dim BomCollection As New Collection
    ''' <summary>
    ''' Builds the lookups before any BOM is read. Each workbook is opened only if its file exists;
    ''' the first two also need blsjk1 or blsjk2 to equal 1. Each is read whole with GetRows and
    ''' closed before the next one opens, so one connection object and one recordset object serve
    ''' all four reads.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim conn, rs
        ' ADO is created late-bound with CreateObject, so conn and rs are untyped Objects and
        ' every call on them is resolved at run time.
        conn = CreateObject("adodb.connection")   '数据库读取
        rs = CreateObject("ADODB.recordset")
        ' Runs before the blsjk1 and blsjk2 tests below, so any switch value it restores is
        ' already in place when those tests run.
        Call cxcanshuduqu()   '此处回复用户上一次运行程序的参数

        '知道数据库文件的位置之后就可以用OLEDB的方法连接excel数据库并读数据
        Dim sql1, sql2, sql3, sql4 As String
        Dim zj, ii As Integer
        ' Strings.Left with InStrRev keeps StartupPath up to its last backslash, which is the
        ' folder above the program's own folder. For example, "D:\tools\bin" becomes "D:\tools\",
        ' and the file looked for is "D:\tools\型材数据库.xls".
        If blsjk1 = 1 And System.IO.File.Exists(Strings.Left(Application.StartupPath, InStrRev(Application.StartupPath, "\")) & "型材数据库.xls") Then
            ' The Jet 4.0 provider opens the .xls as a database with sheets as tables. IMEX=1
            ' reads columns of mixed type as text instead of dropping the values that don't fit
            ' the guessed type.
            conn.Open("provider=microsoft.jet.oledb.4.0;extended properties='excel 8.0;IMEX=1;';data source= " & Strings.Left(Application.StartupPath, InStrRev(Application.StartupPath, "\")) & "型材数据库.xls")
            sql1 = "select 材料名称规格,[单位换算（mm → m）、个],[重量系数（㎏/m、㎏/㎡、㎏/个）],材料标准,材料材质 from [材料管理$]" '查出指定字段的数据
            ' ADO constants: cursor type 1 is adOpenKeyset and lock type 3 is adLockOptimistic.
            rs.Open(sql1, conn, 1, 3)
            Dim clGrid
            ' GetRows returns a two-dimensional array indexed (field, record). That is why the
            ' loops below read clGrid(0, zj) as the name of record zj.
            clGrid = rs.GetRows()
            rs.Close()
            conn.Close()

            ' Length counts every element, so with five selected fields, 40 records give Length
            ' 200 and the loop runs zj from 0 to 39.
            For zj = 0 To (clGrid.length / 5 - 1)
                ' Records with a null name are skipped. clgeshu counts the records taken and is
                ' the next cllist slot, so cllist stays in step with Form2's list.
                If clGrid(0, zj) IsNot DBNull.Value Then   '还可以用trim(),len()来除去值中的空格，如len(trim(clgrid(1,zj)))是用来查出名称中是否有非空格字符
                    ' The five fields keep the SELECT order: name, unit factor, weight
                    ' coefficient, standard and 材质. The quick-calc code reads cldanwei and
                    ' clzhongliang as numbers.
                    cllist(clgeshu).clname = clGrid(0, zj)
                    cllist(clgeshu).cldanwei = clGrid(1, zj)  '把材料信息读取放入cllist(zj)结构体中
                    cllist(clgeshu).clzhongliang = clGrid(2, zj)
                    cllist(clgeshu).clbiaozhun = clGrid(3, zj)
                    cllist(clgeshu).clcaizhi = clGrid(4, zj)
                    '下面把在数据库中读取的数据添加到编辑器中的材料名称的listbox控件中
                    Form2.ListBox1.Items.Add(cllist(clgeshu).clname)  '第一个材料名称添加到listbox中
                    clgeshu = clgeshu + 1
                End If
            Next
        End If

        ' The purchased-part workbook must have the same 材料管理 sheet and the same five column
        ' headers as the section workbook, because the query text is identical.
        If blsjk2 = 1 And System.IO.File.Exists(Strings.Left(Application.StartupPath, InStrRev(Application.StartupPath, "\")) & "外购件数据库.xls") Then
            '下面再加上数外购件据库中的数据
            conn.Open("provider=microsoft.jet.oledb.4.0;extended properties='excel 8.0;IMEX=1;';data source= " & Strings.Left(Application.StartupPath, InStrRev(Application.StartupPath, "\")) & "外购件数据库.xls")
            sql2 = "select 材料名称规格,[单位换算（mm → m）、个],[重量系数（㎏/m、㎏/㎡、㎏/个）],材料标准,材料材质 from [材料管理$]" '查出指定字段的数据
            rs.Open(sql2, conn, 1, 3)
            Dim clGrid2
            clGrid2 = rs.GetRows()
            rs.Close()
            conn.Close()
            Dim jj1 As Integer
            ' The second workbook's entries go on from the first workbook's count.
            For jj1 = 0 To (clGrid2.length / 5 - 1)

                ' As with the first workbook, a record with a null name adds nothing to cllist or
                ' to the list box.
                If clGrid2(0, jj1) IsNot DBNull.Value Then   '还可以用trim(),len()来除去值中的空格，如len(trim(clgrid(1,zj)))是用来查出名称中是否有非空格字符
                    cllist(clgeshu).clname = clGrid2(0, jj1)
                    cllist(clgeshu).cldanwei = clGrid2(1, jj1)  '把材料信息读取放入cllist(zj)结构体中
                    cllist(clgeshu).clzhongliang = clGrid2(2, jj1)
                    cllist(clgeshu).clbiaozhun = clGrid2(3, jj1)
                    cllist(clgeshu).clcaizhi = clGrid2(4, jj1)
                    '下面把在数据库中读取的数据添加到编辑器中的材料名称的listbox控件中
                    Form2.ListBox1.Items.Add(cllist(clgeshu).clname)  '第一个材料名称添加到listbox中
                    clgeshu = clgeshu + 1
                End If

            Next
        End If
        ' Preselects the first entry, so Form2 opens with a selection whenever any material was
        ' loaded.
        If Form2.ListBox1.Items.Count <> 0 Then
            Form2.ListBox1.SelectedIndex = 0
        End If

        '下面的过程是构建form3中的列表数据dbox1 
        If System.IO.File.Exists(Strings.Left(Application.StartupPath, InStrRev(Application.StartupPath, "\")) & "材料材质和标准号数据库.xls") Then
            ' This connection string has no IMEX setting, so Jet uses its default type guessing
            ' for the 材质 and 标准号 sheets.
            conn.Open("provider=microsoft.jet.oledb.4.0;extended properties=excel 8.0;data source= " & Strings.Left(Application.StartupPath, InStrRev(Application.StartupPath, "\")) & "材料材质和标准号数据库.xls")
            sql3 = "select 材质名称 from [材料材质$]"
            rs.Open(sql3, conn, 1, 3)
            Dim clGrid3
            clGrid3 = rs.GetRows()
            rs.Close()
            conn.Close()
            ' Only one field is selected here, so Length equals the record count and no division
            ' is needed.
            For ii = 0 To clGrid3.length - 1
                If clGrid3(0, ii) IsNot DBNull.Value Then
                    Form3.ListBox1.Items.Add(clGrid3(0, ii))
                    Form5.ComboBox1.Items.Add(clGrid3(0, ii))
                    ' The index is reset to 0 on every add, which leaves the first 材质 selected in
                    ' Form5 once at least one was loaded.
                    Form5.ComboBox1.SelectedIndex = 0
                End If
            Next
        End If

        '下面是建立标准号和图号的列表
        If System.IO.File.Exists(Strings.Left(Application.StartupPath, InStrRev(Application.StartupPath, "\")) & "材料材质和标准号数据库.xls") Then
            ' The same workbook is reopened for its second sheet because the connection was closed
            ' after the 材质 read.
            conn.Open("provider=microsoft.jet.oledb.4.0;extended properties=excel 8.0;data source= " & Strings.Left(Application.StartupPath, InStrRev(Application.StartupPath, "\")) & "材料材质和标准号数据库.xls")
            sql4 = "select 标准号图号,名称 from [标准号图号$]"
            rs.Open(sql4, conn, 1, 3)
            Dim clGrid4
            clGrid4 = rs.GetRows()
            rs.Close()
            conn.Close()
            ' Two fields are selected, so Length / 2 is the record count. bzhtuhao is indexed by
            ' Form6's list position, so a skipped record leaves no gap.
            For ii = 0 To clGrid4.length / 2 - 1
                If clGrid4(0, ii) IsNot DBNull.Value Then
                    ' The list shows the code and the name joined by two spaces, while bzhtuhao
                    ' keeps only the code for that list position.
                    Form6.ListBox1.Items.Add(clGrid4(0, ii) & "  " & clGrid4(1, ii))  '列表中有两栏
                    bzhtuhao(Form6.ListBox1.Items.Count - 1) = clGrid4(0, ii)  '图号加入数组
                End If
            Next
        End If

    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        If Me.DataGridView1.RowCount <> 0 Then
            ' RowIndex is 0-based, so the status bar shows row 1 for the top row.
            Me.ToolStripStatusLabel2.Text = "当前操作第: " & Me.DataGridView1.CurrentCell.RowIndex + 1 & " 行"
        End If
    End Sub

    Private Sub ToolStripStatusLabel3_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel3.Click
        ' Hands the address to explorer.exe, which passes it to the shell's default handler for
        ' web addresses.
        Shell("explorer.exe http://company.example/", AppWinStyle.NormalFocus)
    End Sub

    Private Sub ToolStripStatusLabel4_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel4.Click
        Shell("explorer.exe http://author.example/", AppWinStyle.NormalFocus)
    End Sub
    ''' <summary>
    ''' A double-click opens a picker chosen by column: 2 (名称) opens Form2, 4 (材料) opens Form3, 7
    ''' (备注) opens Form4 and 1 (代号/图号) opens Form6. hangshu carries the row index to the picker.
    ''' Form1 is disabled until something sets Enabled back.
    ''' </summary>
    Private Sub DataGridView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDoubleClick
        If Me.DataGridView1.RowCount <> 0 AndAlso Me.DataGridView1.CurrentCell.ColumnIndex = 2 Then
            hangshu = Me.DataGridView1.CurrentCell.RowIndex   '获取当前光标所在的行数hangshui
            Me.Enabled = False
            Form2.Show()
        End If

        If Me.DataGridView1.RowCount <> 0 AndAlso Me.DataGridView1.CurrentCell.ColumnIndex = 4 Then
            hangshu = Me.DataGridView1.CurrentCell.RowIndex   '获取当前光标所在的行数hangshui
            Me.Enabled = False
            Form3.Show()
        End If
        If Me.DataGridView1.RowCount <> 0 AndAlso Me.DataGridView1.CurrentCell.ColumnIndex = 7 Then  '双击第8栏备注单元格出现输入备注文字窗口
            hangshu = Me.DataGridView1.CurrentCell.RowIndex  '获取当前光标所在的行数hangshui
            beizhu = ""
            ' Form4 receives the current 备注 text through the shared beizhu variable.
            beizhu = Me.DataGridView1.Rows(hangshu).Cells(7).Value
            Me.Enabled = False
            Form4.Show()
        End If

        If Me.DataGridView1.RowCount <> 0 AndAlso Me.DataGridView1.CurrentCell.ColumnIndex = 1 Then  '双击代号/图号单元格出现标准号图号列表窗口
            hangshu = Me.DataGridView1.CurrentCell.RowIndex  '获取当前光标所在的行数hangshui
            Me.Enabled = False
            Form6.Show()
        End If

    End Sub
    Private Sub ToolStripStatusLabel5_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel5.Click
        ' All six windows change together, so a picker opened from the main window stays level
        ' with it when the main window is pinned on top.
        If TopMost = False Then
            TopMost = True
            Form2.TopMost = True
            Form3.TopMost = True
            Form4.TopMost = True
            Form5.TopMost = True
            Form6.TopMost = True
            ToolStripStatusLabel5.Text = "置顶：是"
        Else
            TopMost = False
            Form2.TopMost = False
            Form3.TopMost = False
            Form4.TopMost = False
            Form5.TopMost = False
            Form6.TopMost = False
            ToolStripStatusLabel5.Text = "置顶：否"
        End If
    End Sub
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        '此处读取明细表
        Dim riqi As Integer = Strings.Left(Format(Now, "Long Date"), 4)
        ' At or after the cutoff year the read is refused, and nothing touches the drawing.
        If riqi >= 2018 Then
            MsgBox("本程序使用时间到期！", , "请重新下载新程序")
            Exit Sub
        End If
        duqumxb()
    End Sub
    ''' <summary>
    ''' 读取明细表 behind the trial check: reads the drawing's BOM records into the grid.
    ''' </summary>
    Friend Sub duqumxb()

        ' Either init failing closes the main window at once. Form1_FormClosed then runs as it
        ' does on any other exit.
        If InitACAD() = False Then  '检查ACAD导入是否成功，
            MsgBox("无法启动ACAD !")
            Me.Close()
            Exit Sub
        End If

        If InitPCCAD() = False Then
            MsgBox("无法启动PCCAD")
            Me.Close()
            Exit Sub
        End If

        ' The DrareRel objects come from AutoCAD's GetInterfaceObject by ProgID, so they live
        ' inside the AutoCAD process. They are fetched again on every read and every write.
        ITHDatabase = acadApp.GetInterfaceObject("DrareRel.THDatabase.5")
        ITHApplication = acadApp.GetInterfaceObject("DrareRel.Application.5")
        ITHApplication.InitPCCAD()
        ' The first InitPCCAD call runs before error trapping, so a failure there raises. From
        ' here on, run-time errors in this procedure are passed over and execution continues with
        ' the next statement.
        On Error Resume Next
        ITHApplication.InitPCCAD()

        Dim va
        Dim j, r, k As Integer
        Dim m, mm As String
        va = Nothing
        ' The grid is emptied first, so a drawing without a BOM leaves zero rows rather than the
        ' previous drawing's rows.
        Me.DataGridView1.RowCount = 0
        ' GetBomRecorder fills va with an array of record objects, one per BOM row. If va stays
        ' Empty, which .NET hands over as Nothing, the drawing has no BOM and the grid stays empty.
        ITHDatabase.GetBomRecorder(va, "")
        If va IsNot Nothing Then
            For r = LBound(va) To UBound(va)
                m = ""
                mm = ""
                ' Each element of va is one BOM row. Its items are addressed by a 1-based position
                ' up to Count.
                ITHDbBOMRecorder = va(r)
                k = ITHDbBOMRecorder.Count
                For j = 1 To k
                    ' GetItem fills m with the item's column name and mm with its text. Every item
                    ' is compared against the eight known names, and any other name is ignored.
                    ITHDbBOMRecorder.GetItem(m, mm, j)
                    If m = "序号" Then
                        ' Besides each value, mxbshuju keeps the item's position (the *xh fields)
                        ' next to it.
                        mxbshuju(r).cxh = mm
                        mxbshuju(r).cxhxh = j
                    End If
                    ' 代号 and 图号 land in the same field. If a record carries both, the one with the
                    ' higher position wins.
                    If m = "代号" Or m = "图号" Then
                        mxbshuju(r).cdh = mm
                        mxbshuju(r).cdhxh = j
                    End If
                    If m = "名称" Then
                        mxbshuju(r).cmc = mm
                        mxbshuju(r).cmcxh = j
                    End If
                    If m = "数量" Then
                        mxbshuju(r).csl = mm
                        mxbshuju(r).cslxh = j
                    End If
                    If m = "材料" Then
                        mxbshuju(r).ccz = mm
                        mxbshuju(r).cczxh = j
                    End If
                    If m = "单重" Then
                        mxbshuju(r).cdj = mm
                        mxbshuju(r).cdjxh = j
                    End If
                    If m = "总重" Then
                        mxbshuju(r).czl = mm
                        mxbshuju(r).czlxh = j
                    End If
                    If m = "备注" Then
                        mxbshuju(r).cbz = mm
                        mxbshuju(r).cbzxh = j
                    End If
                Next
            Next
            '下面把读取的数据填入datagridview中
            Me.DataGridView1.RowCount = r
            ' RowCount was just set from r, which after the For loop is one past UBound(va), the
            ' record count when va starts at 0. Grid row r-1 then takes the first record whose 序号
            ' equals r. For example, with 序号 values 3, 1, 2, record 1 fills row 0. A number that
            ' no record carries leaves its row blank, and a repeated 序号 fills only one row.
            For r = 1 To Me.DataGridView1.RowCount
                For j = 1 To Me.DataGridView1.RowCount
                    If r = mxbshuju(j - 1).cxh Then
                        Me.DataGridView1.Rows(r - 1).Cells(0).Value = mxbshuju(j - 1).cxh
                        Me.DataGridView1.Rows(r - 1).Cells(1).Value = mxbshuju(j - 1).cdh
                        Me.DataGridView1.Rows(r - 1).Cells(2).Value = mxbshuju(j - 1).cmc
                        Me.DataGridView1.Rows(r - 1).Cells(3).Value = mxbshuju(j - 1).csl
                        Me.DataGridView1.Rows(r - 1).Cells(4).Value = mxbshuju(j - 1).ccz
                        Me.DataGridView1.Rows(r - 1).Cells(5).Value = mxbshuju(j - 1).cdj
                        Me.DataGridView1.Rows(r - 1).Cells(6).Value = mxbshuju(j - 1).czl
                        Me.DataGridView1.Rows(r - 1).Cells(7).Value = mxbshuju(j - 1).cbz
                        Exit For
                    End If
                Next
            Next
        End If
        ' Both labels are refreshed together with the button and menu states below, so they always
        ' describe the grid as just loaded.
        Me.ToolStripStatusLabel1.Text = "明细表共: " & Me.DataGridView1.RowCount & " 行"
        Me.ToolStripStatusLabel2.Text = "当前操作第: " & Me.DataGridView1.CurrentCell.RowIndex + 1 & " 行"
        ' Drops the reference to the last record read. The records themselves stay in the drawing.
        ITHDbBOMRecorder = Nothing
        ' Quick-calc and write-back are only offered once rows exist, because both walk the grid
        ' rows.
        If Me.DataGridView1.RowCount <> 0 Then  '根据数据填入情况设置速算按钮的可用与否
            Me.ToolStripButton2.Enabled = True
            Me.ToolStripButton3.Enabled = True
        Else
            Me.ToolStripButton2.Enabled = False
            Me.ToolStripButton3.Enabled = False
        End If

        If Me.DataGridView1.RowCount = 0 Then   '根据datagridview中是否有数据来决定下拉菜单的可用与否
            ' Items 0 to 3 of the context menu are the grid's clipboard and delete commands. They
            ' are disabled here on the same row-count rule that DataGridView1_GotFocus applies.
            Me.ContextMenuStrip1.Items.Item(0).Enabled = False
            Me.ContextMenuStrip1.Items.Item(1).Enabled = False
            Me.ContextMenuStrip1.Items.Item(2).Enabled = False
            Me.ContextMenuStrip1.Items.Item(3).Enabled = False
        Else
            Me.ContextMenuStrip1.Items.Item(0).Enabled = True
            Me.ContextMenuStrip1.Items.Item(1).Enabled = True
            Me.ContextMenuStrip1.Items.Item(2).Enabled = True
            Me.ContextMenuStrip1.Items.Item(3).Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Grid quick-calc. For each row, the first cllist entry whose name equals column 2 supplies
    ''' the weight coefficient, unit, standard and 材质. Column 7 (备注) supplies the dimensions, and
    ''' column 3 (数量) supplies the count. Rows whose name matches nothing are left untouched.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        '速算按钮  根据表格中已有数据自动计算重量填入对应空格中 
        On Error Resume Next
        ' a is the unit weight and d and f are the two dimensions taken from 备注. n1 is the
        ' separator kind: 0 none, 1 multiplication, 2 plus, 3 diameter. n2 is the separator's
        ' 1-based position.
        Dim a, d, f As Double
        Dim h As Integer = 0
        Dim n1, n2 As Integer
        Dim xs As Single

        n1 = 0
        n2 = 0
        a = 0.0#
        Dim ba As Double = 0
        Dim i, j As Integer

        '比对数据库中材料表中是否有相应的一项
        For i = 0 To (Me.DataGridView1.RowCount - 1)
            For j = 0 To (clgeshu - 1)
                ' Everything is reset for each candidate, so values never carry over from one row
                ' or one material to the next.
                d = 0 : f = 0 : a = 0 : ba = 0 : n1 = 0 : n2 = 0
                ' Names must match exactly. An empty name cell never matches, even when cllist
                ' holds an empty name.
                If (Me.DataGridView1.Rows(i).Cells(2).Value = cllist(j).clname) And (Me.DataGridView1.Rows(i).Cells(2).Value <> "") Then
                    '在数据库中找到相同的名称后，判断是否为原材料，是原材料则根据第8栏字符串形式计算重量。
                    If cllist(j).cldanwei <> 1 Then   '单位如果是1则是外购件，如果是1000或1000000则是各种型材
                        ' Only the first separator counts. In "600*300*2" the scan stops at the
                        ' first "*" with n1 = 1 and n2 = 4.
                        For h = 1 To Len(Me.DataGridView1.Rows(i).Cells(7).Value)  '找出第8栏中的乘号 × 的位置为n
                            If Mid(Me.DataGridView1.Rows(i).Cells(7).Value, h, 1) = "*" Then
                                n1 = 1
                                n2 = h
                                Exit For
                            ElseIf Mid(Me.DataGridView1.Rows(i).Cells(7).Value, h, 1) = "×" Then
                                n1 = 1
                                n2 = h
                                Exit For
                            ElseIf Mid(Me.DataGridView1.Rows(i).Cells(7).Value, h, 1) = "x" Then
                                n1 = 1
                                n2 = h
                                Exit For
                            ElseIf Mid(Me.DataGridView1.Rows(i).Cells(7).Value, h, 1) = "X" Then
                                n1 = 1
                                n2 = h
                                Exit For
                            ElseIf Mid(Me.DataGridView1.Rows(i).Cells(7).Value, h, 1) = "+" Then
                                n1 = 2
                                n2 = h
                                Exit For
                            ElseIf Mid(Me.DataGridView1.Rows(i).Cells(7).Value, h, 1) = "φ" Then
                                n1 = 3
                                n2 = h
                                Exit For
                            End If
                        Next
                        ' d is the run of text from the first digit to just before the separator.
                        ' In "L1000*2", n2 is 6, the first digit is at position 2, and Mid takes
                        ' four characters, "1000".
                        If n1 = 1 Or n1 = 2 Then  '如果1000*1000等情况（乘号），找出乘号前的第一个数字转换为d
                            For h = 1 To (n2 - 1)
                                If Asc(Mid(Me.DataGridView1.Rows(i).Cells(7).Value, h, 1)) >= 48 And Asc(Mid(Me.DataGridView1.Rows(i).Cells(7).Value, h, 1)) <= 57 Then
                                    ' d is a Double holding 0, so & joins "0" and the digits as
                                    ' text, and assigning the result back converts it. For
                                    ' example, "0" & "1000" gives "01000", which becomes 1000.
                                    d = d & Mid(Me.DataGridView1.Rows(i).Cells(7).Value, h, n2 - h)
                                    Exit For

                                End If

                            Next       'f 转化为乘号后面的数（Val只是用来转换字符串中数字开头部分的数）
                            ' Val reads only the leading number of the text after the separator.
                            ' For "600*300*2", the remainder "300*2" gives f = 300, so a third
                            ' factor is never used.
                            f = Val(Strings.Right(Me.DataGridView1.Rows(i).Cells(7).Value, Len(Me.DataGridView1.Rows(i).Cells(7).Value) - n2))
                        End If
                        ' Without a separator, or after φ, d becomes the whole text from the first
                        ' digit on. For "φ12", the scan stops at position 2 and d becomes 12.
                        If n1 = 0 Or n1 = 3 Then  '如果600*300*2或φ12，找出第一个数字，用来计算重量
                            For h = 1 To Len(Me.DataGridView1.Rows(i).Cells(7).Value)
                                If Asc(Mid(Me.DataGridView1.Rows(i).Cells(7).Value, h, 1)) >= 48 And Asc(Mid(Me.DataGridView1.Rows(i).Cells(7).Value, h, 1)) <= 57 Then
                                    ' Asc values 48 to 57 are the digits "0" to "9". This test
                                    ' skips leading letters such as L or φ.
                                    d = Strings.Right(Me.DataGridView1.Rows(i).Cells(7).Value, Len(Me.DataGridView1.Rows(i).Cells(7).Value) - h + 1)
                                    Exit For
                                End If
                            Next
                        End If
                        ' xs divides the product so that millimetres become metres or square
                        ' metres. With unit 1000 and a coefficient of 2.5 kg/m, a length of 1200
                        ' gives 1200 × 2.5 / 1000 = 3. If blcddw = 1, xs becomes 1 and the same
                        ' row gives 3000, which suits a 备注 already written in metres.
                        xs = cllist(j).cldanwei   '下面根据数据库中不同的单位设置dbox.text中不同的显示值
                        If blcddw = 1 Then   '根据变量blcddw判断是否为1000,如果单位是1000或1000000时dboxtext中显示的值基本上都是1
                            If cllist(j).cldanwei = 1000 Then
                                xs = (cllist(j).cldanwei / 1000)
                            End If
                        End If
                        If blmjdw = 1 Then  '根据变量blmjdw判断是否为1000000,如果单位是1000或1000000时dboxtext中显示的值基本上都是1
                            If cllist(j).cldanwei = 1000000 Then
                                xs = (cllist(j).cldanwei / 1000000)
                            End If
                        End If
                        ' Two dimensions are multiplied as an area. "1000*500" with 7.85 and unit
                        ' 1000000 gives 1000 × 500 × 7.85 / 1000000 = 3.925.
                        If n1 = 1 Then  '找出的乘号前第一个数字分别乘各个长度转化的参数
                            a = Format(d * f * cllist(j).clzhongliang / xs, "#.####")
                        End If
                        ' Plus adds the two numbers before scaling. "200+300" is treated as a
                        ' length of 500.
                        If n1 = 2 Then
                            a = Format((d + f) * cllist(j).clzhongliang / xs, "#.####")
                        End If
                        ' The diameter gives a circle's area, π × (d/2)². φ12 gives about 113.0973
                        ' before the coefficient and xs are applied.
                        If n1 = 3 Then    '找出的φ后第一个数字分别乘参数
                            a = Format(Math.PI * ((d / 2) ^ 2) * cllist(j).clzhongliang / xs, "#.####")
                        End If
                        ' With no separator, the single number is used directly as a length.
                        If n1 = 0 Then
                            a = Format(d * cllist(j).clzhongliang / xs, "#.####")
                        End If
                    Else
                        ' For unit 1, the coefficient is already the weight of one piece, so 备注 is
                        ' not read.
                        a = Format(cllist(j).clzhongliang, "#.####")
                    End If
                    ' Format rounds to four decimals as text, and assigning the text to a Double
                    ' converts it back. 总重 is 单重 times the 数量 in column 3.
                    ba = Format(a * Me.DataGridView1.Rows(i).Cells(3).Value, "#.####")  '把单重*数量得出总重并赋值到ba变量
                    '此处判断是否能填入的变量已经在前面---编辑程序的时候已经判断过了
                    If blzl = 1 Then
                        ' blfg = 1 fills only empty cells and keeps values already typed. Any
                        ' other value overwrites 单重 and 总重 unconditionally.
                        If blfg = 1 Then   '设置是否覆盖
                            If Me.DataGridView1.Rows(i).Cells(5).Value = "" Then
                                Me.DataGridView1.Rows(i).Cells(5).Value = a
                            End If
                            If Me.DataGridView1.Rows(i).Cells(6).Value = "" Then
                                Me.DataGridView1.Rows(i).Cells(6).Value = ba
                            End If
                        Else
                            Me.DataGridView1.Rows(i).Cells(5).Value = a
                            Me.DataGridView1.Rows(i).Cells(6).Value = ba
                        End If
                    End If

                    ' The standard number goes into column 1, the same 代号/图号 cell that the Form6
                    ' picker fills.
                    If blbzh = 1 Then     '标准号填入编辑器
                        If blfg = 1 Then
                            If Me.DataGridView1.Rows(i).Cells(1).Value = "" Then
                                Me.DataGridView1.Rows(i).Cells(1).Value = cllist(j).clbiaozhun
                            End If
                        Else
                            Me.DataGridView1.Rows(i).Cells(1).Value = (cllist(j).clbiaozhun)
                        End If
                    End If

                    ' Under blfg = 1, a 材料 cell that already holds text keeps it.
                    If blcz = 1 Then  '材料填入编辑器
                        If blfg = 1 Then
                            If Me.DataGridView1.Rows(i).Cells(4).Value = "" Then
                                ' With blmrcz = 1, every material whose unit isn't 1 takes the
                                ' default 材质 at index blmrczxh of Form3's list instead of cllist's
                                ' own 材质. That index must be below the number of 材质 loaded from
                                ' the workbook.
                                If blmrcz = 1 And cllist(j).cldanwei <> 1 Then
                                    Me.DataGridView1.Rows(i).Cells(4).Value = Form3.ListBox1.Items(blmrczxh)
                                Else
                                    Me.DataGridView1.Rows(i).Cells(4).Value = cllist(j).clcaizhi
                                End If
                            End If
                        Else
                            If blmrcz = 1 And cllist(j).cldanwei <> 1 Then
                                Me.DataGridView1.Rows(i).Cells(4).Value = Form3.ListBox1.Items(blmrczxh)
                            Else
                                Me.DataGridView1.Rows(i).Cells(4).Value = cllist(j).clcaizhi
                            End If
                        End If
                    End If
                    ' The first matching entry is used and the rest of cllist is not searched.
                    ' When the two workbooks share a name, the first workbook's entry wins.
                    Exit For
                End If
            Next
        Next
    End Sub
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        '读取时间防止软件试用期到期
        Dim riqi As Integer = Strings.Left(Format(Now, "Long Date"), 4)
        ' The same year gate as reading guards the write to the drawing.
        If riqi >= 2018 Then
            MsgBox("本程序使用时间到期！", , "请重新下载新程序")
            Exit Sub
        End If
        xierumxb()
    End Sub
    ''' <summary>
    ''' 写入明细表 behind the trial check: writes the grid rows into the drawing's BOM records.
    ''' </summary>
    Friend Sub xierumxb()
        ' k receives item names and mm receives item values. This is the reverse of the names used
        ' in duqumxb.
        Dim va
        Dim j, r, m As Integer
        Dim k, mm As String

        ' Records are fetched fresh rather than reused from duqumxb, so the write targets the BOM
        ' as it is in the drawing now.
        If InitACAD() = False Then  '检查ACAD导入是否成功，
            MsgBox("无法启动ACAD !")
            Me.Close()
            Exit Sub
        End If

        If InitPCCAD() = False Then
            MsgBox("无法启动PCCAD")
            Me.Close()
            Exit Sub
        End If

        ITHDatabase = acadApp.GetInterfaceObject("DrareRel.THDatabase.5")
        ITHApplication = acadApp.GetInterfaceObject("DrareRel.Application.5")
        ITHApplication.InitPCCAD()
        On Error Resume Next
        ITHApplication.InitPCCAD()

        va = Nothing
        ITHDatabase.GetBomRecorder(va, "")
        ' Without a BOM nothing is written, but RefreshBomA and the done message below still run.
        If va IsNot Nothing Then
            For r = LBound(va) To UBound(va)
                k = "" : mm = ""
                ITHDbBOMRecorder = va(r)
                m = ITHDbBOMRecorder.Count
                For j = 1 To m
                    ITHDbBOMRecorder.GetItem(k, mm, j)
                    ' A record's only link to the grid is its 序号 item. Its other items are read
                    ' but not matched.
                    If k = "序号" Then    '寻找序号项的行位置j
                        Dim n As Integer
                        For n = 1 To Me.DataGridView1.RowCount
                            ' mm is compared to n numerically. Record 序号 5 is therefore written
                            ' from grid row 4, which is the row duqumxb put it in. A 序号 larger
                            ' than the row count writes nothing.
                            If n = mm Then
                                ' Both 代号 and 图号 are set from column 1, because a record may name
                                ' that column either way. All eight grid columns are written,
                                ' including empty ones.
                                ITHDbBOMRecorder.SetItem("代号", Me.DataGridView1.Rows(n - 1).Cells(1).Value)  '某一行的序号等于替换行数后把表格整行数据填入该行
                                ITHDbBOMRecorder.SetItem("图号", Me.DataGridView1.Rows(n - 1).Cells(1).Value)
                                ITHDbBOMRecorder.SetItem("名称", Me.DataGridView1.Rows(n - 1).Cells(2).Value)
                                ITHDbBOMRecorder.SetItem("数量", Me.DataGridView1.Rows(n - 1).Cells(3).Value)
                                ITHDbBOMRecorder.SetItem("材料", Me.DataGridView1.Rows(n - 1).Cells(4).Value)
                                ITHDbBOMRecorder.SetItem("单重", Me.DataGridView1.Rows(n - 1).Cells(5).Value)
                                ITHDbBOMRecorder.SetItem("总重", Me.DataGridView1.Rows(n - 1).Cells(6).Value)
                                ITHDbBOMRecorder.SetItem("备注", Me.DataGridView1.Rows(n - 1).Cells(7).Value)
                            End If
                        Next
                    End If
                Next
            Next
        End If
        ' The data in the drawing changes, but the visible table only updates after PCCAD's own
        ' BOM command, as the message tells the user.
        ITHApplication.RefreshBomA()
        ITHDbBOMRecorder = Nothing
        MsgBox("写入操作完毕，请执行pccad明细表生成命令刷新", , "OK")
    End Sub
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        '读取时间防止软件试用期到期
        Dim riqi As Integer = Strings.Left(Format(Now, "Long Date"), 4)
        If riqi >= 2018 Then
            MsgBox("本程序使用时间到期！", , "请重新下载新程序")
            Exit Sub
        End If
        ' Unlike ToolStripButton2, this path never touches the grid. It needs no prior read, and
        ' it leaves the grid stale until the next read.
        susuanxieru()
    End Sub
    ''' <summary>
    ''' 速算写入 behind the trial check: fills the drawing's BOM records straight from cllist.
    ''' </summary>
    Friend Sub susuanxieru()
        ' Records are fetched fresh from the drawing, just as for the grid write-back.
        Dim va
        Dim j, r As Integer
        Dim cldanweixs As Single

        If InitACAD() = False Then  '检查ACAD导入是否成功，
            MsgBox("无法启动ACAD !")
            Me.Close()
            Exit Sub
        End If

        If InitPCCAD() = False Then
            MsgBox("无法启动PCCAD")
            Me.Close()
            Exit Sub
        End If

        ITHDatabase = acadApp.GetInterfaceObject("DrareRel.THDatabase.5")
        ITHApplication = acadApp.GetInterfaceObject("DrareRel.Application.5")
        ITHApplication.InitPCCAD()
        On Error Resume Next
        ITHApplication.InitPCCAD()

        va = Nothing
        ' An empty or missing BOM skips the whole calculation, but the refresh and the done
        ' message still follow.
        ITHDatabase.GetBomRecorder(va, "")
        If va IsNot Nothing Then
            For r = LBound(va) To UBound(va)
                Dim code, code2, clm, clm2, clz1, clsl, clcz1, clbz, clfz1 As String
                Dim m, mcxh, daihaoxh, caizhixh, beizhuxh, zhongliangxh, shuliangxh, zongzhongxh As Integer

                ' Every captured value and position is reset per record. An item a record lacks
                ' therefore reads as empty instead of keeping the previous record's text.
                code = "" : code2 = "" : clm = "" : mcxh = 0
                clm2 = "" : daihaoxh = 0 : clcz1 = "" : caizhixh = 0
                clbz = "" : beizhuxh = 0 : clz1 = "" : zhongliangxh = 0
                clsl = "" : shuliangxh = 0 : clfz1 = "" : zongzhongxh = 0
                ITHDbBOMRecorder = va(r)

                m = ITHDbBOMRecorder.Count

                ' All items are read before any SetItem. The "empty" tests further down therefore
                ' see the record's original values.
                For j = 1 To m    '循环获取每一行中的各个项和序号等
                    ITHDbBOMRecorder.GetItem(code, code2, j)
                    If code = "名称" Then
                        clm = code2  '记录一行中的名称项clm
                        mcxh = j    '记录一行中的名称项的行号mcxh
                    End If

                    If code = "代号" Then
                        clm2 = code2  '记录一行中的图号项clm2
                        daihaoxh = j    '记录一行中的图号项的行号
                    End If

                    If code = "图号" Then
                        clm2 = code2  '记录一行中的图号项clm2
                        daihaoxh = j    '记录一行中的图号项的行号
                    End If

                    If code = "材料" Then
                        clcz1 = code2  '记录一行中的材料项cl1
                        caizhixh = j    '记录一行中的材料项的行号clhxh
                    End If

                    If code = "备注" Then
                        clbz = code2  '记录一行中的备注项clbz
                        beizhuxh = j
                    End If

                    If code = "单重" Then
                        clz1 = code2  '记录一行中的单重项clz1
                        zhongliangxh = j    '记录一行中的单重项行号zlxh
                    End If

                    If code = "数量" Then
                        clsl = code2  '记录一行中的数量项clsl
                        shuliangxh = j    '记录一行中的数量项行号
                    End If

                    If code = "总重" Then
                        clfz1 = code2  '记录一行中的总重项clfz1
                        zongzhongxh = j    '记录一行中的总重项行号
                    End If

                Next

                '定义和初始化计算操作中的变量
                Dim clzl As Double  '定义存放总重量
                Dim a, d, f As Double  '定义数据库体积与面积运算时的长宽高等变量
                Dim n1, n2 As Integer
                clzl = 0
                n1 = 0 : n2 = 0
                a = 0.0#
                '比对数据库中材料表中是否有相应的一项
                For j = 0 To (clgeshu - 1)
                    d = 0 : f = 0 : a = 0 : clzl = 0 : n1 = 0 : n2 = 0

                    If clm = cllist(j).clname And clm <> "" Then
                        '在数据库中找到相同的名称后，判断是否为原材料，是原材料则根据备注栏字符串形式计算重量。
                        If cllist(j).cldanwei <> 1 Then   '单位如果是1则是外购件，如果是1000或1000000则是各种型材
                            ' m held the item count and is reused here as the character index.
                            ' This is possible because the item loop has already finished.
                            For m = 1 To Len(clbz)  '找出备注栏中的乘号 × 的位置为n
                                If Mid(clbz, m, 1) = "*" Then
                                    n1 = 1 : n2 = m
                                    Exit For
                                ElseIf Mid(clbz, m, 1) = "×" Then
                                    n1 = 1 : n2 = m
                                    Exit For
                                ElseIf Mid(clbz, m, 1) = "x" Then
                                    n1 = 1 : n2 = m
                                    Exit For
                                ElseIf Mid(clbz, m, 1) = "X" Then
                                    n1 = 1 : n2 = m
                                    Exit For
                                ElseIf Mid(clbz, m, 1) = "+" Then
                                    n1 = 2 : n2 = m
                                    Exit For
                                ElseIf Mid(clbz, m, 1) = "φ" Then
                                    n1 = 3 : n2 = m
                                    Exit For
                                End If
                            Next

                            If n1 = 1 Or n1 = 2 Then  '如果1000*1000等情况（乘号），找出乘号前的第一个数字转换为d
                                ' Digits run from the first digit to just before the separator,
                                ' joined onto d's "0" as in the grid version. For example,
                                ' "1000*500" gives d = 1000.
                                For m = 1 To n2 - 1
                                    If Asc(Mid(clbz, m, 1)) >= 48 And Asc(Mid(clbz, m, 1)) <= 57 Then
                                        d = d & Mid(clbz, m, n2 - m)
                                        Exit For
                                    End If
                                Next
                                f = Val(Strings.Right(clbz, Len(clbz) - n2))   'f 转化为乘号后面的数（Val只是用来转换字符串中数字开头部分的数）
                            End If

                            If n1 = 0 Or n1 = 3 Then  '如果600*300*2或φ12，找出第一个数字，用来计算重量
                                For m = 1 To Len(clbz)
                                    If Asc(Mid(clbz, m, 1)) >= 48 And Asc(Mid(clbz, m, 1)) <= 57 Then
                                        d = Strings.Right(clbz, Len(clbz) - m + 1)
                                        Exit For
                                    End If
                                Next
                            End If

                            ' The unit divisor follows the same rules as xs: 1000 or 1000000, or 1
                            ' when blcddw or blmjdw switches that unit off.
                            cldanweixs = cllist(j).cldanwei   '下面根据数据库中不同的单位设置dbox.text中不同的显示值
                            If blcddw = 1 Then   '根据变量blcddw判断是否为1000,如果单位是1000或1000000时dboxtext中显示的值基本上都是1
                                If cllist(j).cldanwei = 1000 Then
                                    cldanweixs = (cllist(j).cldanwei / 1000)
                                End If
                            End If
                            If blmjdw = 1 Then  '根据变量blmjdw判断是否为1000000,如果单位是1000或1000000时dboxtext中显示的值基本上都是1
                                If cllist(j).cldanwei = 1000000 Then
                                    cldanweixs = (cllist(j).cldanwei / 1000000)
                                End If
                            End If

                            If n1 = 1 Then  '找出的乘号前第一个数字分别乘各个长度转化的参数
                                a = Format(d * f * cllist(j).clzhongliang / cldanweixs, "#.####")
                            End If
                            If n1 = 2 Then
                                a = Format((d + f) * cllist(j).clzhongliang / cldanweixs, "#.####")
                            End If
                            If n1 = 3 Then    '找出的φ后第一个数字分别乘参数
                                a = Format(Math.PI * ((d / 2) ^ 2) * cllist(j).clzhongliang / cldanweixs, "#.####")
                            End If
                            If n1 = 0 Then
                                a = Format(d * cllist(j).clzhongliang / cldanweixs, "#.####")
                            End If
                        Else
                            a = Format(cllist(j).clzhongliang, "#.####")
                        End If

                        ' clsl is the 数量 text and is converted implicitly for the multiplication.
                        clzl = Format(a * clsl, "#.####")  '计算总重
                        '此处判断是否能填入的变量已经在前面---编辑程序的时候已经判断过了
                        If blzl = 1 Then  '单重5

                            ' Under blfg = 1, 单重 and 总重 are tested separately, so a record with
                            ' only 单重 filled still receives a computed 总重.
                            If blfg = 1 Then   '设置是否覆盖
                                If clz1 = "" Then
                                    ITHDbBOMRecorder.SetItem("单重", CStr(a))
                                End If
                            Else
                                ITHDbBOMRecorder.SetItem("单重", CStr(a))  '覆盖单重6
                            End If

                            If blfg = 1 Then  '设置是否覆盖
                                If clfz1 = "" Then
                                    ITHDbBOMRecorder.SetItem("总重", CStr(clzl))
                                End If
                            Else
                                ITHDbBOMRecorder.SetItem("总重", CStr(clzl))  '覆盖总重7
                            End If

                        End If

                        If blbzh = 1 Then     '标准号填入编辑器
                            If blfg = 1 Then
                                ' 代号 and 图号 both captured into clm2, so one empty test decides
                                ' both SetItem calls.
                                If clm2 = "" Then
                                    ITHDbBOMRecorder.SetItem("代号", cllist(j).clbiaozhun)
                                End If
                                If clm2 = "" Then
                                    ITHDbBOMRecorder.SetItem("图号", cllist(j).clbiaozhun)
                                End If
                            Else
                                ITHDbBOMRecorder.SetItem("代号", cllist(j).clbiaozhun)
                                ITHDbBOMRecorder.SetItem("图号", cllist(j).clbiaozhun)
                            End If
                        End If

                        If blcz = 1 Then  '材料填入编辑器
                            If blfg = 1 Then
                                If clcz1 = "" Then
                                    ' The default 材质 applies only to units other than 1, as in the
                                    ' grid path, and it reads from Form3's list.
                                    If blmrcz = 1 And cllist(j).cldanwei <> 1 Then
                                        ITHDbBOMRecorder.SetItem("材料", Form3.ListBox1.Items(blmrczxh))
                                    Else
                                        ITHDbBOMRecorder.SetItem("材料", cllist(j).clcaizhi)
                                    End If
                                End If
                            Else
                                If blmrcz = 1 And cllist(j).cldanwei <> 1 Then
                                    ITHDbBOMRecorder.SetItem("材料", Form3.ListBox1.Items(blmrczxh))
                                Else
                                    ITHDbBOMRecorder.SetItem("材料", cllist(j).clcaizhi)
                                End If
                            End If
                        End If
                        ' Only the first cllist entry with this name is applied to the record.
                        Exit For
                    End If
                Next
            Next
        End If
        ' All records are updated before one refresh. The message then asks the user to rebuild
        ' the table in PCCAD.
        ITHApplication.RefreshBomA()
        ITHDbBOMRecorder = Nothing
        MsgBox("计算完毕，请执行pccad明细表生成命令刷新", , "OK")
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        '设置窗口
        Me.Enabled = False
        ' The main window stays disabled while the settings window is open.
        Form5.Show()
    End Sub
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        '关于本程序窗口
        Dim s As String
        Dim myStr(10) As String
        myStr(1) = "PCCAD明细表编辑器Ver1.3c"
        myStr(2) = "程序设计：torletor"
        myStr(3) = "Email：author@mail.example"
        s = myStr(1)
        Dim i As Integer
        For i = 2 To 3
            s = s & vbLf & vbCr & vbLf & vbCr & myStr(i)
        Next
        MsgBox(s, , "关于程序")

        ' The second box lists the requirements line by line, separated by vbNewLine.
        s = "1、程序采用VB.net开发，需要.NET Framework 4.0支持。"
        s = s & vbNewLine & "2、支持Win2000、WinXP、Vista、Win7操作系统。"
        s = s & vbNewLine & "3、程序只支持AutoCad2008+PcCad2008"
        s = s & vbNewLine & "4、程序只支持对AutoCad当前打开图纸进行操作。"
        s = s & vbNewLine & "5、BUG反馈Email：author@mail.example"
        s = s & vbNewLine
        s = s & vbNewLine & "                                                      torletor     2014.05.21"
        MsgBox(s, , "PCCAD明细表编辑器Ver1.3c")
    End Sub

    ''' <summary>
    ''' The keyboard handler covers Delete, Ctrl+C, Ctrl+X and Ctrl+V. Errors are passed over for
    ''' the whole handler.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        On Error Resume Next
        ' Column 0 holds the 序号 that duqumxb placed to match the row position. Editing keys that
        ' start there do nothing.
        If DataGridView1.CurrentCell.ColumnIndex = 0 Then  '如果当前单元格在第0列序号列中则粘贴删除不可用
            Exit Sub
        End If

        If e.KeyCode = Keys.Delete Then '判断是否按下Delete键
            ' Handled stops the grid's own Delete handling. Clearing sets "" in every selected
            ' cell, not just the current one.
            e.Handled = True
            Dim y As DataGridViewCell
            For Each y In DataGridView1.SelectedCells
                DataGridView1.Rows(y.RowIndex).Cells(y.ColumnIndex).Value = ""
            Next
        End If

        If e.KeyCode = Keys.C And e.Control = True Then '判断Ctrl+C复制
            ' GetClipboardContent packs the selected cells as tab-separated text, one line per
            ' row, which the paste below reads back.
            Clipboard.SetDataObject(DataGridView1.GetClipboardContent)
        End If

        If e.KeyCode = Keys.X And e.Control = True Then '判断Ctrl+X剪切
            Clipboard.SetDataObject(DataGridView1.GetClipboardContent)
            Dim y As DataGridViewCell
            For Each y In DataGridView1.SelectedCells
                DataGridView1.Rows(y.RowIndex).Cells(y.ColumnIndex).Value = ""
            Next
        End If

        ' Pasting starts at the current cell. Each clipboard line goes to the next row down, and
        ' its tab-separated fields go to the columns to the right.
        If e.KeyCode = Keys.V And e.Control = True Then  '判断Ctrl+V粘贴
            On Error Resume Next   '确保grid拖放时有效
            If DataGridView1.CurrentCell Is Nothing Then Exit Sub

            Dim iRowStart As Integer, iColStart As Integer, sContent As String, sRows() As String
            Dim i As Integer, sCols() As String

            iRowStart = DataGridView1.CurrentCell.RowIndex
            iColStart = DataGridView1.CurrentCell.ColumnIndex
            '获取剪贴板的内容并分行
            sContent = Clipboard.GetText
            If String.IsNullOrEmpty(sContent) Then
                Exit Sub
            End If
            '以下内容用于把非datagridview的文本转换到datagridview中的---好像还有些bug
            sContent = sContent.Replace(vbCrLf, vbLf)  '把\r\n替换为\n
            ' Windows, Unix and old Mac line endings are all reduced to vbLf before splitting.
            sContent = sContent.Replace(vbCr, vbLf)    '把\r替换\n
            ' Trailing line feeds are trimmed, so copied text ending in a newline doesn't produce
            ' an extra empty row.
            sContent = sContent.TrimEnd(New Char() {vbLf})
            sRows = sContent.Split(vbLf)       '按照\n来分行
            For Each sRowContent In sRows       '循环把每一行数据录入datagridview中
                sCols = sRowContent.Split(vbTab)       '以制表符为依据把每一行分离为n列
                ' Fields past the last column are dropped. Starting at column 5, only three fields
                ' land, in columns 5, 6 and 7.
                For i = 0 To (DataGridView1.ColumnCount - iColStart - 1)  '把每一列数据录入datagridview中

                    ' An empty field leaves the target cell as it was instead of clearing it.
                    If sCols(i) <> "" Then
                        DataGridView1.Rows(iRowStart).Cells(iColStart + i).Value = sCols(i)  '把从剪贴板中分列的数据逐一赋值到datagridview1的每一列
                    End If
                Next
                ' Rows past the grid's end aren't created. An error raised by Rows there is passed
                ' over under On Error Resume Next.
                iRowStart = iRowStart + 1   '行数+1，这样可以复制一行粘贴里到n行
            Next
        End If
    End Sub

    ''' <summary>
    ''' The menu paste follows the same steps as Ctrl+V, and it is also blocked from starting in
    ''' column 0.
    ''' </summary>
    Private Sub 粘贴ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 粘贴ToolStripMenuItem.Click
        If DataGridView1.CurrentCell.ColumnIndex = 0 Then  '如果当前单元格在第0列序号列中则粘贴删除不可用
            Exit Sub
        End If
        On Error Resume Next   '确保grid拖放时有效
        If DataGridView1.CurrentCell Is Nothing Then Exit Sub

        Dim iRowStart As Integer, iColStart As Integer, sContent As String, sRows() As String
        Dim i As Integer, sCols() As String

        iRowStart = DataGridView1.CurrentCell.RowIndex
        iColStart = DataGridView1.CurrentCell.ColumnIndex
        '获取剪贴板的内容并分行
        sContent = Clipboard.GetText
        If String.IsNullOrEmpty(sContent) Then
            Exit Sub
        End If
        '以下内容用于把非datagridview的文本转换到datagridview中的---好像还有些bug
        sContent = sContent.Replace(vbCrLf, vbLf)  '把\r\n替换为\n
        sContent = sContent.Replace(vbCr, vbLf)    '把\r替换\n
        sContent = sContent.TrimEnd(New Char() {vbLf})
        sRows = sContent.Split(vbLf)       '按照\n来分行
        For Each sRowContent In sRows       '循环把每一行数据录入datagridview中
            sCols = sRowContent.Split(vbTab)       '以制表符为依据把每一行分离为n列
            For i = 0 To (DataGridView1.ColumnCount - iColStart - 1)  '把每一列数据录入datagridview中

                If sCols(i) <> "" Then
                    DataGridView1.Rows(iRowStart).Cells(iColStart + i).Value = sCols(i)  '把从剪贴板中分列的数据逐一赋值到datagridview1的每一列
                End If
            Next
            iRowStart = iRowStart + 1   '行数+1，这样可以复制一行粘贴里到n行
        Next
    End Sub

    ''' <summary>
    ''' Menu cut copies first and then clears every selected cell. It also refuses to start from
    ''' column 0.
    ''' </summary>
    Private Sub 剪切ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 剪切ToolStripMenuItem1.Click
        If DataGridView1.CurrentCell.ColumnIndex = 0 Then  '如果当前单元格在第0列序号列中则粘贴删除不可用
            Exit Sub
        End If
        Clipboard.SetDataObject(DataGridView1.GetClipboardContent)
        Dim y As DataGridViewCell
        For Each y In DataGridView1.SelectedCells
            DataGridView1.Rows(y.RowIndex).Cells(y.ColumnIndex).Value = ""
        Next
    End Sub
    ''' <summary>
    ''' Copies the selected cells as tab-separated text, unless the current cell is in column 0.
    ''' </summary>
    Private Sub 复制ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 复制ToolStripMenuItem.Click
        If DataGridView1.CurrentCell.ColumnIndex = 0 Then  '如果当前单元格在第0列序号列中则粘贴删除不可用
            Exit Sub
        End If
        Clipboard.SetDataObject(DataGridView1.GetClipboardContent)
    End Sub
    ''' <summary>
    ''' Clears every selected cell to "", with the same column-0 guard as the other editing
    ''' commands.
    ''' </summary>
    Private Sub 删除ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除ToolStripMenuItem.Click
        If DataGridView1.CurrentCell.ColumnIndex = 0 Then  '如果当前单元格在第0列序号列中则粘贴删除不可用
            Exit Sub
        End If
        Dim y As DataGridViewCell
        For Each y In DataGridView1.SelectedCells
            DataGridView1.Rows(y.RowIndex).Cells(y.ColumnIndex).Value = ""
        Next
    End Sub

    ''' <summary>
    ''' Re-applies the enable rule from duqumxb whenever the grid gains focus, so the menu matches
    ''' the current row count.
    ''' </summary>
    Private Sub DataGridView1_GotFocus(sender As Object, e As EventArgs) Handles DataGridView1.GotFocus
        If Me.DataGridView1.RowCount = 0 Then   '根据datagridview中是否有数据来决定下拉菜单的可用与否
            Me.ContextMenuStrip1.Items.Item(0).Enabled = False
            Me.ContextMenuStrip1.Items.Item(1).Enabled = False
            Me.ContextMenuStrip1.Items.Item(2).Enabled = False
            Me.ContextMenuStrip1.Items.Item(3).Enabled = False
        Else
            Me.ContextMenuStrip1.Items.Item(0).Enabled = True
            Me.ContextMenuStrip1.Items.Item(1).Enabled = True
            Me.ContextMenuStrip1.Items.Item(2).Enabled = True
            Me.ContextMenuStrip1.Items.Item(3).Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close, including the Me.Close calls after a failed InitACAD or InitPCCAD.
    ''' </summary>
    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        FinalRelease()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Mono's grid begins editing the current cell on any click on it and on a Ctrl+key. The open
    ''' editor hides what the pickers, the paste and the context menu write into that cell, and
    ''' writes its old text back when the edit ends. Only typing and F2 begin an edit.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        ' MouseButtons and ModifierKeys read the live input state at the moment the edit would
        ' start. A click with the button down gives Cancel = True, and so does a key pressed with
        ' Ctrl held, while a plain letter key or F2 passes both tests and the edit opens.
        e.Cancel = Control.MouseButtons <> MouseButtons.None Or (Control.ModifierKeys And Keys.Control) = Keys.Control
    End Sub
End Class
