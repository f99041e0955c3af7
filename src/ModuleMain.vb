''' <summary>
''' The module's entry: the ERP's menu loads MODOEUPDTSQT.dll, creates this class and hands Execute
''' its pass string, &lt;TAG&gt;value&lt;/TAG&gt; for CTYPE, CSTR, CID, BID, UID, MDES, FPAR, YID, ACCESS,
''' LINKBRAN and LINKDOC.
''' </summary>
Public Class ModuleMain
    Public Function Execute(ByVal pass As String, ByVal callType As String) As String
        Dim setup As DataTable
        Dim frm As OEUpdtSQT

        dsnCompType = PassTag(pass, "CTYPE")
        dsnCompStr = PassTag(pass, "CSTR")
        sCompCode = PassTag(pass, "CID")
        sBranCode = Val(PassTag(pass, "BID"))
        sUserId = PassTag(pass, "UID")
        sItemCtrlCode = PassTag(pass, "FPAR")
        sYearId = PassTag(pass, "YID")
        ' Four flags, each "1" to allow: add, edit, cancel, print.
        sAccess = PassTag(pass, "ACCESS")

        setup = getdata(dsnCompType, dsnCompStr, "select compname,compaddr,comptelno,compemailid,compgstno,compntnno from adsetup")
        If setup.Rows.Count > 0 Then
            sCompName = setup.Rows(0).Item("compname") & ""
            sCompaddr = setup.Rows(0).Item("compaddr") & ""
            sComptelno = setup.Rows(0).Item("comptelno") & ""
            sCompemailid = setup.Rows(0).Item("compemailid") & ""
            sCompgstno = setup.Rows(0).Item("compgstno") & ""
            sCompntnno = setup.Rows(0).Item("compntnno") & ""
        End If

        frm = New OEUpdtSQT
        frm.Text = PassTag(pass, "MDES")
        frm.ShowDialog()
        Return ""
    End Function

    Private Function PassTag(ByVal pass As String, ByVal tag As String) As String
        Dim first As Integer = InStr(pass, "<" & tag & ">")
        If first = 0 Then Return ""
        first = first + Len(tag) + 2
        Return Mid(pass, first, InStr(first, pass, "</" & tag & ">") - first)
    End Function
End Class

''' <summary>
''' The session that the pass string sets, read by the form.
''' </summary>
Public Module SessionGlobals
    Public sCompCode As String
    Public sBranCode As Integer
    Public sUserId As String
    Public sYearId As String
    Public sAccess As String
    Public sItemCtrlCode As String
    Public sCompName As String
    Public sCompaddr As String
    Public sComptelno As String
    Public sCompemailid As String
    Public sCompgstno As String
    Public sCompntnno As String
    Public mstrPass As String
    Public sLoginOk As Boolean
    Public sDtFormatMMM As String = "dd-MMM-yyyy"
    Public sDtFmtSave As String = "yyyy-MM-dd"
    Public sDtFmtSaveTm As String = "yyyy-MM-dd HH:mm:ss"

    ''' <summary>
    ''' Opens another module of the ERP: loads &lt;module&gt;.dll from the running program's folder
    ''' and returns what its ModuleMain.Execute returns.
    ''' </summary>
    Public Function ExecDLL(ByVal moduleName As String, ByVal pass As String, ByVal callType As String) As String
        Dim dll As Reflection.Assembly = Reflection.Assembly.LoadFrom(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, moduleName & ".dll"))
        Dim main As Object = dll.CreateInstance(moduleName & ".ModuleMain")
        Return main.Execute(pass, callType)
    End Function
End Module
