' Saves the thirteen bl* settings from Module1 to mxbst.wst, one value per line, and reads them
' back in the same order. The file sits in the parent of the startup folder: Left up to the last
' backslash cuts off the last folder, so C:\App\bin becomes C:\App\. Both routines must list the
' values in matching order, or each read lands in the wrong variable.
Imports System.IO
Module Module2

    Public Sub cxcanshubaocun()

        ' FileMode.Create overwrites any earlier file; closing the writer also closes the stream.
        Dim canshu As New FileStream(Left(Application.StartupPath, InStrRev(Application.StartupPath, "\")) & "mxbst.wst", FileMode.Create, FileAccess.Write)
        Dim canshusw As New StreamWriter(canshu)
        canshusw.WriteLine(blzl)
        canshusw.WriteLine(blbzh)
        canshusw.WriteLine(blcz)
        canshusw.WriteLine(blfg)
        canshusw.WriteLine(bllm)
        canshusw.WriteLine(blpdq)
        canshusw.WriteLine(blthdq)
        canshusw.WriteLine(blcddw)
        canshusw.WriteLine(blmjdw)



        canshusw.WriteLine(blsjklj1)
        canshusw.WriteLine(blsjklj2)


        canshusw.WriteLine(blsjk1)
        canshusw.WriteLine(blsjk2)


        canshusw.Close()

    End Sub
    Public Sub cxcanshuduqu()

        ' Any failed step is skipped: if the file is missing, the values stay as they were, and
        ' each ReadLine result is converted implicitly to the target's type.
        On Error Resume Next
        Dim canshu As New FileStream(Left(Application.StartupPath, InStrRev(Application.StartupPath, "\")) & "mxbst.wst", FileMode.Open, FileAccess.Read)
        Dim canshusr As New StreamReader(canshu)
        blzl = canshusr.ReadLine()
        blbzh = canshusr.ReadLine()
        blcz = canshusr.ReadLine()
        blfg = canshusr.ReadLine()
        bllm = canshusr.ReadLine()
        blpdq = canshusr.ReadLine()
        blthdq = canshusr.ReadLine()
        blcddw = canshusr.ReadLine()

        blmjdw = canshusr.ReadLine()


        blsjklj1 = canshusr.ReadLine()
        blsjklj2 = canshusr.ReadLine()

        ' A path that was never read stays Nothing, which VB treats as equal to "", so it also
        ' gets the default file name in the parent folder.
        If blsjklj1 = "" Then
            blsjklj1 = Left(Application.StartupPath, InStrRev(Application.StartupPath, "\")) & "型材数据库.xls"
        End If
        If blsjklj2 = "" Then
            blsjklj2 = Left(Application.StartupPath, InStrRev(Application.StartupPath, "\")) & "外购件数据库.xls"
        End If


        blsjk1 = canshusr.ReadLine()


        blsjk2 = canshusr.ReadLine()
        canshusr.Close()

    End Sub

End Module
