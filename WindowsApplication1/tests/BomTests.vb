''' <summary>
''' The drawing's BOM jobs of Form1 against the CAD host stand-in, each begun behind the trial
''' check, and the fill-in rules they rest on.
''' </summary>
Public Class BomTests
    ''' <summary>Reads the drawing into the grid and runs 列表填写 over it.</summary>
    Private Shared Sub ReadAndFill()
        ' duqumxb fills the grid from the drawing first; the toolbar click then runs the fill-in
        ' over those rows, so swapping the two would fill whatever the grid held before.
        Main.duqumxb()
        Main.ToolStripButton2.PerformClick()
    End Sub

    <Fact>
    Public Sub ReadPlacesEachRecordAtItsNumber()
        Ui.Run(Sub()
                   ' The drawing lists records 3, 1, 2, yet the grid holds them by number, so row
                   ' 0 is record 1 and the status bar counts three rows.
                   Main.duqumxb()
                   Assert.Equal(3, Main.DataGridView1.RowCount)
                   Assert.Equal({"1", "GB/T 1", "钢板δ6", "2", "Q235-A", "", "", "600*300"}, Row(0))
                   Assert.Equal("角钢L50x5", Cell(1, 2))
                   Assert.Equal("螺栓M12", Cell(2, 2))
                   Assert.Equal("明细表共: 3 行", Main.ToolStripStatusLabel1.Text)
                   ' With rows read, the two toolbar buttons and the first context-menu item are
                   ' enabled; the empty read below shows them disabled again.
                   Assert.True(Main.ToolStripButton2.Enabled AndAlso Main.ToolStripButton3.Enabled AndAlso Main.ContextMenuStrip1.Items(0).Enabled)

                   ' Emptying the drawing file and reading again shows the grid is replaced rather
                   ' than added to: it drops to zero rows.
                   IO.File.WriteAllText(Environment.GetEnvironmentVariable("ACAD_DRAWING"), "")
                   Main.duqumxb()
                   Assert.Equal(0, Main.DataGridView1.RowCount)
                   Assert.Equal("明细表共: 0 行", Main.ToolStripStatusLabel1.Text)
                   Assert.False(Main.ToolStripButton2.Enabled OrElse Main.ToolStripButton3.Enabled OrElse Main.ContextMenuStrip1.Items(0).Enabled)
               End Sub, Ui.Bom({"3", "", "螺栓M12", "8", "", "", "", ""}, {"1", "GB/T 1", "钢板δ6", "2", "Q235-A", "", "", "600*300"}, {"2", "", "角钢L50x5", "4", "", "", "", "1200"}))
    End Sub

    <Fact>
    Public Sub FillInTakesWeightStandardAndMaterialFromTheWorkbooks()
        Ui.Run(Sub()
                   ReadAndFill()
                   ' One plate weighs 8.478 and its total is 2 × 8.478 = 16.956 from the count of
                   ' 2; standard and material come from the workbooks.
                   Assert.Equal({"1", "GB/T 709-2006", "钢板δ6", "2", "Q235-A", "8.478", "16.956", "600*300"}, Row(0))
                   Assert.Equal("钢管", Cell(1, 2))
                   ' The pipe's name carries no size, so it gets no weight and its name stays as
                   ' it was.
                   Assert.Equal("", Cell(1, 5))
               End Sub, Ui.Bom({"1", "", "钢板δ6", "2", "", "", "", "600*300"}, {"2", "", "钢管", "1", "", "", "", "100"}))
    End Sub

    <Fact>
    Public Sub WriteBackPutsTheGridIntoTheDrawing()
        Ui.Run(Sub()
                   ReadAndFill()
                   Main.DataGridView1.Rows(1).Cells(7).Value = "自制"
                   Main.xierumxb()
                   Assert.Equal({"写入操作完毕，请执行pccad明细表生成命令刷新"}, Ui.Messages)
                   ' Write-back keeps the drawing's own record order, 2 before 1, and matches grid
                   ' rows to records by number, so the remark set in grid row 1 lands in record 2.
                   Assert.Equal(Ui.Bom({"2", "", "钢管", "1", "", "", "", "自制"}, {"1", "GB/T 709-2006", "钢板δ6", "2", "Q235-A", "8.478", "16.956", "600*300"}), Ui.DrawingNow())
               End Sub, Ui.Bom({"2", "", "钢管", "1", "", "", "", "100"}, {"1", "", "钢板δ6", "2", "", "", "", "600*300"}))
    End Sub

    <Fact>
    Public Sub QuickFillWritesStraightIntoTheDrawing()
        Ui.Run(Sub()
                   ' susuanxieru computes from the drawing straight into the drawing, leaving the
                   ' grid at zero rows; the bolt's total 0.6736 is 8 × 0.0842.
                   Main.susuanxieru()
                   Assert.Equal({"计算完毕，请执行pccad明细表生成命令刷新"}, Ui.Messages)
                   Assert.Equal(0, Main.DataGridView1.RowCount)
                   Assert.Equal(Ui.Bom({"1", "GB/T 709-2006", "钢板δ6", "2", "Q235-A", "8.478", "16.956", "600*300"}, {"2", "GB/T 5780-2000", "螺栓M12", "8", "4.8级", "0.0842", "0.6736", ""}), Ui.DrawingNow())
               End Sub, Ui.Bom({"1", "", "钢板δ6", "2", "", "", "", "600*300"}, {"2", "", "螺栓M12", "8", "", "", "", ""}))
    End Sub

    Private Shared Function Plate(n As Integer, remark As String, Optional weight As String = "", Optional total As String = "", Optional code As String = "", Optional material As String = "") As String()
        ' Builds record n as a plate with count 2; the optional cells default to blank, and their
        ' parameter order differs from the column order.
        Return {CStr(n), code, "钢板δ6", "2", material, weight, total, remark}
    End Function

    <Fact>
    Public Sub SeparatorsChooseProductSumRoundOrLength()
        Ui.Run(Sub()
                   ReadAndFill()
                   ' The remark's separator picks the rule: *, ×, x and X all give the product
                   ' weight 8.478, + gives 0.0424, a φ diameter gives 0.0148, and the angle's bare
                   ' 1200 is taken as a length, giving 4.524.
                   Assert.Equal({"8.478", "8.478", "8.478", "8.478", "0.0424", "0.0148", "4.524"}, Enumerable.Range(0, 7).Select(Function(r) Cell(r, 5)))
               End Sub, Ui.Bom(Plate(1, "600*300"), Plate(2, "600×300"), Plate(3, "600x300"), Plate(4, "600X300"), Plate(5, "600+300"), Plate(6, "φ20"), {"7", "", "角钢L50x5", "1", "", "", "", "1200"}))
    End Sub

    <Fact>
    Public Sub DivisorsFollowBlcddwAndBlmjdwAndPurchasedPartsTakeTheirCoefficient()
        Ui.Run(Sub()
                   ReadAndFill()
                   Assert.Equal({"8.478", "4.524", "0.0842"}, Enumerable.Range(0, 3).Select(Function(r) Cell(r, 5)))
                   Assert.Equal("0.6736", Cell(2, 6))
                   ' blfg = 0 lets the second fill overwrite the weights just written; with blcddw
                   ' = 1 the angle's weight becomes 4524, 1000 times the earlier 4.524, while the
                   ' bolt keeps 0.0842 though its remark holds a size.
                   blfg = 0 : blcddw = 1 : blmjdw = 1
                   Main.ToolStripButton2.PerformClick()
                   Assert.Equal({"8477999.7253", "4524", "0.0842"}, Enumerable.Range(0, 3).Select(Function(r) Cell(r, 5)))
               End Sub, Ui.Bom(Plate(1, "600*300"), {"2", "", "角钢L50x5", "1", "", "", "", "1200"}, {"3", "", "螺栓M12", "8", "", "", "", "600*300"}))
    End Sub

    <Fact>
    Public Sub BlfgOneFillsOnlyBlankCellsAndZeroOverwrites()
        Dim drawing = Ui.Bom(Plate(1, "600*300", weight:="1", code:="旧代号", material:="旧材料"), Plate(2, "600*300", total:="5"))
        Ui.Run(Sub()
                   ReadAndFill()
                   ' With the start's settings, the existing code, material and weight stay; only
                   ' the blank total is filled, and it is 2 × 8.478, not 2 × the kept weight 1.
                   Assert.Equal({"旧代号", "旧材料", "1", "16.956"}, {Cell(0, 1), Cell(0, 4), Cell(0, 5), Cell(0, 6)})
                   blfg = 0
                   Main.ToolStripButton2.PerformClick()
                   Assert.Equal({"GB/T 709-2006", "Q235-A", "8.478", "16.956"}, {Cell(0, 1), Cell(0, 4), Cell(0, 5), Cell(0, 6)})

                   blfg = 1
                   Main.susuanxieru()
                   ' susuanxieru follows blfg in the drawing the same way: record 2 keeps its
                   ' total 5 but gets the blank weight, code and material.
                   Assert.Equal(Ui.Bom(Plate(1, "600*300", "1", "16.956", "旧代号", "旧材料"), Plate(2, "600*300", "8.478", "5", "GB/T 709-2006", "Q235-A")), Ui.DrawingNow())
                   blfg = 0
                   Main.susuanxieru()
                   Assert.Equal(Ui.Bom(Plate(1, "600*300", "8.478", "16.956", "GB/T 709-2006", "Q235-A"), Plate(2, "600*300", "8.478", "16.956", "GB/T 709-2006", "Q235-A")), Ui.DrawingNow())
               End Sub, drawing)
    End Sub

    <Fact>
    Public Sub BlbzhAndBlczChooseWhatIsFilledWithBlmrczsDefaultMaterial()
        Ui.Run(Sub()
                   blbzh = 0 : blcz = 0
                   ReadAndFill()
                   ' With both flags at 0 the fill leaves code and material blank, for the plate
                   ' and the bolt alike.
                   Assert.Equal({"", "", "", ""}, {Cell(0, 1), Cell(0, 4), Cell(1, 1), Cell(1, 4)})
                   blbzh = 1 : blcz = 1 : blmrcz = 1 : blmrczxh = 1
                   Main.ToolStripButton2.PerformClick()
                   ' With blmrcz on, the plate takes material entry 1, Q345-B, in place of Q235-A,
                   ' while the bolt keeps its own 4.8级.
                   Assert.Equal({"GB/T 709-2006", "Q345-B", "GB/T 5780-2000", "4.8级"}, {Cell(0, 1), Cell(0, 4), Cell(1, 1), Cell(1, 4)})
               End Sub, Ui.Bom(Plate(1, "600*300"), {"2", "", "螺栓M12", "8", "", "", "", ""}))
    End Sub

    <Fact>
    Public Sub TrialCheckRefusesAndLeavesGridAndDrawingAlone()
        Dim drawing = Ui.Bom({"1", "", "钢板δ6", "2", "", "", "", "600*300"})
        Ui.Run(Sub()
                   ' Each button stops at the trial check with one message, before the grid is
                   ' filled or the drawing written.
                   Main.ToolStripButton1.PerformClick()
                   Main.ToolStripButton6.PerformClick()
                   Assert.Equal({"本程序使用时间到期！", "本程序使用时间到期！"}, Ui.Messages)
                   Assert.Equal(0, Main.DataGridView1.RowCount)
                   Assert.Equal(drawing, Ui.DrawingNow())
               End Sub, drawing)
    End Sub
End Class
