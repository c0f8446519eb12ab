Imports System.Text
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Public Class ICBinSmry
    Dim misErrors As VariantType
    Dim mQuery As String
    Dim mErrMessage As String
    Dim AlowAdd As Boolean
    Dim AlowEdt As Boolean
    Dim AlowDel As Boolean
    Dim AlowPrnt As Boolean
    Dim dtTable As DataTable
    Dim AlowExport As Boolean
    Dim AlowEmail As Boolean
    ''' <summary>
    ''' Enter is turned into Tab only when the focused control's type name is exactly TextBox,
    ''' ComboBox or DateTimePicker, so Enter moves focus to the next field. The key is read from
    ''' msg.WParam rather than keyData, so it carries no modifier bits and Shift+Enter or Ctrl+Enter
    ''' is also turned into Tab. Every other key and control goes to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim KeyCode As Integer = msg.WParam.ToInt32
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Enter
                ' The type name is compared, not the type itself, so a control derived from
                ' TextBox under another class name falls through to the base handler.
                Select Case Me.ActiveControl.GetType.Name.Trim.ToUpper
                    Case "TextBox".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "ComboBox".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "DateTimePicker".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case Else
                        Return MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function
    Private Sub ICBinSmry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim versionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
        Dim Version As String = versionInfo.FileVersion
        Dim n As Integer
        Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ") Ver. " & Version
        ' sAccess is read as a string of '1'/'0' flags by position: 1 add, 2 edit, 3 delete, 4
        ' print, 6 export, 7 e-mail. Position 5 is not read here. A string shorter than a position
        ' gives an empty Mid result, so that permission is off. On this form only the print flag
        ' has a visible effect.
        AlowAdd = Mid(sAccess, 1, 1) = "1"
        AlowEdt = Mid(sAccess, 2, 1) = "1"
        AlowDel = Mid(sAccess, 3, 1) = "1"
        AlowPrnt = Mid(sAccess, 4, 1) = "1"
        AlowExport = Mid(sAccess, 6, 1) = "1"
        AlowEmail = Mid(sAccess, 7, 1) = "1"
        cmdPrnt.Visible = AlowPrnt
        ' Restores the last report date from the shared mdateto, which cmdShowReport_Click writes
        ' back on each run.
        dateto.Value = mdateto
        '
        '
        BranchList.Enabled = True
        ' Items are cleared first so each list index equals the row index in dtbranches, which
        ' SetItemCheckState(n, ...) relies on. Only the user's current branch (sBranCode) starts
        ' checked.
        BranchList.Items.Clear()
        With dtbranches
            For n = 0 To .Rows.Count - 1
                BranchList.Items.Add(.Rows(n)("brancode") & " - " & .Rows(n)("brandesc"))
                If .Rows(n)("brancode") = sBranCode Then
                    BranchList.SetItemCheckState(n, CheckState.Checked)
                End If
            Next
        End With
        ' With a single branch the list and both selection buttons are hidden. That branch is
        ' still checked above, so the query keeps a branch filter.
        BranchList.Visible = snoofbranches > 1
        BranAll.Visible = snoofbranches > 1
        BranDefault.Visible = snoofbranches > 1
        '
        '
    End Sub
    Private Sub h_itemcdfm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_itemcdfm.Click
        ' The help button and F2 in the item field both open the same HelpShow lookup for item
        ' codes. The result replaces the field text, and focus goes back to the field.
        itemcdfm.Text = HelpShow("itemcode", Me.Name, itemcdfm.Text, "itemcode", sBranCode, "")
        itemcdfm.Focus()
        Exit Sub
    End Sub

    Private Sub itemcdfm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles itemcdfm.KeyDown
        ''''item code
        Select Case e.KeyCode
            Case Keys.F2
                itemcdfm.Text = HelpShow("itemcode", Me.Name, itemcdfm.Text, "itemcode", sBranCode, "")
                itemcdfm.Focus()
                Exit Sub
        End Select
    End Sub
    Private Sub h_brandcdfm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_brandcdfm.Click
        ' Same lookup pattern as the item code, for brand codes. The F2 handler below calls it
        ' with the same arguments.
        brandcdfm.Text = HelpShow("itembrand", Me.Name, brandcdfm.Text, "brandcode", sBranCode, "")
        brandcdfm.Focus()
        Exit Sub
    End Sub

    Private Sub brandcdfm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles brandcdfm.KeyDown
        ''''Item brand
        Select Case e.KeyCode
            Case Keys.F2
                brandcdfm.Text = HelpShow("itembrand", Me.Name, brandcdfm.Text, "brandcode", sBranCode, "")
                brandcdfm.Focus()
                Exit Sub
        End Select
    End Sub
    Private Sub cmdShowReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowReport.Click
        Dim itm As Object
        Dim ix, ndays As Integer
        '
        mdateto = dateto.Value
        '
        If sReportLimitDays <> 0 Then
            ' The age of the report date counts both ends. With sReportLimitDays = 30, a date 40
            ' days back gives 40 + 1 = 41, which is over the limit, so the date is reset to 30
            ' days before now, the picker is updated, and no report runs. A limit of 0 turns this
            ' check off.
            ndays = DateDiff(DateInterval.Day, mdateto, Now)
            ndays = ndays + 1
            If ndays > sReportLimitDays Then
                mdateto = Now.AddDays(sReportLimitDays * -1)
                MsgBox("Please dont use date beyond { " & Format(mdateto, sDTDefaultFMT) & " } ")
                dateto.Value = mdateto
                Exit Sub
            End If
        End If
        ' sbranlist is built from the first character of each checked entry ("code -
        ' description"). Entries "1 - Main" and "2 - City" give "1,2", which goes unquoted into
        ' the IN clause below. If nothing is checked, the list is empty and the run stops.
        sbranlist = ""
        For Each itm In BranchList.CheckedItems
            If Len(Trim(sbranlist)) <> 0 Then
                sbranlist = sbranlist & ","
            End If
            sbranlist = sbranlist & Strings.Left(UCase(itm.ToString), 1)
        Next
        If Not Len(Trim(sbranlist)) > 0 Then
            MsgBox("Invalid Branch Selection!")
            Exit Sub
        End If
        misErrors = Nothing
        If misErrors > 0 Then Exit Sub
        ''''
        Cursor = Cursors.WaitCursor
        ' The query sums signed stock movements per branch and item: each quantity is made
        ' positive with abs and multiplied by drcrsign, so receipts and issues net out to a
        ' balance.
        mQuery = "select a.brancode,a.itemcode,c.itemdesc,e.branddesc,c.pkngunit,"
        ' With RadioButton1 the balance uses qty on every voucher. Otherwise SLS and CSL vouchers
        ' use qtydsp instead and all other voucher types still use qty. The HAVING clause repeats
        ' the same expression, so both options must be changed together.
        If RadioButton1.Checked = True Then
            mQuery = mQuery & "sum(abs(isnull(a.qty,0))*a.drcrsign) as qty "
        Else
            mQuery = mQuery & "sum((case a.vochtype when 'SLS' then abs(a.qtydsp) "
            mQuery = mQuery & "when 'CSL' then abs(a.qtydsp) else abs(isnull(a.qty,0)) end)*a.drcrsign) as qty "
        End If
        ' sYearTag is appended to the transaction, location, item and control table names to
        ' select the year's tables. The brand table has no suffix.
        mQuery = mQuery & "from ictran" & sYearTag & " a "
        mQuery = mQuery & "left join icloca" & sYearTag & " b on b.brancode=a.brancode and b.locacode=a.locacode "
        mQuery = mQuery & "left join icitems" & sYearTag & " c on c.itemcode=a.itemcode "
        mQuery = mQuery & "left join icitemctrl" & sYearTag & " d on d.ctrlcode=c.ctrlcode "
        mQuery = mQuery & "left join icitembrands e on e.brandcode=c.brandcode "
        ' Only rows not cancelled (iscancel null or <= 0) and flagged stcktran = 1 count toward
        ' the balance.
        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) and a.stcktran=1 "
        If Len(Trim(itemcdfm.Text)) > 0 Or Len(Trim(itemcdfm.Text)) > 0 Then
            ' From and to of the BETWEEN are both the same trimmed item code, so this is an
            ' exact-match filter. Single quotes are doubled to keep the SQL literal closed.
            mQuery = mQuery & "and (a.itemcode between '" & Replace(Trim(itemcdfm.Text), "'", "''") & "' and '" & Replace(Trim(itemcdfm.Text), "'", "''") & "') "
        End If
        If Len(Trim(brandcdfm.Text)) <> 0 Then
            ' The brand filter works the same way but does not trim the text, so surrounding
            ' spaces become part of the compared value.
            mQuery = mQuery & "and (c.brandcode between '" & Replace(brandcdfm.Text, "'", "''") & "' and '" & Replace(brandcdfm.Text, "'", "''") & "') "
        End If
        ' The balance includes every movement up to and including the chosen date, formatted with
        ' sDtQuery for the database.
        mQuery = mQuery & "and a.vochdate<='" & Format(mdateto, sDtQuery) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery = mQuery & "and a.brancode in(" & sbranlist & ") "
        End If
        '
        '
        mQuery = mQuery & "group by a.brancode,a.itemcode,c.itemdesc,e.branddesc,c.pkngunit "
        If RadioButton1.Checked = True Then
            ' Items whose net balance is exactly zero are left out. Rows come back ordered by
            ' branch, then item.
            mQuery = mQuery & "having sum(abs(isnull(a.qty,0))*a.drcrsign)<>0 "
        Else
            mQuery = mQuery & "having sum((case a.vochtype when 'SLS' then abs(a.qtydsp) "
            mQuery = mQuery & "when 'CSL' then abs(a.qtydsp) else abs(isnull(a.qty,0)) end)*a.drcrsign)<>0 "
        End If
        mQuery = mQuery & "order by a.brancode,a.itemcode "
        '
        dtTable = getdataseq(dsnCompType, dsnCompStr, mQuery)
        ' AcceptChanges marks the loaded rows as unchanged. dtTable stays on the form as the
        ' source for the grid and the total.
        dtTable.AcceptChanges()
        '
        DataGridView1.DataSource = dtTable.DefaultView
        '
        With DataGridView1
            .ReadOnly = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            .ColumnHeadersVisible = True
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = True
        End With
        With DataGridView1
            ' The "rowid" column is not in the SELECT list. It is expected in the table returned
            ' by getdataseq, and this column setup depends on it being present.
            .Columns("rowid").Width = 40
            .Columns("rowid").HeaderText = "S.No."
            .Columns("brancode").Width = 50
            .Columns("brancode").HeaderText = "Branch"
            .Columns("itemcode").Width = 100
            .Columns("itemcode").HeaderText = "Item-Code"
            .Columns("itemdesc").Width = 200
            .Columns("itemdesc").HeaderText = "Item Description"
            .Columns("branddesc").Width = 80
            .Columns("branddesc").HeaderText = "Brand"
            .Columns("pkngunit").Width = 65
            .Columns("pkngunit").HeaderText = "Unit"
            .Columns("qty").Width = 70
            .Columns("qty").HeaderText = "Bal-Qty"
            ' The right alignment set on qty is also the marker ConvertToHtmlFile uses to
            ' right-align a column in the printed HTML.
            .Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        ' Errors from Compute are ignored, so if the sum cannot be computed tbalqty keeps its
        ' previous text.
        On Error Resume Next
        tbalqty.Text = dtTable.Compute("sum(qty)", "").ToString
        On Error GoTo 0
        ' Rows with a negative balance are shown in red. Null quantities are skipped so Val is not
        ' applied to DBNull.
        For ix = 0 To DataGridView1.Rows.Count - 1
            If IsDBNull(DataGridView1.Rows(ix).Cells("qty").Value) Then Continue For
            If Val(DataGridView1.Rows(ix).Cells("qty").Value) < 0 Then
                DataGridView1.Rows(ix).DefaultCellStyle.ForeColor = Color.Red
            End If
        Next
        Cursor = Cursors.Default
        ' Printing is enabled only when the query returned at least one row.
        If DataGridView1.RowCount > 0 Then
            cmdPrnt.Enabled = True
        Else
            cmdPrnt.Enabled = False
        End If
    End Sub

    Private Sub cmdPrnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrnt.Click
        Call RefrPrnt(2)
    End Sub

    Private Sub cmdXLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not DataGridView1.Rows.Count > 0 Then MsgBox("No Data Exist to Export!") : Exit Sub
        ''''
        ''''
    End Sub
    Private Sub cmdPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call RefrPrnt(4)
    End Sub
    Private Sub cmdeMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call RefrPrnt(5)
    End Sub
    Private Sub RefrPrnt(ByVal destout As Integer)
        '
        misErrors = Nothing
        If misErrors > 0 Then Exit Sub
        Dim sHTML As String
        ' With no rows there is nothing to render, so the cursor is reset and the user is told
        ' before any output starts.
        If DataGridView1.Rows.Count <= 0 Then
            Cursor = Cursors.Default
            MsgBox("Data not exist for selected criteria") : Exit Sub
        End If
        ' Only destinations 1 (preview) and 2 (print button) are handled here. Both render the
        ' current grid to HTML and show it in a modal ShowHTMLRpt browser window.
        If destout = 1 Or destout = 2 Then
            Cursor = Cursors.Default
            sHTML = ConvertToHtmlFile()
            Cursor = Cursors.Default
            With New ShowHTMLRpt
                .WebBrowser1.DocumentText = sHTML
                .ShowDialog()
            End With
            Exit Sub
        End If
    End Sub
    Private Sub ICBinSmry_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Cursor = Cursors.Default
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        Dim bcod As Decimal = 0
        Dim icod As String = ""
        ' A double-click on the header row has RowIndex -1, so the cell reads raise errors. Resume
        ' Next skips them, icod stays empty, and no ledger opens.
        On Error Resume Next
        With DataGridView1
            icod = .Rows(e.RowIndex).Cells("itemcode").Value
            ' Val turns the branch cell into a number. A value that does not start with digits
            ' gives 0.
            bcod = Val(.Rows(e.RowIndex).Cells("brancode").Value)
        End With
        If Len(Trim(icod)) > 0 Then
            Call ShowSource("View Item Ledger", icod, bcod)
        End If
        On Error GoTo 0
    End Sub

    Private Sub ExportToExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToExcelToolStripMenuItem.Click
        If Not DataGridView1.Rows.Count > 0 Then MsgBox("No Data Exist to Export!") : Exit Sub
        ''''
        Dim sFile As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), Me.Name & ".xlsx")
        Dim nCol As Integer = 0
        Using wb As New ClosedXML.Excel.XLWorkbook
            With wb.Worksheets.Add(Me.Name)
                ' Only visible grid columns are exported, numbered from 1 in order. The headers go
                ' in row 1 and data starts at row 2, so grid row 0 lands on sheet row 2.
                For i As Integer = 0 To DataGridView1.Columns.Count - 1
                    If DataGridView1.Columns(i).Visible Then
                        nCol = nCol + 1
                        .Cell(1, nCol).Value = DataGridView1.Columns(i).HeaderText
                        For ix As Integer = 0 To DataGridView1.Rows.Count - 1
                            .Cell(ix + 2, nCol).Value = DataGridView1.Rows(ix).Cells(i).Value
                        Next
                    End If
                Next
            End With
            wb.SaveAs(sFile)
        End Using
        MsgBox("Exported to " & sFile)
        ''''
    End Sub
    Private Sub ExitToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem2.Click
        Me.Close()
    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub BranAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BranAll.Click
        Dim n As Integer
        ' Checks every branch. The later query then filters on all of them.
        BranchList.ClearSelected()
        For n = 0 To BranchList.Items.Count - 1
            BranchList.SetItemCheckState(n, CheckState.Checked)
        Next
    End Sub

    Private Sub BranDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BranDefault.Click
        Dim n As Integer
        BranchList.ClearSelected()
        For n = 0 To BranchList.Items.Count - 1
            BranchList.SelectedItem = n
            ' The first character of each entry is compared numerically with sBranCode. Only the
            ' matching branch stays checked, and all others are unchecked.
            If Val(Strings.Left(UCase(BranchList.Items(n).ToString), 1)) = sBranCode Then
                BranchList.SetItemCheckState(n, CheckState.Checked)
            Else
                BranchList.SetItemCheckState(n, CheckState.Unchecked)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds the printable report by walking the grid's visible columns and rows, so the output
    ''' matches what is on screen, not dtTable directly.
    ''' </summary>
    Private Function ConvertToHtmlFile() As String
        Dim db As New StringBuilder
        db.Append("<html xmlns='http://www.w3.org/1999/xhtml'>")
        db.Append("<head>")
        db.Append("<title>")
        db.Append("</title>")
        db.Append("<style>")
        db.Append("p.ex1 {")
        db.Append("padding-bottom: 25px;")
        db.Append("}")
        db.Append("</style>")
        db.Append("</head>")
        db.Append("<body>")
        db.Append("<br />")
        ' The title and "as on" date come from scompnameprint and the date picker's current value.
        ' The date is not taken from mdateto, so a date changed after the run is what gets
        ' printed.
        db.Append("<center><h1>" & scompnameprint & "</center></h1>")
        db.Append("<center><h3>Bin Summary As On Dated : " & Format(dateto.Value, sDTDefaultFMT) & "</center></h3>")
        db.Append("<br />")
        db.Append("<p class='ex1'>")
        db.Append("<table width='100%' align='center' border='1px' cellpadding='5' cellspacing='0' ")
        db.Append("style='border: solid 1px blue; font-size: x-small;'>")
        '
        '
        db.Append("<tr align='center' valign='top'>")
        ' The header row uses each visible column's HeaderText, so renamed headers such as
        ' "Bal-Qty" appear in the print.
        For i As Integer = 0 To DataGridView1.Columns.Count - 1
            If DataGridView1.Columns(i).Visible Then
                db.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
                db.Append(DataGridView1.Columns(i).HeaderText)
                db.Append("</td>")
            End If
        Next
        db.Append("</tr>")
        '
        '
        For ix As Integer = 0 To DataGridView1.Rows.Count - 1
            db.Append("<tr align='left' valign='top'>")
            For i As Integer = 0 To DataGridView1.Columns.Count - 1
                If DataGridView1.Columns(i).Visible Then
                    ' A cell is right-aligned only when its column's default alignment is
                    ' MiddleRight, which in this form is only qty.
                    If DataGridView1.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                        db.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
                        ' Null or blank cells get a non-breaking space so the bordered cell is
                        ' still drawn.
                        If IsDBNull(DataGridView1.Rows(ix).Cells(i).Value) Then
                            db.Append("&nbsp")
                        ElseIf Len(Trim(DataGridView1.Rows(ix).Cells(i).Value)) <= 0 Then
                            db.Append("&nbsp")
                        Else
                            db.Append(DataGridView1.Rows(ix).Cells(i).Value)
                        End If
                        db.Append("</td>")
                    Else
                        db.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
                        If IsDBNull(DataGridView1.Rows(ix).Cells(i).Value) Then
                            db.Append("&nbsp")
                        ElseIf Len(Trim(DataGridView1.Rows(ix).Cells(i).Value)) <= 0 Then
                            db.Append("&nbsp")
                        Else
                            db.Append(DataGridView1.Rows(ix).Cells(i).Value)
                        End If
                        db.Append("</td>")
                    End If
                End If
            Next
            db.Append("</tr>")
        Next
        ' The totals row has a fixed seven cells: "Total :" in the fourth and tbalqty in the
        ' seventh. With the seven columns from rowid to qty visible, the total lines up under
        ' Bal-Qty. A different visible column count shifts it.
        db.Append("<tr align='center' valign='top'>")
        db.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        db.Append("</td>")
        db.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        db.Append("</td>")
        db.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        db.Append("</td>")
        db.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        db.Append("Total : ")
        db.Append("</td>")
        db.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        db.Append("</td>")
        db.Append("<td align='center' valign='top' style='border: solid 1px black;'>")
        db.Append("</td>")
        db.Append("<td align='right' valign='top' style='border: solid 1px black;'>")
        ' The total is taken from tbalqty as shown, not recomputed from the grid.
        db.Append(tbalqty.Text)
        db.Append("</td>")
        db.Append("</tr>")
        '
        '
        db.Append("</table>")
        db.Append("</p>")
        db.Append("</body>")
        db.Append("</html>")
        Return db.ToString
    End Function
    Private Sub cmdPrvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The preview uses destination 1, which RefrPrnt handles the same way as the print button.
        Call RefrPrnt(1)
    End Sub
End Class
