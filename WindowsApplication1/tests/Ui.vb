Imports System.IO
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test the way the program runs: with new My.Forms default instances, in a fresh copy of
''' the data folder, with Form1 shown (so Form1_Load has read mxbst.wst and the workbooks).
''' Message boxes that the test reaches are closed and their text collected.
''' </summary>
Friend Module Ui
    Public ReadOnly Messages As New List(Of String)

    ''' <summary>The program's My.Forms: the default instances of the UI thread.</summary>
    Public ReadOnly Property Forms As Global.WindowsApplication1.My.MyProject.MyForms
        Get
            Return Global.WindowsApplication1.My.MyProject.Forms
        End Get
    End Property

    Public ReadOnly Property Main As Form1
        Get
            Return Forms.Form1
        End Get
    End Property

    ''' <summary>The text in a cell of Form1's grid.</summary>
    Public Function Cell(row As Integer, column As Integer) As String
        Return CStr(Main.DataGridView1.Rows(row).Cells(column).Value)
    End Function

    ''' <summary>The eight cells of a row of Form1's grid.</summary>
    Public Function Row(index As Integer) As String()
        Return Enumerable.Range(0, 8).Select(Function(c) Cell(index, c)).ToArray()
    End Function

    ''' <summary>workbooks names a folder of the test's own workbooks that replace the shipped ones.</summary>
    Public Sub Run(test As Action, Optional drawing As String = Nothing, Optional workbooks As String = Nothing)
        Dim dir = Path.Combine(Path.GetTempPath(), "bomtest-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        For Each folder In If(workbooks Is Nothing, {"data"}, {"data", workbooks})
            For Each f In Directory.GetFiles(Path.Combine(AppContext.BaseDirectory, folder))
                File.Copy(f, Path.Combine(dir, Path.GetFileName(f)), True)
            Next
        Next
        Environment.CurrentDirectory = dir
        Environment.SetEnvironmentVariable("ACAD_DRAWING", If(drawing Is Nothing, Nothing, Path.Combine(dir, "test.txt")))
        If drawing IsNot Nothing Then File.WriteAllText(Path.Combine(dir, "test.txt"), drawing)
        Messages.Clear()
        ' Module1's fields outlive the forms: give them the values a fresh start has.
        clgeshu = 0 : blmrcz = 0 : blmrczxh = -1
        Dim failure As Exception = Nothing
        If invoker Is Nothing Then StartUiThread()
        invoker.Invoke(New Action(Sub()
                                      Try
                                          Main.Show()
                                          test()
                                      Catch ex As Exception
                                          failure = ex
                                      Finally
                                          Forms.Form1 = Nothing : Forms.Form2 = Nothing : Forms.Form3 = Nothing
                                          Forms.Form4 = Nothing : Forms.Form5 = Nothing : Forms.Form6 = Nothing
                                      End Try
                                  End Sub))
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' One thread runs every test, as Mono's Windows Forms wants: it runs a message loop, and its
    ''' timer closes each message box that a test reaches.
    ''' </summary>
    Private invoker As Control

    Private Sub StartUiThread()
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                invoker = New Control()
                                Dim handle = invoker.Handle
                                Dim closer As New Windows.Forms.Timer With {.Interval = 100}
                                AddHandler closer.Tick, AddressOf CloseMessageBoxes
                                closer.Start()
                                ready.Set()
                                Application.Run()
                            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.WaitOne()
    End Sub

    Private ReadOnly answered As New HashSet(Of Form)

    Private Sub CloseMessageBoxes(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso answered.Add(f) Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)))
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>A drawing's text: a row a line, its values in the order of ItemNames.</summary>
    Public Function Bom(ParamArray rows As String()()) As String
        Return String.Concat(rows.Select(Function(row) String.Join(vbTab, row.Select(Function(v, i) ItemNames(i) & "=" & v)) & vbLf))
    End Function

    Public ReadOnly ItemNames As String() = {"序号", "代号", "名称", "数量", "材料", "单重", "总重", "备注"}

    ''' <summary>Raises a control's event as Windows Forms does, through its protected On method.</summary>
    Public Sub Raise(control As Control, method As String, args As EventArgs)
        GetType(Control).GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {args.GetType()}, Nothing).Invoke(control, {args})
    End Sub

    ''' <summary>Real mouse and keys on the test's display through xdotool, then the events handled.</summary>
    Public Sub RealInput(ParamArray args As String())
        Process.Start("xdotool", String.Join(" ", args)).WaitForExit()
        For i = 1 To 10
            Application.DoEvents()
            Thread.Sleep(50)
        Next
    End Sub

    ''' <summary>The screen point in the middle of a cell of Form1's grid, as xdotool takes it.</summary>
    Public Function CellPoint(row As Integer, column As Integer) As String
        Dim r = Main.DataGridView1.GetCellDisplayRectangle(column, row, False)
        Dim p = Main.DataGridView1.PointToScreen(New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2))
        Return p.X & " " & p.Y
    End Function

    ''' <summary>The drawing file that the CAD host stand-in opened, as it is now.</summary>
    Public Function DrawingNow() As String
        Return File.ReadAllText(Environment.GetEnvironmentVariable("ACAD_DRAWING"))
    End Function
End Module
