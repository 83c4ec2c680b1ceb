Imports System.Reflection
Imports System.Text.RegularExpressions

''' <summary>
''' Drives the real ICBinCard, with the settings read as the program reads them at its start,
''' against the test database that run.sh loads from data.sql.
''' </summary>
Public Class BinCardTests
    Implements IDisposable

    Private frm As ICBinCard

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this constructor reloads the shared module
    ''' settings and the branch table before every test. That undoes what earlier tests changed in
    ''' sAccess, dtbranches, snoofbranches and sReportLimitDays. It also fixes the date range to
    ''' December 2026, which the expected rows and the print period assume.
    ''' </summary>
    Public Sub New()
        LoadSettings()
        sLinkDoc = ""
        sbranlist = ""
        mdatefm = #12/1/2026#
        mdateto = #12/31/2026#
    End Sub

    ''' <summary>
    ''' Closes the form left by the test, unless a close button in the test has already disposed it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If frm IsNot Nothing AndAlso Not frm.IsDisposed Then frm.Close()
    End Sub

    ''' <summary>
    ''' sLinkDoc is set before the form is built; the first test expects the form to open with that
    ''' item's description and rows. DoEvents then lets the pending startup messages run before the
    ''' test reads the controls.
    ''' </summary>
    Private Function Open(Optional ByVal item As String = "") As ICBinCard
        sLinkDoc = item
        frm = New ICBinCard
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Runs act, handing the modal dialog it opens to onDialog, then closing it.</summary>
    Private Sub WithDialog(ByVal onDialog As Action(Of Form), ByVal act As Action)
        ' The timer ticks on the UI thread while act is blocked inside a modal ShowDialog, so it
        ' can reach the dialog. It finds the dialog by polling for the first open form whose Modal
        ' is True.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim dlg = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                               If dlg Is Nothing Then Exit Sub
                               ' Stopped before onDialog runs so a later tick cannot handle the
                               ' same dialog twice.
                               t.Stop()
                               onDialog(dlg)
                               ' When onDialog has not ended the dialog with a result, closing it
                               ' lets act's ShowDialog return.
                               If dlg.DialogResult = DialogResult.None Then dlg.Close()
                           End Sub
        t.Start()
        act()
        t.Dispose()
    End Sub

    Private Function MsgFrom(ByVal act As Action) As String
        Dim text As String = Nothing
        ' The message text is read from the dialog's private instance field msgbox_text by
        ' reflection.
        WithDialog(Sub(d) text = d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), act)
        Return text
    End Function

    Private Shared Function GridOf(ByVal dlg As Form) As DataGridView
        Return dlg.Controls.OfType(Of DataGridView).First()
    End Function

    Private Shared Sub Pick(ByVal dlg As Form, ByVal code As String)
        Dim grid = GridOf(dlg)
        ' Making the picked row current is what counts, because ShowGrid returns grid.CurrentRow
        ' and HelpShow then reads the returned column from that row.
        grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("itemcode").Value = code).Cells(0)
        dlg.AcceptButton.PerformClick()
    End Sub

    Private Function Col(ByVal name As String) As String()
        ' Numeric cells go through Double before CStr, so a stored quantity compares as "70"
        ' whatever its database type.
        Return frm.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(If(TypeOf r.Cells(name).Value Is String, r.Cells(name).Value, CDbl(r.Cells(name).Value)))).ToArray()
    End Function

    Private Sub Raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        ' Calls the control's non-public On... handler by reflection, standing in for a real key
        ' press or double-click.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args})
    End Sub

    <Fact>
    Public Sub OpensFromTheSettingsWithTheLinkedItemShown()
        Open("A001")
        Assert.StartsWith("Bin Card @ Test Co (TESTER) Ver. ", frm.Text)
        Assert.True(frm.cmdPrnt.Available)
        Assert.Equal(#12/1/2026#, frm.datefm.Value.Date)
        Assert.Equal({"1 - Head Office", "2 - Warehouse"}, frm.BranchList.Items.Cast(Of String))
        Assert.Equal({"1 - Head Office"}, frm.BranchList.CheckedItems.Cast(Of String))
        Assert.True(frm.BranchList.Visible)
        Assert.Equal("Steel Bolt M8", frm.itemdesc.Text)
        Assert.Equal(4, frm.DataGridView1.RowCount)
    End Sub

    <Fact>
    Public Sub PrintNeedsTheFourthFlagAndOneBranchHidesTheList()
        ' Only three flags are given, so there is no fourth flag and the test expects Print to be
        ' unavailable.
        sAccess = "111"
        ' Leaves one branch in the shared table; snoofbranches is set by hand because LoadSettings
        ' counted the rows before this removal.
        dtbranches.Rows.RemoveAt(1)
        snoofbranches = 1
        Open()
        Assert.False(frm.cmdPrnt.Available)
        Assert.False(frm.BranchList.Visible Or frm.BranAll.Visible Or frm.BranDefault.Visible)
    End Sub

    <Fact>
    Public Sub EnterMovesOnLikeTab()
        frm = New ICBinCard
        Dim moved As Control = Nothing, ticks = 0
        ' A modal ShowDialog is used so a message loop is running for SendKeys. At tick 3 the test
        ' focuses the code and sends Enter; at tick 8 it records the focused control and closes
        ' the form, which ends ShowDialog.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ticks += 1
                               If ticks = 3 Then frm.itemcode.Focus() : SendKeys.Send("{ENTER}")
                               If ticks = 8 Then moved = frm.ActiveControl : frm.Close()
                           End Sub
        t.Start()
        frm.ShowDialog()
        t.Dispose()
        Assert.NotSame(frm.itemcode, moved)
    End Sub

    <Fact>
    Public Sub DescriptionFollowsTheCodeAsTypedAndWhenLeft()
        Open()
        frm.itemcode.Text = "A002"
        Assert.Equal("Nut M8", frm.itemdesc.Text)
        ' After the description is cleared, moving focus off the code box must fill it again.
        frm.itemdesc.Text = ""
        frm.itemcode.Focus()
        frm.datefm.Focus()
        Assert.Equal("Nut M8", frm.itemdesc.Text)
    End Sub

    <Fact>
    Public Sub ShowListsOpeningThenMovementsWithRunningBalance()
        Open()
        frm.itemcode.Text = "A001"
        frm.BranAll.PerformClick()
        frm.datefm.Value = #12/2/2026#
        frm.cmdShowReport.PerformClick()
        ' With all branches and a start of 2 December, the opening row carries 70 and each
        ' movement adds its in-quantity and takes its out-quantity. For example, 70+50=120, then
        ' 120−20=100, then 100+10=110. The totals are in 130 (70+50+0+10), out 20, and close
        ' 130−20=110.
        Assert.Equal({"OPENING", "G2", "S2", "G3"}, Col("vochno"))
        Assert.Equal({"70", "50", "0", "10"}, Col("drqty"))
        Assert.Equal({"70", "120", "100", "110"}, Col("balqty"))
        Assert.Equal({"130", "20", "110"}, {frm.ttrdr.Text, frm.ttrcr.Text, frm.tclose.Text})
    End Sub

    <Fact>
    Public Sub DespatchesTakeQtydspForSales()
        Open()
        frm.itemcode.Text = "A001"
        frm.RadioButton2.Checked = True
        frm.cmdShowReport.PerformClick()
        ' With the despatch option chosen, sales are counted by qtydsp instead of qty, which gives
        ' different balances.
        Assert.Equal({"75", "125", "110"}, Col("balqty"))
    End Sub

    <Fact>
    Public Sub ShowWithoutItemTakesTheLowestLiveStockItem()
        Open()
        frm.cmdShowReport.PerformClick()
        Assert.Equal({"A001", "Steel Bolt M8", "SB-8"}, {frm.itemcode.Text, frm.itemdesc.Text, frm.refitemcode.Text})
    End Sub

    <Fact>
    Public Sub ShowRefusesNoBranchAndAStartPastTheLimit()
        Open()
        frm.BranchList.SetItemChecked(0, False)
        Assert.Equal("Invalid Branch Selection!", MsgFrom(Sub() frm.cmdShowReport.PerformClick()))
        sReportLimitDays = 30
        ' The start date is 100 days back against a 30-day limit; after the message the test
        ' expects the range reset to Today−30 through Today.
        frm.datefm.Value = Today.AddDays(-100)
        Assert.StartsWith("Please dont use date beyond", MsgFrom(Sub() frm.cmdShowReport.PerformClick()))
        Assert.Equal({Today.AddDays(-30), Today}, {frm.datefm.Value.Date, frm.dateto.Value.Date})
    End Sub

    <Fact>
    Public Sub NavigationStepsThroughItemCodes()
        Open("A001")
        frm.BranAll.PerformClick()
        frm.cmdShowReport.PerformClick()
        frm.BForward.PerformClick()
        Assert.Equal({"A002", "Nut M8"}, {frm.itemcode.Text, frm.itemdesc.Text})
        Assert.Equal({"G4", "S2"}, Col("vochno"))
        frm.BLast.PerformClick()
        Assert.Equal({"G5"}, Col("vochno"))
        frm.BBack.PerformClick()
        Assert.Equal("A002", frm.itemcode.Text)
        frm.BFirst.PerformClick()
        ' BFirst moves to A000, which has no rows in this range.
        Assert.Equal("A000", frm.itemcode.Text)
        Assert.Equal(0, frm.DataGridView1.RowCount)
    End Sub

    <Fact>
    Public Sub SelectAllAndSelectDefaultSetTheBranchChecks()
        Open()
        frm.BranAll.PerformClick()
        Assert.Equal(2, frm.BranchList.CheckedItems.Count)
        frm.BranDefault.PerformClick()
        Assert.Equal({"1 - Head Office"}, frm.BranchList.CheckedItems.Cast(Of String))
    End Sub

    <Fact>
    Public Sub CloseFileExitAndExitCloseTheForm()
        ' Each of the three close actions opens a new form and must leave it disposed.
        For Each click As Action(Of ICBinCard) In {Sub(f As ICBinCard) f.cmdExt.PerformClick(), Sub(f As ICBinCard) f.ExitToolStripMenuItem2.PerformClick(), Sub(f As ICBinCard) f.ExitToolStripMenuItem.PerformClick()}
            click(Open())
            Assert.True(frm.IsDisposed)
        Next
    End Sub

    <Fact>
    Public Sub LookupFillsTheItemAndClosingItKeepsTheCode()
        Open("A001")
        WithDialog(Sub(d) Pick(d, "A002"), Sub() frm.h_itemcode.PerformClick())
        Assert.Equal({"A002", "Nut M8", "NT-8"}, {frm.itemcode.Text, frm.itemdesc.Text, frm.refitemcode.Text})
        ' Raises the F2 key on the code box to open the same lookup dialog.
        WithDialog(Sub(d) Pick(d, "B001"), Sub() Raise(frm.itemcode, "OnKeyDown", New KeyEventArgs(Keys.F2)))
        Assert.Equal("B001", frm.itemcode.Text)
        ' Closing the lookup without a pick returns the current value, so B001 stays.
        WithDialog(Sub(d) d.Close(), Sub() Raise(frm.itemcode, "OnKeyDown", New KeyEventArgs(Keys.F2)))
        Assert.Equal("B001", frm.itemcode.Text)
    End Sub

    <Fact>
    Public Sub DoubleClickShowsTheVoucherLines()
        Open("A001")
        Dim title As String = "", items As String() = {}
        WithDialog(Sub(d)
                       title = d.Text
                       items = GridOf(d).Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("itemcode").Value)).ToArray()
                   End Sub, Sub() Raise(frm.DataGridView1, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 2)))
        Assert.Equal("SLS S2", title)
        Assert.Equal({"A001", "A002"}, items)
    End Sub

    <Fact>
    Public Sub PrintShowsTheReportOrSaysThereIsNoData()
        Open()
        Assert.Equal("Data not exist for selected criteria", MsgFrom(Sub() frm.cmdPrnt.PerformClick()))
        frm.itemcode.Text = "A001"
        frm.cmdShowReport.PerformClick()
        Dim viewer As Form = Nothing
        WithDialog(Sub(d) viewer = d, Sub() frm.cmdPrnt.PerformClick())
        Assert.IsType(Of ShowHTMLRpt)(viewer)
        ' The HTML builder is private, so it is called by reflection to inspect the text the
        ' viewer shows.
        Dim html As String = frm.GetType().GetMethod("ConvertToHtmlFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
        Assert.Contains("<h1>Test Co", html)
        Assert.Contains("Bin Card", html)
        Assert.Contains("For the Period : 01/12/2026 - 31/12/2026", html)
        Assert.Contains("Item : A001 - Steel Bolt M8", html)
        ' Splits the HTML at each "<tr" and keeps every cell's inner text. The first row is the
        ' header and the last row holds the totals.
        Dim rows = Regex.Split(html, "<tr").Skip(1).Select(Function(r) Regex.Matches(r, "<td[^>]*>(.*?)</td>").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray()).ToArray()
        Assert.Equal({"01-12-2026", "02-12-2026", "05-12-2026"}, rows.Skip(1).Take(3).Select(Function(r) r(1)))
        Dim header = rows.First(), total = rows.Last()
        ' Columns are found by their header text, so the totals check does not depend on column
        ' order.
        Assert.Equal({"120", "20", "100"}, {"In-Qty", "Out-Qty", "Bal-Qty"}.Select(Function(h) total(Array.IndexOf(header, h))))
    End Sub

    <Fact>
    Public Sub ExportWritesTheLedgerToAnXlsFile()
        Open()
        Assert.Equal("No Data Exist to Export!", MsgFrom(Sub() frm.ExportToExcelToolStripMenuItem.PerformClick()))
        frm.itemcode.Text = "A001"
        frm.cmdShowReport.PerformClick()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "bincard-export.xls")
        ' The old export is deleted first, so a file left by an earlier run cannot satisfy the
        ' checks.
        IO.File.Delete(file)
        WithDialog(Sub(d)
                       ' The save dialog's file-name box is taken as the first control whose exact
                       ' type is ComboBox with DropDown style; the exact-type check skips derived
                       ' combo boxes.
                       d.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                       d.AcceptButton.PerformClick()
                   End Sub, Sub() frm.ExportToExcelToolStripMenuItem.PerformClick())
        Dim text = IO.File.ReadAllText(file)
        Assert.Contains(">G2</td>", text)
        Assert.Contains(">S2</td>", text)
        Assert.Contains("Total : ", text)
        Assert.Contains(">100</td>", text)
    End Sub
End Class
