' Holds the program's shared state and starts the drawing host it works with. Module-level arrays
' and counters carry data between forms: for example, Form6 writes
' bzhtuhao(ListBox1.SelectedIndex) into row hangshu of Form1.DataGridView1. The bl* values are the
' settings that Module2 saves and reloads. InitACAD attaches to or launches AutoCAD and sets
' IsAutoCADRunning; InitPCCAD needs that flag before it looks for strCadToolKitModule among the
' loaded ARX applications, and it loads the module if it is absent. FinalRelease drops every COM
' reference the module holds.
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common
Module Module1
    Public blmrcz As Integer = 0 '默认材料价格
    Public blmrczxh As Integer = -1
    ''' <summary>
    ''' Upper bound 2000 gives 2001 slots, indexes 0 to 2000; Form6 reads the entry at the list
    ''' box's selected position.
    ''' </summary>
    Public bzhtuhao(2000) As String '标准号或图号

    ''' <summary>
    ''' Row of Form1.DataGridView1 whose column 1 Form6 writes, so it must name an existing row
    ''' whenever Form6's OK button or double-click runs.
    ''' </summary>
    Public hangshu As Integer 'dgv1Form1表行数
    Public clgeshu As Integer
    ''' <summary>
    ''' Both arrays are sized at declaration: cllist takes indexes 0 to 2000 and mxbshuju takes 0 to
    ''' 300, and an index past those bounds throws.
    ''' </summary>
    Public cllist(2000) As cl
    Public mxbshuju(300) As mxb
    Public beizhu As String
    Public Structure cl
        Dim clname As String
        Dim clzhongliang As Single
        Dim cldanwei As Long
        Dim clbiaozhun As String
        Public clcaizhi As String
    End Structure
    ''' <summary>
    ''' Each String field is paired with an Integer field of the same name plus the suffix xh.
    ''' </summary>
    Public Structure mxb
        Dim cxh As String
        Dim cxhxh As Integer

        Dim cdh As String
        Dim cdhxh As Integer

        Dim cmc As String
        Dim cmcxh As Integer

        Dim csl As String
        Dim cslxh As Integer

        Dim ccz As String
        Dim cczxh As Integer

        Dim cdj As String
        Dim cdjxh As Integer

        Dim czl As String
        Dim czlxh As Integer

        Dim cbz As String
        Dim cbzxh As Integer

    End Structure

    ''' <summary>
    ''' cxcanshubaocun writes these thirteen settings and cxcanshuduqu reads them back, both in this
    ''' same order; the two String ones get a default spreadsheet path when they are read back
    ''' empty.
    ''' </summary>
    Public blzl As Integer, blbzh As Integer, blcz As Integer, blfg As Integer, bllm As Integer, blpdq As Integer, blthdq As Integer, blcddw As Integer, blmjdw As Integer, blsjklj1 As String, blsjklj2 As String, blsjk1 As Integer, blsjk2 As Integer
#Region "预定义图层名称"
    Public Const PC_Ly_thick0 As String = "PC_THICK0"      '太粗实线
    Public Const PC_Ly_thick1 As String = "PC_THICK1"      '粗实线
    Public Const PC_Ly_center As String = "PC_CENTER"     '点画线
    Public Const PC_Ly_dashed As String = "PC_DASHED"     '虚线
    Public Const PC_Ly_thin As String = "PC_THIN"      '细实线
    Public Const PC_Ly_hatch As String = "PC_HATCH"      '剖面线
    Public Const PC_Ly_divide As String = "PC_DIVIDE"     '分格线
    Public Const PC_Ly_dimmen As String = "PC_DIMMEN"     '标注与符号
    Public Const PC_Ly_text As String = "PC_TEXT"       '文字
    Public Const PC_Ly_mark As String = "PC_MARK"       '基准
    Public Const PC_Ly_paperframe As String = "PC_PAPERFRAME" '图框
    Public Const PC_Ly_hide As String = "PC_HIDE"       '隐藏
    Public Const PC_Ly_plot As String = "PC_PLOT"       '不可打印层
    Public Const PC_Ly_assistant As String = "PC_ASSISTANT"         '辅助层
    Public Const PC_Ly_custom1 As String = "PC_CUSTOM1"
    Public Const PC_Ly_custom2 As String = "PC_CUSTOM2"
    Public Const PC_Ly_custom3 As String = "PC_CUSTOM3"
#End Region

#Region "预定义目录名称"
    ''' <summary>
    ''' VB has no escape sequences, so each of these values ends in two backslash characters.
    ''' </summary>
    Public Const TitlePath As String = "Title\\"               '标题栏目录名称
    Public Const CSLPath As String = "CSL\\"                    '材料栏目录名称
    Public Const FJLPath As String = "FJL\\"                     '符号表目录名称
    Public Const TYDHPath As String = "TYDH\\"                    '同乙点孔
    Public Const MXBPath As String = "MXB\\"                      '明细表
    Public Const LibPath As String = "lib\\"                    '图框部位目录名称
#End Region
    Public Const G_str_TH_GBDIM As String = "TH_GBDIM"
    Public Const G_str_TH_GBDIM1 As String = "TH_GBDIM1"
    '块BlockRecord名称。
    Public Const PC_TitlBlockRecord As String = "PC_TITLE_BLOCK"
    Public Const PC_TydhBlockRecord As String = "PC_TYDH_BLOCK"
    Public Const PC_CSLBlockRecord As String = "PC_CSL_BLOCK"
    Public Const PC_FjlBlockRecord As String = "PC_FJL_BLOCK"
    Public Const PC_MxbBlockRecord As String = "PC_MXB_BLOCK"
    '//
    '//  DrareRel声明
    '//
    Public Const strCadToolKitModule As String = "DrareRel.arx"
    Public IsAutoCADRunning As Boolean
    Public IsPCCADRunning As Boolean
    Public acadApp As AcadApplication
    Public ITHDatabase As GalreNo.THDatabase
    Public ITHApplication As GalreNo.Application
    Public ITHDbBOMRecorder As GalreNo.THDbBOMRecorder
    Public ITHDbPaperRecorder As GalreNo.THDbPaperRecorder
    Public ITHEntXuHaoLabel As GalreNo.THEntXuHaoLabel
    '//
    '//  开启AutoCAD
    '//
    Public Function InitACAD() As Boolean
        On Error Resume Next
        InitACAD = False
        IsAutoCADRunning = False
        ' With the path omitted, GetObject attaches to an already running instance and sets Err
        ' when none is found; only in that case is a new instance created.
        acadApp = GetObject(, "AutoCAD.Application.17")
        If Err.Number <> 0 Then
            Err.Clear()
            acadApp = CreateObject("AutoCAD.Application.17", "")
            ' If neither attaching nor launching works, the error text is shown and the function
            ' returns False, with IsAutoCADRunning still False.
            If Err.Number <> 0 Then
                MsgBox(Err.Description)
                Exit Function
            End If
        End If
        ' Set on both paths, attached or launched, so the user can see the session before the
        ' flags report success.
        acadApp.Visible = True
        IsAutoCADRunning = True
        InitACAD = True
    End Function
    '//
    '//  加载PCCAD
    '//
    Public Function InitPCCAD() As Boolean
        Dim S As Object
        InitPCCAD = False
        IsPCCADRunning = False

        ' Depends on InitACAD having succeeded first; otherwise acadApp may be Nothing.
        If Not IsAutoCADRunning Then
            MsgBox("AutoCAD not yet Running!", vbInformation)
            Exit Function
        Else

            S = acadApp.ListArx

            ' ListArx gives the names of the loaded ARX modules; an Empty result means none are
            ' loaded, and the loop is skipped.
            If VarType(S) <> vbEmpty Then
                Dim i As Integer
                For i = LBound(S) To UBound(S)
                    Debug.Print("ARX application name: " & S(i))
                    ' Both sides are upper-cased, so a match ignores case; for example,
                    ' drarerel.arx matches.
                    If UCase(strCadToolKitModule) = UCase(S(i)) Then
                        IsPCCADRunning = True
                        InitPCCAD = True
                        Exit For
                    End If
                Next
            Else
                Debug.Print("No ARX applications present.")
                IsPCCADRunning = False
                InitPCCAD = False
            End If
            ' When the module was not found, it is loaded here, but the flags and the return value
            ' stay False, so the call that performs the load reports False.
            If Not IsPCCADRunning Then
                acadApp.LoadArx(strCadToolKitModule)
            End If
        End If
    End Function
    '
    '//
    '//  释放所有GalreNo成员
    '//
    Public Sub FinalRelease()
        ' Clearing these fields only drops the module's references; InitACAD must run again before
        ' acadApp is used.
        If acadApp IsNot Nothing Then acadApp = Nothing
        If ITHDatabase IsNot Nothing Then ITHDatabase = Nothing
        If ITHApplication IsNot Nothing Then ITHApplication = Nothing
        If ITHDbBOMRecorder IsNot Nothing Then ITHDbBOMRecorder = Nothing
        If ITHDbPaperRecorder IsNot Nothing Then ITHDbPaperRecorder = Nothing
        If ITHEntXuHaoLabel IsNot Nothing Then ITHEntXuHaoLabel = Nothing
    End Sub

End Module
