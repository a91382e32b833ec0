''' <summary>
''' Checks what showing Form1 leaves at start: both database flags at 1, Form2's name list, the same
''' material list in Form3's list and Form5's combo box, Form6's number-and-title entries, and the
''' bare numbers leading bzhtuhao.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartLoadsSettingsAndShippedLists()
        Ui.Run(Sub()
                   Assert.Equal(1, blsjk1)
                   Assert.Equal(1, blsjk2)
                   Assert.Equal({"钢板δ6", "角钢L50x5", "钢管φ89x4", "螺栓M12", "螺母M12", "平垫圈12", "弹簧垫圈12"}, Forms.Form2.ListBox1.Items.Cast(Of String)())
                   Assert.Equal({"Q235-A", "Q345-B", "20", "304"}, Forms.Form3.ListBox1.Items.Cast(Of Object).Select(Function(x) CStr(x)))
                   Assert.Equal({"Q235-A", "Q345-B", "20", "304"}, Forms.Form5.ComboBox1.Items.Cast(Of Object).Select(Function(x) CStr(x)))
                   Assert.Equal("GB/T 709-2006  热轧钢板", Forms.Form6.ListBox1.Items(0))
                   Assert.Equal(3, Forms.Form6.ListBox1.Items.Count)
                   Assert.Equal({"GB/T 709-2006", "GB/T 706-2016", "GB/T 5780-2000"}, bzhtuhao.Take(3))
               End Sub)
    End Sub
End Class
