Imports System.Drawing
Imports System.Reflection
Imports MODICBINSMRY

''''Drives the Bin Summary screen through its controls against the test database (tests/testdata.sql).
Public Class ICBinSmryTests
    Implements IDisposable
    ''' <summary>
    ''' Selects non-public instance members: the form's private converter, the grid's protected
    ''' handler, controls reached by name and Mono's MsgBox field.
    ''' </summary>
    Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so every test gets its own form, created in the
    ''' constructor and disposed in Dispose.
    ''' </summary>
    Private f As ICBinSmry

    ''' <summary>
    ''' Settings are reloaded for each test because tests change the module globals sAccess,
    ''' dtbranches, snoofbranches and sReportLimitDays. Without the reload, one test's changes would
    ''' carry into the next.
    ''' </summary>
    Public Sub New()
        LoadSettings()
        f = New ICBinSmry
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the form without blocking and pumps pending messages, so its load work is done before
    ''' the asserts.
    ''' </summary>
    Private Sub Shown()
        f.Show()
        Application.DoEvents()
    End Sub

    ''''runs the click; a timer finds the modal window it opens, lets answer act on it and closes it
    Private Function Modal(ByVal click As Action, Optional ByVal answer As Action(Of Form) = Nothing) As Form
        Dim seen As Form = Nothing
        ' The timer ticks on the UI thread, and the modal loop inside click() keeps pumping
        ' messages, so a tick can see the window while click() is still running.
        Dim tm As New Timer With {.Interval = 300}
        AddHandler tm.Tick, Sub()
                                For Each frm As Form In Application.OpenForms
                                    If frm.Modal Then
                                        tm.Stop()
                                        seen = frm
                                        If answer IsNot Nothing Then answer(frm)
                                        ' Closing the form ends its modal loop, which lets click()
                                        ' return.
                                        frm.Close()
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
        click()
        ' Stopped again in case no modal window appeared; seen then stays Nothing.
        tm.Stop()
        Return seen
    End Function

    ''''Mono paints a MsgBox's text; its form keeps it in a field
    Private Function MsgText(ByVal box As Form) As String
        ' If the window is not a MsgBox, GetField finds nothing and the call fails instead of
        ' returning text.
        Return box.GetType.GetField("msgbox_text", Hidden).GetValue(box)
    End Function

    ''' <summary>
    ''' Joins the named cells of each row with spaces and the rows with semicolons; two rows give,
    ''' for example, "1 I001 70.000;2 I002 -5.000".
    ''' </summary>
    Private Function Grid(ByVal g As DataGridView, ByVal ParamArray cols() As String) As String
        Dim rows As New List(Of String)
        For Each r As DataGridViewRow In g.Rows
            rows.Add(String.Join(" ", cols.Select(Function(c) CStr(r.Cells(c).Value))))
        Next
        Return String.Join(";", rows)
    End Function

    Private Function Checked() As String
        Return String.Join(";", f.BranchList.CheckedItems.Cast(Of String))
    End Function

    ''' <summary>
    ''' Selects the second row and sends Enter through the list's own key handler, so PickRow runs
    ''' just as it would for a key press.
    ''' </summary>
    Private Sub PickSecondRow(ByVal list As Form)
        With DirectCast(list, HelpList)
            .DataGridView1.CurrentCell = .DataGridView1.Rows(1).Cells(0)
            GetType(HelpList).GetMethod("ProcessCmdKey", Hidden).Invoke(list, {New Message, Keys.Enter})
        End With
    End Sub

    Private Sub DoubleClickRow(ByVal n As Integer)
        ' Raises the main grid's double-click on column 1 of row n through the protected
        ' OnCellDoubleClick, so the form's handler runs without a mouse.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Hidden).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(1, n)})
    End Sub

    <Fact>
    Public Sub Start_FillsTitleDateAndBranches()
        Shown()
        Assert.StartsWith("Bin Summary @ Test Company (tester) Ver. ", f.Text)
        Assert.Equal(Today, f.dateto.Value.Date)
        Assert.Equal("1 - Head Office;2 - City Branch", String.Join(";", f.BranchList.Items.Cast(Of String)))
        Assert.Equal("1 - Head Office", Checked())
        Assert.True(f.BranchList.Visible And f.BranAll.Visible And f.BranDefault.Visible And f.cmdPrnt.Visible)
    End Sub

    <Fact>
    Public Sub Start_HidesBranchControlsForOneBranchAndPrintWithoutItsFlag()
        ' The globals change before Shown so the form loads with one branch and this access
        ' string. The next test's constructor restores them.
        sAccess = "1110111"
        dtbranches.Rows.RemoveAt(1)
        snoofbranches = 1
        Shown()
        Assert.False(f.BranchList.Visible Or f.BranAll.Visible Or f.BranDefault.Visible Or f.cmdPrnt.Visible)
    End Sub

    <Fact>
    Public Sub Show_AsPerSales_DefaultBranch()
        Shown()
        f.cmdShowReport.PerformClick()
        ' The default is the sales-based balance for branch 1 only. I002 is negative, so it is
        ' drawn in red, and the total is 70 - 5 = 65.000.
        Assert.Equal("1 1 I001 70.000;2 1 I002 -5.000", Grid(f.DataGridView1, "rowid", "brancode", "itemcode", "qty"))
        Assert.Equal("S.No.", f.DataGridView1.Columns("rowid").HeaderText)
        Assert.Equal("65.000", f.tbalqty.Text)
        Assert.NotEqual(Color.Red, f.DataGridView1.Rows(0).DefaultCellStyle.ForeColor)
        Assert.Equal(Color.Red, f.DataGridView1.Rows(1).DefaultCellStyle.ForeColor)
        Assert.True(f.cmdPrnt.Enabled)
    End Sub

    <Fact>
    Public Sub Show_AsPerDespatches_SelectAllAndSelectDefault()
        Shown()
        f.BranAll.PerformClick()
        Assert.Equal("1 - Head Office;2 - City Branch", Checked())
        ' Switching to the despatch-based balance changes branch 1's I001 from 70 to 80 and I002
        ' from -5 to -2.
        f.RadioButton2.Checked = True
        f.cmdShowReport.PerformClick()
        Assert.Equal("1 I001 80.000;1 I002 -2.000;2 I001 40.000;2 I003 25.000", Grid(f.DataGridView1, "brancode", "itemcode", "qty"))
        f.BranDefault.PerformClick()
        Assert.Equal("1 - Head Office", Checked())
    End Sub

    <Fact>
    Public Sub Show_FiltersByItemBrandAndDate()
        Shown()
        f.BranAll.PerformClick()
        f.itemcdfm.Text = "I001"
        f.cmdShowReport.PerformClick()
        Assert.Equal("1 I001 70.000;2 I001 40.000", Grid(f.DataGridView1, "brancode", "itemcode", "qty"))
        ' Each filter is cleared before the next run, so every run tests one criterion.
        f.itemcdfm.Text = ""
        f.brandcdfm.Text = "B2"
        f.cmdShowReport.PerformClick()
        Assert.Equal("2 I003 25.000", Grid(f.DataGridView1, "brancode", "itemcode", "qty"))
        f.brandcdfm.Text = ""
        ' An earlier as-on date leaves out later movements: branch 1's I001 rises from 70 to 100,
        ' its purchase before the 30 sold.
        f.dateto.Value = #1/31/2026#
        f.cmdShowReport.PerformClick()
        Assert.Equal("1 I001 100.000;1 I002 -5.000;2 I001 40.000;2 I003 25.000", Grid(f.DataGridView1, "brancode", "itemcode", "qty"))
    End Sub

    <Fact>
    Public Sub Show_RefusesNoBranchAndDateBeyondLimit()
        Shown()
        ' Unchecking the only checked branch leaves no branch selected.
        f.BranchList.SetItemChecked(0, False)
        Assert.Equal("Invalid Branch Selection!", MsgText(Modal(AddressOf f.cmdShowReport.PerformClick)))
        f.BranchList.SetItemChecked(0, True)
        ' With a 30-day limit, a date 100 days back is refused and pulled forward to today minus
        ' 30, and no rows are loaded.
        sReportLimitDays = 30
        f.dateto.Value = Today.AddDays(-100)
        Assert.StartsWith("Please dont use date beyond", MsgText(Modal(AddressOf f.cmdShowReport.PerformClick)))
        Assert.Equal(Today.AddDays(-30), f.dateto.Value.Date)
        Assert.Equal(0, f.DataGridView1.Rows.Count)
    End Sub

    <Fact>
    Public Sub NoRows_RefusesPrintAndExport()
        Dim sFile As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "ICBinSmry.xlsx")
        ' Deleting the file first lets the last assert show that the refused export wrote nothing.
        IO.File.Delete(sFile)
        Shown()
        Assert.Equal("Data not exist for selected criteria", MsgText(Modal(AddressOf f.cmdPrnt.PerformClick)))
        Assert.Equal("No Data Exist to Export!", MsgText(Modal(AddressOf f.ExportToExcelToolStripMenuItem.PerformClick)))
        Assert.False(IO.File.Exists(sFile))
        ' An item code that matches nothing gives an empty grid, which disables Print.
        f.itemcdfm.Text = "NONE"
        f.cmdShowReport.PerformClick()
        Assert.False(f.cmdPrnt.Enabled)
    End Sub

    <Fact>
    Public Sub Print_OpensReportOfGridAndTotal()
        Shown()
        f.cmdShowReport.PerformClick()
        Assert.IsType(Of ShowHTMLRpt)(Modal(AddressOf f.cmdPrnt.PerformClick))
        ' Modal has already closed the report window, so the private converter is invoked directly
        ' to read the HTML.
        Dim sHTML As String = GetType(ICBinSmry).GetMethod("ConvertToHtmlFile", Hidden).Invoke(f, Nothing)
        Assert.Contains("<h1>Test Company", sHTML)
        Assert.Contains("Bin Summary As On Dated : " & Format(Today, "dd/MMM/yyyy"), sHTML)
        Assert.Contains(">I001</td>", sHTML)
        Assert.Contains(">-5.000</td>", sHTML)
        ' The total row leaves the cells before the quantity empty and carries 65.000, which is 70
        ' - 5.
        Assert.Contains("Total : </td><td align='left' valign='top' style='border: solid 1px blue;'></td><td align='center' valign='top' style='border: solid 1px black;'></td><td align='right' valign='top' style='border: solid 1px black;'>65.000</td>", sHTML)
    End Sub

    <Fact>
    Public Sub ItemCodeLookup_PicksRowAndFilters()
        Shown()
        ' PickSecondRow acts on the open lookup. Item codes come in code order, so the second row
        ' is I002.
        Modal(AddressOf f.h_itemcdfm.PerformClick, AddressOf PickSecondRow)
        Assert.Equal("I002", f.itemcdfm.Text)
        f.cmdShowReport.PerformClick()
        Assert.Equal("1 I002 -5.000", Grid(f.DataGridView1, "brancode", "itemcode", "qty"))
    End Sub

    <Fact>
    Public Sub ItemBrandLookup_PicksRow_AndClosingKeepsText()
        Shown()
        Modal(AddressOf f.h_brandcdfm.PerformClick, AddressOf PickSecondRow)
        Assert.Equal("B2", f.brandcdfm.Text)
        f.itemcdfm.Text = "typed"
        ' With no answer the lookup closes unpicked, and the box keeps "typed" because HelpShow
        ' returns the sValue it preset.
        Modal(AddressOf f.h_itemcdfm.PerformClick)
        Assert.Equal("typed", f.itemcdfm.Text)
    End Sub

    <Fact>
    Public Sub DoubleClick_ShowsLedgerOfRowItemAndBranch()
        Shown()
        f.BranAll.PerformClick()
        f.cmdShowReport.PerformClick()
        ' With all branches shown, row 0 is I001 at branch 1. Its ledger, 100 - 30, gives the 70
        ' in the summary. Row 2 is I001 at branch 2, with a single purchase of 40.
        Dim ledger As HelpList = Modal(Sub() DoubleClickRow(0))
        Assert.Equal("View Item Ledger : I001 (Branch 1)", ledger.Text)
        Assert.Equal("PUR 100.000;SLS -30.000", Grid(ledger.DataGridView1, "vochtype", "qty"))
        ledger = Modal(Sub() DoubleClickRow(2))
        Assert.Equal("PUR 40.000", Grid(ledger.DataGridView1, "vochtype", "qty"))
    End Sub

    <Fact>
    Public Sub Export_WritesGridToWorkbook()
        Dim sFile As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "ICBinSmry.xlsx")
        Shown()
        f.cmdShowReport.PerformClick()
        Assert.Equal("Exported to " & sFile, MsgText(Modal(AddressOf f.ExportToExcelToolStripMenuItem.PerformClick)))
        Using wb As New ClosedXML.Excel.XLWorkbook(sFile)
            Dim ws = wb.Worksheet(1)
            ' Reads cells 1 to 8 of a row as text joined by semicolons. Cell 8 lies past the seven
            ' headers, so each string ends with a semicolon.
            Dim Row = Function(n As Integer) String.Join(";", ws.Row(n).Cells(1, 8).Select(Function(c) c.GetString))
            Assert.Equal("S.No.;Branch;Item-Code;Item Description;Brand;Unit;Bal-Qty;", Row(1))
            ' The quantities read back as 70 and -5, without the grid's three decimals.
            Assert.Equal("1;1;I001;Bolt;Alpha;Nos;70;", Row(2))
            Assert.Equal("2;1;I002;Nut;Alpha;Nos;-5;", Row(3))
            ' Only the two grid rows are written, with no total line after them.
            Assert.True(ws.Row(4).IsEmpty)
        End Using
    End Sub

    <Fact>
    Public Sub CloseExitAndFileExit_CloseTheScreen()
        ' Each close command gets a new form, because the previous one was disposed by its own
        ' click.
        For Each item As ToolStripItem In {f.cmdExt, f.ExitToolStripMenuItem, f.ExitToolStripMenuItem2}
            f.Dispose()
            f = New ICBinSmry
            ' item still points to the old form's control, so the property of the same name is
            ' read on the new form; WithEvents controls are properties in VB.
            item = f.GetType.GetProperty(item.Name, Hidden).GetValue(f)
            Shown()
            item.PerformClick()
            ' Closing a modeless form disposes it, so IsDisposed shows that the command closed the
            ' screen.
            Assert.True(f.IsDisposed, item.Name)
        Next
    End Sub

    <Fact>
    Public Sub Enter_MovesToNextField()
        ''''the key has to pass the message loop of a shown form: a timer presses Enter, then reads the focus
        Dim seen As Control = Nothing
        ' The first tick focuses the item code box and sends Enter. The second reads the focused
        ' control and closes the dialog so that ShowDialog returns.
        Dim tm As New Timer With {.Interval = 500}
        AddHandler tm.Tick, Sub()
                                If seen Is Nothing Then
                                    f.itemcdfm.Focus()
                                    seen = f.itemcdfm
                                    SendKeys.Send("{ENTER}")
                                Else
                                    tm.Stop()
                                    seen = f.ActiveControl
                                    f.Close()
                                End If
                            End Sub
        tm.Start()
        f.ShowDialog()
        ' Enter in the item code box moves focus to the branch list.
        Assert.Same(f.BranchList, seen)
    End Sub
End Class
