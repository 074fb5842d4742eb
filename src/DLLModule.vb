''' <summary>
''' The values that the suite's menu program hands a component before it opens the form, and the
''' branch and period helpers that the form calls.
''' </summary>
Public Module DLLModule
    Public sComponentPath As String = ""        'Folder that holds the component DLLs
    Public sMenudesc As String = ""             'Menu text of the screen
    Public sCompName As String = ""             'Company name for the title
    Public scompnameprint As String = ""        'Company name for printed reports
    Public sUserId As String = ""               'Signed-in user
    Public sAccess As String = ""               'Rights: add, edit, delete, print digits
    Public sFormpara As String = ""             'Voucher type of the screen
    Public sBranCode As String = ""             'Current branch code
    Public sBranDesc As String = ""             'Current branch description
    Public sLinkDoc As String = ""              'Linked voucher number to open
    Public sLinkBranch As String = ""           'Branch of the linked voucher
    Public sYearTag As String = ""              'Suffix of the year's tables
    Public sDTDefaultFMT As String = ""         'Display date format
    Public sDtQuery As String = ""              'Date format for SQL text
    Public sEdtdateAlow As Integer              'Date may be edited when >= 1
    Public sReportLimitDays As Integer          'Browse only this many days back, 0 for all
    Public Inv_Itembase As String = ""          'ITEMCODE, or lines are keyed by ref item code
    Public SelectPickDate As Boolean            'ADPickDate was closed with OK
    Public sPickDate As Date                    'Date chosen in ADPickDate

    ''' <summary>Every branch, with brancode and brandesc.</summary>
    Public ReadOnly Property dtbranches As DataTable
        Get
            Return getdata(dsnCompType, dsnCompStr, "select brancode, brandesc from adbranches order by brancode")
        End Get
    End Property

    ''' <summary>The branch's row.</summary>
    Public Function GetADBranches(ByVal code As String) As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select * from adbranches where brancode=@brancode", New MySqlParameter("@brancode", Val(code)))
    End Function

    ''' <summary>True when the date lies inside the branch's financial year in adsetup.</summary>
    Public Function ChckPerd(ByVal dDate As Date) As Boolean
        Dim dt As DataTable = getdata(dsnCompType, dsnCompStr, "select finyrstart, finyrend from adsetup where brancode=@brancode and finyrstart<=@vochdate and finyrend>=@vochdate", New MySqlParameter("@brancode", Val(sBranCode)), New MySqlParameter("@vochdate", dDate.Date))
        Return dt.Rows.Count > 0
    End Function

    ''' <summary>The next free voucher number of the type in the branch, padded so it sorts as text.</summary>
    Public Function ChckGLVno(ByVal dDate As Date, ByVal sVochType As String, ByVal sBranch As String) As String
        Dim sLast As String = getitem(dsnCompType, dsnCompStr, "select max(vochno) from glmast" & sYearTag & " where brancode=@brancode and vochtype=@vochtype", New MySqlParameter("@brancode", Val(sBranch)), New MySqlParameter("@vochtype", Trim(sVochType)))
        Return Format(Val(sLast) + 1, "00000000")
    End Function
End Module
