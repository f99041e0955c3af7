' Stand-in for the ERP's menu: builds the pass string that the menu hands a module and opens the
' sales-quotation module through ExecDLL. The connection string comes from the first argument or
' the MODOEUPDTSQT_DB setting.
Module Menu
    Sub Main(ByVal args() As String)
        Dim connection As String = If(args.Length > 0, args(0), Environment.GetEnvironmentVariable("MODOEUPDTSQT_DB"))
        Dim pass As String = "<CTYPE>Npgsql</CTYPE><CSTR>" & connection & "</CSTR><CID>1</CID><BID>1</BID>" &
            "<UID>ADMIN</UID><MDES>Sales Quotation</MDES><FPAR></FPAR><YID>1</YID><ACCESS>1111</ACCESS>" &
            "<LINKBRAN>1</LINKBRAN><LINKDOC></LINKDOC>"
        MODOEUPDTSQT.ExecDLL("MODOEUPDTSQT", pass, "FORM")
    End Sub
End Module
