Imports System.IO
Imports System.Threading

''' <summary>
''' Runs a test the way the program runs: on a fresh STA thread whose My.Forms default instances
''' are new, in a fresh copy of the data folder, with Form1 shown (so Form1_Load has read
''' mxbst.wst and the workbooks). Message boxes that the test reaches are closed and their text
''' collected.
''' </summary>
Friend Module Ui
    Public ReadOnly Messages As New List(Of String)

    ''' <summary>The program's My.Forms: the default instances of this thread.</summary>
    Public ReadOnly Property Forms As Global.WindowsApplication1.My.MyProject.MyForms
        Get
            Return Global.WindowsApplication1.My.MyProject.Forms
        End Get
    End Property

    Public Sub Run(test As Action, Optional drawing As String = Nothing)
        Dim dir = Path.Combine(Path.GetTempPath(), "bomtest-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        For Each f In Directory.GetFiles(Path.Combine(AppContext.BaseDirectory, "data"))
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        Environment.CurrentDirectory = dir
        Environment.SetEnvironmentVariable("ACAD_DRAWING", If(drawing Is Nothing, Nothing, Path.Combine(dir, "test.txt")))
        If drawing IsNot Nothing Then File.WriteAllText(Path.Combine(dir, "test.txt"), drawing)
        Messages.Clear()
        clgeshu = 0
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Dim closer As New Windows.Forms.Timer With {.Interval = 100}
                                AddHandler closer.Tick, AddressOf CloseMessageBoxes
                                closer.Start()
                                Try
                                    Forms.Form1.Show()
                                    test()
                                Catch ex As Exception
                                    failure = ex
                                Finally
                                    closer.Stop()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        f.Dispose()
                                    Next
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub CloseMessageBoxes(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)))
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>The drawing file that the CAD host stand-in opened, as it is now.</summary>
    Public Function DrawingNow() As String
        Return File.ReadAllText(Environment.GetEnvironmentVariable("ACAD_DRAWING"))
    End Function
End Module
