' Stand-in for the suite's menu program, which is not rebuilt here. It reads its settings, hands
' them to the Stock Inward component the way the menu does, and opens the screen.
' Command line: menu.exe [branch voucherno] opens that linked note.
Public Module Menu
    Public Sub Main(ByVal args() As String)
        Configure(ConfigurationManager.AppSettings, args)
        Application.Run(New WMSINWUpdt)
    End Sub

    Public Sub Configure(ByVal settings As NameValueCollection, ByVal args() As String)
        DBFunctions.dsnCompType = settings("CompType")
        DBFunctions.dsnCompStr = settings("ConnectionString")
        sComponentPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        sCompName = settings("Company")
        scompnameprint = settings("CompanyPrint")
        sUserId = settings("User")
        sAccess = settings("Access")
        sBranCode = settings("Branch")
        sFormpara = settings("VoucherType")
        sMenudesc = settings("MenuText")
        sDTDefaultFMT = settings("DateFormat")
        sDtQuery = settings("QueryDateFormat")
        sYearTag = settings("YearTag")
        sEdtdateAlow = Val(settings("EditDate"))
        sReportLimitDays = Val(settings("ReportLimitDays"))
        Inv_Itembase = settings("ItemBase")
        Dim dtBranch As DataTable = GetADBranches(sBranCode)
        sBranDesc = If(dtBranch.Rows.Count > 0, dtBranch.Rows(0)("brandesc") & "", "")
        sLinkBranch = If(args.Length >= 2, args(0), "")
        sLinkDoc = If(args.Length >= 2, args(1), "")
    End Sub
End Module
