Imports MySql.Data.MySqlClient
Imports System.Configuration
Module ModMain
    Public sMenudesc As String = "Bin Summary"
    Public sCompName, scompnameprint, sUserId, sAccess, sYearTag, sbranlist As String
    Public sDTDefaultFMT As String = "dd/MMM/yyyy"
    Public sDtQuery As String = "yyyy-MM-dd"
    Public dsnCompType, dsnCompStr As String
    Public sBranCode As Decimal
    Public snoofbranches, sReportLimitDays As Integer
    Public mdateto As Date
    Public dtbranches As DataTable

    ''' <summary>
    ''' LoadSettings runs before the form is created, and the tests keep the same order; the form's
    ''' title and branch list show values it loads.
    ''' </summary>
    Public Sub Main()
        Application.EnableVisualStyles()
        LoadSettings()
        Application.Run(New ICBinSmry)
    End Sub

    ''' <summary>
    ''' Reads connection, user and access settings from appSettings, then loads every branch in code
    ''' order into dtbranches and counts them. Val turns text such as "12abc" into 12 and text that
    ''' is not a number into 0.
    ''' </summary>
    Friend Sub LoadSettings()
        With ConfigurationManager.AppSettings
            dsnCompType = .Item("dsnCompType")
            dsnCompStr = .Item("dsnCompStr")
            sCompName = .Item("sCompName")
            scompnameprint = sCompName
            sUserId = .Item("sUserId")
            sAccess = .Item("sAccess")
            sBranCode = Val(.Item("sBranCode"))
            sYearTag = .Item("sYearTag")
            sReportLimitDays = Val(.Item("sReportLimitDays"))
        End With
        mdateto = Today
        ' getdataseq puts rowid first, so dtbranches holds rowid, brancode and brandesc, in that
        ' order.
        dtbranches = getdataseq(dsnCompType, dsnCompStr, "select brancode,brandesc from branches order by brancode")
        snoofbranches = dtbranches.Rows.Count
    End Sub

    ''''runs the query on the company database; the rows come numbered in a leading column rowid
    Public Function getdataseq(ByVal sType As String, ByVal sConn As String, ByVal sQuery As String, ByVal ParamArray args() As Object) As DataTable
        ' rowid is added before Fill so it stays the first column. Fill appends the query's own
        ' columns after it and leaves rowid empty until the numbering loop below.
        Dim dt As New DataTable
        Dim n As Integer
        dt.Columns.Add("rowid", GetType(Integer))
        ' The match ignores case, so "ISNULL(" is rewritten too. The "is null" test in the ledger
        ' query is untouched because it has no opening bracket.
        If UCase(sType) = "MYSQL" Then sQuery = Replace(sQuery, "isnull(", "ifnull(", , , CompareMethod.Text)
        Using cn As New MySqlConnection(sConn), cmd As New MySqlCommand(sQuery, cn)
            ' The arguments bind in order to @p0, @p1 and so on, so the query must name its
            ' placeholders to match. With no arguments the loop does not run.
            For n = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("@p" & n, args(n))
            Next
            Call New MySqlDataAdapter(cmd).Fill(dt)
        End Using
        ' Numbering starts at 1, so the third row gets rowid 3. This is the serial number the
        ' screen shows under "S.No.".
        For n = 0 To dt.Rows.Count - 1
            dt.Rows(n)("rowid") = n + 1
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Opens a lookup list for sKind and returns the picked row's sField value. sFormName,
    ''' nBranCode and sCondition are not read here.
    ''' </summary>
    Public Function HelpShow(ByVal sKind As String, ByVal sFormName As String, ByVal sText As String, ByVal sField As String, ByVal nBranCode As Decimal, ByVal sCondition As String) As String
        Dim sQuery As String = ""
        Select Case sKind
            Case "itemcode"
                ' The item table name carries the year tag: with sYearTag "X" the table read is
                ' icitemsX.
                sQuery = "select itemcode,itemdesc from icitems" & sYearTag & " order by itemcode"
            Case "itembrand"
                sQuery = "select brandcode,branddesc from icitembrands order by brandcode"
        End Select
        With New HelpList
            .Text = "Help : " & sKind
            .sField = sField
            ' Preloading sValue means that closing the list without a pick returns the caller's
            ' text; the "typed" test checks this.
            .sValue = sText
            .DataGridView1.DataSource = getdataseq(dsnCompType, dsnCompStr, sQuery)
            .ShowDialog()
            Return .sValue
        End With
    End Function

    ''' <summary>
    ''' Shows one item's stock movements at one branch in a plain list. sField stays empty, so Enter
    ''' and double-click pick nothing.
    ''' </summary>
    Public Sub ShowSource(ByVal sWhat As String, ByVal sItemCode As String, ByVal nBranCode As Decimal)
        Dim sQuery As String = ""
        Select Case sWhat
            Case "View Item Ledger"
                ' qty takes its sign only from drcrsign, whatever sign is stored, and a null qty
                ' counts as 0.
                sQuery = "select vochdate,vochtype,locacode,abs(isnull(qty,0))*drcrsign as qty from ictran" & sYearTag & " "
                ' Only stock transactions (stcktran=1) that are not cancelled (iscancel null or
                ' not positive) are listed, oldest first. @p0 and @p1 are the item code and branch
                ' passed below.
                sQuery = sQuery & "where itemcode=@p0 and brancode=@p1 and (iscancel is null or iscancel<=0) and stcktran=1 order by vochdate"
                With New HelpList
                    .Text = sWhat & " : " & sItemCode & " (Branch " & nBranCode & ")"
                    .DataGridView1.DataSource = getdataseq(dsnCompType, dsnCompStr, sQuery, sItemCode, nBranCode)
                    .ShowDialog()
                End With
        End Select
    End Sub
End Module
