' Shows a bin card for one stock item: an opening quantity for each branch and location, every
' inward and outward movement between two dates, and a running balance, filtered to the branches
' checked in BranchList. ShowLedger builds one UNION query, loads it into dtTable, fills balqty
' and the totals text boxes, then binds the grid. The Show Report button, the item help, the
' navigation buttons and the form load each set itemcode and sometimes the dates before calling
' ShowLedger. Branch filtering relies on the shared sbranlist, which is rebuilt only when Show
' Report is clicked. ConvertToHtmlFile turns the bound grid and the totals into an HTML page for
' printing, preview and export.
Imports VB = Microsoft.VisualBasic

Imports MySql.Data.MySqlClient
Imports System.Text
Imports System.Drawing
Public Class ICBinCard
    ''' <summary>
    ''' Set to VariantType.Empty before a report run and before printing; RefrPrnt takes its Else
    ''' branch when the value is not above zero.
    ''' </summary>
    Private misErrors As VariantType
    ''' <summary>
    ''' Holds each SQL statement as it is built by concatenation; it is reused by every query
    ''' method, so its contents are only valid until the next call.
    ''' </summary>
    Private mQuery As String
    ''' <summary>
    ''' Permission flags read from fixed positions of sAccess at load; of these, only AlowPrnt is
    ''' applied, as the visibility of the print button.
    ''' </summary>
    Private AlowAdd, AlowEdt, AlowDel, AlowPrnt As Boolean
    ''' <summary>
    ''' Result of the last ShowLedger query, with balqty filled in locally; the grid is bound to its
    ''' DefaultView.
    ''' </summary>
    Private dtTable As DataTable
    Private AlowExport, AlowEmail As Boolean

    ''' <summary>
    ''' Doubles each single quote so that a value can sit inside a quoted SQL literal, e.g. O'Brien
    ''' becomes O''Brien; it does not touch other characters.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Makes Enter act like Tab in text boxes, combo boxes and date pickers by sending a Tab
    ''' keystroke and reporting the key as handled, so focus moves to the next control.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Dim keyCode As Keys = CType(msg.WParam.ToInt32(), Keys)

        Select Case keyCode
            Case Keys.Enter

                ' Compares the upper-cased runtime type name, so only those three exact control
                ' types are matched; subclasses with other names fall through.
                Dim obj As String = Me.ActiveControl.GetType.Name.ToUpper

                If obj = "TextBox".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                End If
                If obj = "ComboBox".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                End If
                If obj = "DateTimePicker".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                End If
                ' Enter on any other control, such as the grid or a button, keeps its normal
                ' behaviour.
                Return MyBase.ProcessCmdKey(msg, keyData)
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    ''' <summary>
    ''' Sets the title and permission flags, loads the saved date range, lists the branches with the
    ''' current branch checked, and shows the ledger at once if an item code was passed in through
    ''' sLinkDoc.
    ''' </summary>
    Private Sub ICBinCard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sversion As String
        Dim dba As DataTable
        Dim i As Integer

        Dim myFileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
        sversion = myFileVersionInfo.FileVersion
        Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ") Ver. " & sversion
        ' Each flag is true only when its character is "1"; for example sAccess "1101011" gives
        ' add, edit, print, export and email true and delete false. Position 5 is not read, and a
        ' string too short for a position yields false.
        AlowAdd = Mid(sAccess, 1, 1) = "1"
        AlowEdt = Mid(sAccess, 2, 1) = "1"
        AlowDel = Mid(sAccess, 3, 1) = "1"
        AlowPrnt = Mid(sAccess, 4, 1) = "1"
        AlowExport = Mid(sAccess, 6, 1) = "1"
        AlowEmail = Mid(sAccess, 7, 1) = "1"

        cmdPrnt.Visible = AlowPrnt

        datefm.Value = mdatefm
        dateto.Value = mdateto

        BranchList.Enabled = True
        BranchList.Items.Clear()
        dba = dtbranches
        ' Items are added in the same order as dtbranches rows after Clear, so index i refers to
        ' both the row and the list item when setting the check.
        For i = 0 To dba.Rows.Count - 1
            BranchList.Items.Add(dba.Rows(i).Item("brancode") & " - " & dba.Rows(i).Item("brandesc"))
            If dba.Rows(i).Item("brancode") = sBranCode Then
                BranchList.SetItemCheckState(i, CheckState.Checked)
            End If
        Next

        ' With one branch or fewer, the branch controls are hidden, and the list keeps only the
        ' current branch checked from the loop above.
        BranchList.Visible = (snoofbranches > 1)
        BranAll.Visible = (snoofbranches > 1)
        BranDefault.Visible = (snoofbranches > 1)

        If Len(Trim(sLinkDoc)) <> 0 Then
            itemcode.Text = sLinkDoc
        End If

        ' An automatic run here uses whatever sbranlist already holds, because the list string is
        ' only rebuilt in cmdShowReport_Click.
        If Len(Trim(itemcode.Text)) > 0 Then
            mdatefm = datefm.Value
            mdateto = dateto.Value
            ShowLedger()
        End If

    End Sub

    ''' <summary>
    ''' Opens the help lookup for item codes, then clears and refills the description and reference
    ''' code from GetItems; setting itemcode.Text also fires the TextChanged lookup before these
    ''' fields are cleared.
    ''' </summary>
    Private Sub h_itemcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_itemcode.Click
        itemcode.Text = HelpShow("itemcode", MyBase.Name, itemcode.Text, "itemcode", sBranCode, "")
        itemdesc.Text = ""
        refitemcode.Text = ""
        Dim dbitem As DataTable = GetItems(itemcode.Text)
        ' When the code is unknown, GetItems returns no rows and both fields stay blank.
        If dbitem.Rows.Count >= 1 Then
            If IsDBNull(dbitem.Rows(0)!itemdesc) Then
            Else
                itemdesc.Text = Trim(dbitem.Rows(0).Item("itemdesc"))
            End If
            If IsDBNull(dbitem.Rows(0)!refitemcode) Then
            Else
                refitemcode.Text = Trim(dbitem.Rows(0).Item("refitemcode"))
            End If
        End If
        itemcode.Focus()
    End Sub

    ''' <summary>
    ''' F2 opens the same lookup as the help button, but only the code is updated here; the
    ''' description comes from the TextChanged handler.
    ''' </summary>
    Private Sub itemcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles itemcode.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                itemcode.Text = HelpShow("itemcode", MyBase.Name, itemcode.Text, "itemcode", sBranCode, "")
                itemcode.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Runs the report: it checks the date limit, builds the branch list, picks a default item when
    ''' the code is blank, fills the item fields and calls ShowLedger.
    ''' </summary>
    Private Sub cmdShowReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowReport.Click
        Dim dba As DataTable
        Dim iocount As Integer

        mdatefm = datefm.Value
        mdateto = dateto.Value

        If sReportLimitDays <> 0 Then
            ' Counts days from the start date to now, inclusive; with sReportLimitDays = 90 and a
            ' start 100 days back, iocount is 101, so the range is reset to 90 days ago through 30
            ' days after that, a message is shown, and no report runs until the user clicks again.
            iocount = DateDiff(DateInterval.Day, mdatefm, Now) + 1
            If iocount > sReportLimitDays Then
                mdatefm = Now.AddDays(sReportLimitDays * -1)
                mdateto = mdatefm.AddDays(30)
                MsgBox("Please dont use date beyond { " & Format(mdatefm, sDTDefaultFMT) & " } ")
                datefm.Value = mdatefm
                dateto.Value = mdateto
                Exit Sub
            End If
        End If

        sbranlist = ""
        For Each branitem In BranchList.CheckedItems
            If Len(Trim(sbranlist)) <> 0 Then
                sbranlist = sbranlist & ","
            End If
            ' Takes only the first character of each checked item, upper-cased, so "1 - Head
            ' Office" and "3 - Store" give "1,3"; this string is inserted unquoted into IN(...)
            ' clauses here and in ShowLedger and the navigation queries.
            sbranlist = sbranlist & VB.Left(UCase(branitem.ToString), 1)
        Next

        ' With no branch checked the report is refused, so ShowLedger never runs from here with an
        ' empty filter.
        If Len(Trim(sbranlist)) <= 0 Then
            MsgBox("Invalid Branch Selection!")
            Exit Sub
        End If

        misErrors = VariantType.Empty
        ' A blank code is replaced by the lowest item code that has non-cancelled stock
        ' transactions in the chosen branches, or by an empty string when there is none.
        If Len(Trim(itemcode.Text)) <= 0 Then
            mQuery = "Select min(itemcode) as itemcode "
            mQuery = mQuery & "from ictran" & sYearTag & " "
            mQuery = mQuery & "where (iscancel is null or iscancel<=0) and isnull(stcktran,0)>=1 "
            If Len(Trim(itemcode.Text)) <> 0 Then
                mQuery = mQuery & "and itemcode between '" & SqlText(itemcode.Text) & "' and '" & SqlText(itemcode.Text) & "' "
            End If
            If Len(Trim(sbranlist)) > 0 Then
                mQuery = mQuery & "and brancode in(" & sbranlist & ") "
            End If
            dba = getdata(dsnCompType, dsnCompStr, mQuery)
            If dba.Rows.Count >= 1 Then
                itemcode.Text = IIf(IsDBNull(dba.Rows(0).Item("itemcode")), "", dba.Rows(0).Item("itemcode"))
            End If
        End If
        '
        itemdesc.Text = ""
        refitemcode.Text = ""
        ' The description and reference code are cleared first, so an unknown code leaves them
        ' blank instead of showing the previous item's values.
        Dim dbitem As DataTable = GetItems(itemcode.Text)
        If dbitem.Rows.Count >= 1 Then
            If IsDBNull(dbitem.Rows(0)!itemdesc) Then
            Else
                itemdesc.Text = Trim(dbitem.Rows(0).Item("itemdesc"))
            End If
            If IsDBNull(dbitem.Rows(0)!refitemcode) Then
            Else
                refitemcode.Text = Trim(dbitem.Rows(0).Item("refitemcode"))
            End If
        End If
        ShowLedger()
    End Sub

    ''' <summary>
    ''' Builds and runs the ledger query for itemcode between mdatefm and mdateto, computes the
    ''' running balance and the In and Out totals, and binds and formats the grid; callers must set
    ''' the dates, itemcode and sbranlist first.
    ''' </summary>
    Private Sub ShowLedger()
        Dim iBalInput As Double

        Me.Cursor = Cursors.AppStarting

        ' The item code and description are repeated as constant columns on every row; they are
        ' hidden in the grid and used only as data.
        mQuery = "select '" & SqlText(itemcode.Text) & "' as itemcode,'" & SqlText(itemdesc.Text) & "' as itemdesc,"
        mQuery = mQuery & "brancode,vochdate,vochtype,vochno,locacode,locadesc,drqty,crqty,balqty "
        mQuery = mQuery & "from ("

        ' First part: one opening row per branch and location, dated at mdatefm, whose drqty is
        ' the signed net of all earlier stock movements (qty times drcrsign), so it can be
        ' negative; crqty is zero.
        mQuery = mQuery & "select a.brancode,a.locacode,c.locadesc,"
        mQuery = mQuery & "'" & Format(mdatefm, sDtQuery) & "' as vochdate,'OP' as vochtype,'OPENING' as vochno,"
        ' RadioButton1 chooses plain qty; otherwise SLS and CSL vouchers use qtydsp while every
        ' other type still uses qty, in this part and in the two below.
        If RadioButton1.Checked = True Then
            mQuery = mQuery & "sum(abs(isnull(a.qty,0))*a.drcrsign) as drqty,"
        Else
            mQuery = mQuery & "sum((case a.vochtype when 'SLS' then abs(a.qtydsp) "
            mQuery = mQuery & "when 'CSL' then abs(a.qtydsp) else abs(isnull(a.qty,0)) end)*a.drcrsign) as drqty,"
        End If
        mQuery = mQuery & "0.0000 as crqty,"
        mQuery = mQuery & "0.0000 as balqty "

        mQuery = mQuery & "from ((ictran" & sYearTag & " a "
        mQuery = mQuery & "left join icitems" & sYearTag & " b on b.itemcode=a.itemcode) "
        mQuery = mQuery & "left join icloca" & sYearTag & " c on c.brancode=a.brancode and c.locacode=a.locacode) "

        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) and isnull(a.stcktran,0)>=1 "
        ' The opening sums only dates strictly before mdatefm, while the movement parts use
        ' BETWEEN, which includes mdatefm, so a voucher dated on the start date is counted once,
        ' as a movement.
        mQuery = mQuery & "and a.vochdate<'" & Format(mdatefm, sDtQuery) & "' "
        mQuery = mQuery & "and a.itemcode='" & SqlText(itemcode.Text) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery = mQuery & "and a.brancode in(" & sbranlist & ") "
        End If
        ' Grouping by branch, location and location description gives several opening rows when an
        ' item is stocked in more than one location.
        mQuery = mQuery & "group by a.brancode,a.locacode,c.locadesc "


        mQuery = mQuery & "union all "

        ' Second part: inward movements (drcrsign = 1) in the date range, with the quantity in
        ' drqty and zero in crqty and balqty.
        mQuery = mQuery & "select a.brancode,a.locacode,c.locadesc,"
        mQuery = mQuery & "a.vochdate,a.vochtype,a.vochno,"
        If RadioButton1.Checked = True Then
            mQuery = mQuery & "(abs(isnull(a.qty,0))),"
        Else
            mQuery = mQuery & "((case a.vochtype when 'SLS' then abs(a.qtydsp) "
            mQuery = mQuery & "when 'CSL' then abs(a.qtydsp) else abs(isnull(a.qty,0)) end)),"
        End If
        mQuery = mQuery & "0,0 "

        mQuery = mQuery & "from ((ictran" & sYearTag & " a "
        mQuery = mQuery & "left join icitems" & sYearTag & " b on b.itemcode=a.itemcode) "
        mQuery = mQuery & "left join icloca" & sYearTag & " c on c.brancode=a.brancode and c.locacode=a.locacode) "

        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) and a.stcktran=1 and a.drcrsign=1 "
        mQuery = mQuery & "and a.itemcode='" & SqlText(itemcode.Text) & "' "
        mQuery = mQuery & "and a.vochdate between '" & Format(mdatefm, sDtQuery) & "' and '" & Format(mdateto, sDtQuery) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery = mQuery & "and a.brancode in(" & sbranlist & ") "
        End If


        mQuery = mQuery & "union all "

        ' Third part: outward movements (drcrsign = -1), with the quantity in crqty and zero in
        ' drqty and balqty.
        mQuery = mQuery & "select a.brancode,a.locacode,c.locadesc,"
        mQuery = mQuery & "a.vochdate,a.vochtype,a.vochno,0,"
        If RadioButton1.Checked = True Then
            mQuery = mQuery & "(abs(isnull(a.qty,0))),"
        Else
            mQuery = mQuery & "((case a.vochtype when 'SLS' then abs(a.qtydsp) "
            mQuery = mQuery & "when 'CSL' then abs(a.qtydsp) else abs(isnull(a.qty,0)) end)),"
        End If
        mQuery = mQuery & "0 "

        mQuery = mQuery & "from ((ictran" & sYearTag & " a "
        mQuery = mQuery & "left join icitems" & sYearTag & " b on b.itemcode=a.itemcode) "
        mQuery = mQuery & "left join icloca" & sYearTag & " c on c.brancode=a.brancode and c.locacode=a.locacode) "

        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) and a.stcktran=1 and a.drcrsign=-1 "
        mQuery = mQuery & "and a.itemcode='" & SqlText(itemcode.Text) & "' "
        mQuery = mQuery & "and a.vochdate between '" & Format(mdatefm, sDtQuery) & "' and '" & Format(mdateto, sDtQuery) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery = mQuery & "and a.brancode in(" & sbranlist & ") "
        End If

        mQuery = mQuery & ") dt "
        ' The expression vochtype<>'OP' sorts false before true, so on the start date an opening
        ' row comes before that day's vouchers within its branch.
        mQuery = mQuery & "order by dt.brancode,dt.vochdate,dt.vochtype<>'OP',dt.vochtype,dt.vochno "

        dtTable = getdata(dsnCompType, dsnCompStr, mQuery)

        ' topen is set to zero and is not changed later, because the opening quantities arrive as
        ' drqty rows and are added into ttrdr by the loop.
        topen.Text = 0
        ttrdr.Text = 0
        ttrcr.Text = 0

        iBalInput = 0
        ' One running balance covers every row in query order and is not reset when the branch
        ' changes. Rows are sorted by branch, then date (the opening first), type and number, so
        ' each branch's lines carry on from the previous branch's figure.
        For Each DtRow As DataRow In dtTable.Rows
            ' For example, opening 10, an inward 5 and an outward 3 give balqty 10, 15 and 12,
            ' ttrdr 15 and ttrcr 3.
            iBalInput = iBalInput + IIf(IsDBNull(DtRow.Item("drqty")), 0, Val(DtRow.Item("drqty")))
            iBalInput = iBalInput - IIf(IsDBNull(DtRow.Item("crqty")), 0, Val(DtRow.Item("crqty")))
            ' The totals are kept in the text boxes and read back with Val on each row, so their
            ' running values live only as text.
            ttrdr.Text = Val(ttrdr.Text) + IIf(IsDBNull(DtRow.Item("drqty")), 0, Val(DtRow.Item("drqty")))
            ttrcr.Text = Val(ttrcr.Text) + IIf(IsDBNull(DtRow.Item("crqty")), 0, Val(DtRow.Item("crqty")))
            DtRow("balqty") = iBalInput
        Next
        ' Marks the balqty edits as unchanged so that the table shows no pending row changes.
        dtTable.AcceptChanges()

        ' The grid binds to the table's DefaultView, so it shows rows in the query's sort order
        ' unless a sort is applied to the view.
        DataGridView1.DataSource = dtTable.DefaultView
        With DataGridView1
            .ReadOnly = True
            ' Because adding rows is disabled, the grid has no blank new row, and Rows.Count
            ' equals the number of data rows used by printing and export.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            .ColumnHeadersVisible = True
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = True
        End With

        With DataGridView1
            ' These column names must match the query's aliases; renaming a column in the SQL
            ' without changing it here fails at this point.
            .Columns("itemcode").Visible = False
            .Columns("itemdesc").Visible = False
            .Columns("brancode").Width = 35
            .Columns("brancode").HeaderText = "Branch"
            .Columns("vochdate").Width = 75
            .Columns("vochtype").Width = 35
            .Columns("vochtype").HeaderText = "Type"
            .Columns("vochno").Width = 65
            .Columns("locacode").Visible = False
            .Columns("locadesc").Width = 65
            .Columns("locadesc").HeaderText = "Location"
            .Columns("drqty").Width = 65
            .Columns("drqty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("crqty").Width = 65
            .Columns("crqty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("balqty").Width = 65
            .Columns("balqty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("drqty").HeaderText = "In-Qty"
            .Columns("crqty").HeaderText = "Out-Qty"
            .Columns("balqty").HeaderText = "Bal-Qty"
        End With

        ' With the example above this gives 0 + 15 - 3 = 12, matching the last running balance
        ' when a single branch is shown.
        tclose.Text = Val(topen.Text) + Val(ttrdr.Text) - Val(ttrcr.Text)

        Me.Cursor = Cursors.Default
        ' Printing is enabled only when the query returned rows.
        If DataGridView1.RowCount > 0 Then
            cmdPrnt.Enabled = True
        Else
            cmdPrnt.Enabled = False
        End If
        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Moves to the previous item code with stock transactions in the chosen branches, refreshes
    ''' the description and reruns the ledger with the current dates.
    ''' </summary>
    Private Sub BBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BBack.Click
        Dim dba, dbi As DataTable

        ' This takes the MAX over codes below the current one. At the first such item it returns
        ' NULL, and the code field keeps the current item.
        mQuery = "Select max(itemcode) as itemcode "
        mQuery = mQuery & "from ictran" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) and stcktran>=1 "
        mQuery = mQuery & "and itemcode<'" & SqlText(itemcode.Text) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery = mQuery & "and brancode in(" & sbranlist & ") "
        End If
        dba = getdata(dsnCompType, dsnCompStr, mQuery)
        If dba.Rows.Count >= 1 Then
            itemcode.Text = IIf(IsDBNull(dba.Rows(0).Item("itemcode")), itemcode.Text, dba.Rows(0).Item("itemcode"))
        End If

        ' Setting itemcode.Text above already triggers the same lookup in itemcode_TextChanged;
        ' this repeats it before the ledger is built.
        mQuery = "Select itemcode,itemdesc from icitems" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
        mQuery = mQuery & "and itemcode='" & SqlText(itemcode.Text) & "' "
        dbi = getdata(dsnCompType, dsnCompStr, mQuery)
        If dbi.Rows.Count >= 1 Then
            itemdesc.Text = IIf(IsDBNull(dbi.Rows(0).Item("itemdesc")), "", dbi.Rows(0).Item("itemdesc"))
        End If

        ShowLedger()
    End Sub

    ''' <summary>
    ''' Moves to the next item code with stock transactions in the chosen branches, then refreshes
    ''' the description and the ledger.
    ''' </summary>
    Private Sub BForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BForward.Click

        Dim dba, dbi As DataTable

        ' At the last item MIN returns NULL, and the code field keeps the current item.
        mQuery = "Select min(itemcode) as itemcode "
        mQuery = mQuery & "from ictran" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) and stcktran>=1 "
        mQuery = mQuery & "and itemcode>'" & SqlText(itemcode.Text) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery = mQuery & "and brancode in(" & sbranlist & ") "
        End If
        dba = getdata(dsnCompType, dsnCompStr, mQuery)
        If dba.Rows.Count >= 1 Then
            itemcode.Text = IIf(IsDBNull(dba.Rows(0).Item("itemcode")), itemcode.Text, dba.Rows(0).Item("itemcode"))
        End If

        mQuery = "Select itemcode,itemdesc from icitems" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
        mQuery = mQuery & "and itemcode='" & SqlText(itemcode.Text) & "' "
        dbi = getdata(dsnCompType, dsnCompStr, mQuery)
        If dbi.Rows.Count >= 1 Then
            itemdesc.Text = IIf(IsDBNull(dbi.Rows(0).Item("itemdesc")), "", dbi.Rows(0).Item("itemdesc"))
        End If

        ShowLedger()
    End Sub

    ''' <summary>
    ''' Jumps to the lowest code in the item master rather than in the transactions, with no branch
    ''' filter, so the chosen item may have an empty ledger.
    ''' </summary>
    Private Sub BFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BFirst.Click
        Dim dba, dbi As DataTable

        mQuery = "Select min(itemcode) as itemcode from icitems" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
        dba = getdata(dsnCompType, dsnCompStr, mQuery)
        If dba.Rows.Count >= 1 Then
            ' If the item table is empty, the code becomes an empty string and the ledger is run
            ' for it.
            itemcode.Text = IIf(IsDBNull(dba.Rows(0).Item("itemcode")), "", dba.Rows(0).Item("itemcode"))
        End If

        mQuery = "Select itemcode,itemdesc from icitems" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
        mQuery = mQuery & "and itemcode='" & SqlText(itemcode.Text) & "' "
        dbi = getdata(dsnCompType, dsnCompStr, mQuery)
        If dbi.Rows.Count >= 1 Then
            itemdesc.Text = IIf(IsDBNull(dbi.Rows(0).Item("itemdesc")), "", dbi.Rows(0).Item("itemdesc"))
        End If
        ShowLedger()
    End Sub

    ''' <summary>
    ''' Jumps to the highest item code that has stock transactions in the chosen branches; when
    ''' there is none, the code becomes empty.
    ''' </summary>
    Private Sub BLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BLast.Click

        Dim dba, dbi As DataTable

        mQuery = "Select max(itemcode) as itemcode "
        mQuery = mQuery & "from ictran" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) and stcktran>=1 "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery = mQuery & "and brancode in(" & sbranlist & ") "
        End If
        dba = getdata(dsnCompType, dsnCompStr, mQuery)
        If dba.Rows.Count >= 1 Then
            itemcode.Text = IIf(IsDBNull(dba.Rows(0).Item("itemcode")), "", dba.Rows(0).Item("itemcode"))
        End If

        mQuery = "Select itemcode,itemdesc from icitems" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
        mQuery = mQuery & "and itemcode='" & SqlText(itemcode.Text) & "' "
        dbi = getdata(dsnCompType, dsnCompStr, mQuery)
        If dbi.Rows.Count >= 1 Then
            itemdesc.Text = IIf(IsDBNull(dbi.Rows(0).Item("itemdesc")), "", dbi.Rows(0).Item("itemdesc"))
        End If
        ShowLedger()
    End Sub

    ''' <summary>
    ''' Refreshes the description when the code box loses focus; an unknown code leaves the previous
    ''' description in place, as the field is not cleared.
    ''' </summary>
    Private Sub itemcode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles itemcode.LostFocus
        Dim dbi As DataTable

        mQuery = "Select itemcode,itemdesc from icitems" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
        mQuery = mQuery & "and itemcode='" & SqlText(itemcode.Text) & "' "
        dbi = getdata(dsnCompType, dsnCompStr, mQuery)
        If dbi.Rows.Count >= 1 Then
            itemdesc.Text = IIf(IsDBNull(dbi.Rows(0).Item("itemdesc")), "", dbi.Rows(0).Item("itemdesc"))
        End If
    End Sub

    ''' <summary>
    ''' Runs a database lookup on every change to the code, including each keystroke and each
    ''' programmatic assignment from the navigation buttons.
    ''' </summary>
    Private Sub itemcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles itemcode.TextChanged
        Dim dbi As DataTable

        mQuery = "Select itemcode,itemdesc from icitems" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
        mQuery = mQuery & "and itemcode='" & SqlText(itemcode.Text) & "' "
        dbi = getdata(dsnCompType, dsnCompStr, mQuery)
        If dbi.Rows.Count >= 1 Then
            itemdesc.Text = IIf(IsDBNull(dbi.Rows(0).Item("itemdesc")), "", dbi.Rows(0).Item("itemdesc"))
        End If
    End Sub

    ''' <summary>
    ''' Opens the source voucher for the double-clicked row, using its branch, voucher type and
    ''' number.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        Dim mscode As String = ""
        Dim mvoch As String = ""
        Dim mbranch As Decimal = 0D

        ' Errors while reading cells, such as a header double-click with RowIndex -1 or a DBNull
        ' value, are suppressed; the variables keep their defaults of 0 and empty strings and
        ' ShowSourceDoc is still called.
        On Error Resume Next

        With DataGridView1
            ' Val turns the branch text into a number, so "2" becomes 2 and text with no leading
            ' digits becomes 0.
            mbranch = Val(.Rows(e.RowIndex).Cells("brancode").Value)
            mscode = .Rows(e.RowIndex).Cells("vochtype").Value
            mvoch = .Rows(e.RowIndex).Cells("vochno").Value
        End With

        On Error GoTo 0
        ShowSourceDoc(mbranch, mscode, mvoch)
    End Sub

    Private Sub cmdPrvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefrPrnt(1)
    End Sub

    ''' <summary>
    ''' Print uses destination 2, which RefrPrnt handles in the same way as preview.
    ''' </summary>
    Private Sub cmdPrnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrnt.Click
        RefrPrnt(2)
    End Sub

    Private Sub cmdXLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If DataGridView1.Rows.Count <= 0 Then
            MsgBox("No Data Exist to Export!")
            Exit Sub
        Else
        End If
    End Sub

    Private Sub cmdPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefrPrnt(4)
    End Sub

    Private Sub cmdeMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefrPrnt(5)
    End Sub

    ''' <summary>
    ''' For destinations 1 and 2 this builds the HTML report and shows it in a modal ShowHTMLRpt
    ''' window, disposing the window after it closes; an empty grid is refused with a message first.
    ''' </summary>
    Private Sub RefrPrnt(ByVal destout As Integer)
        Dim rptfrm As ShowHTMLRpt
        Dim sHTML As String

        misErrors = VariantType.Empty
        If misErrors > 0 Then
        Else
            Me.Cursor = Cursors.Default

            If DataGridView1.Rows.Count <= 0 Then
                Me.Cursor = Cursors.Default
                MsgBox("Data not exist for selected criteria")
                Exit Sub
            End If

            If destout = 1 Or destout = 2 Then
                Me.Cursor = Cursors.AppStarting
                sHTML = ConvertToHtmlFile()
                Me.Cursor = Cursors.Default

                ' A new report window is created per call and disposed right after ShowDialog
                ' returns.
                rptfrm = New ShowHTMLRpt
                With rptfrm
                    .WebBrowser1.DocumentText = sHTML
                    .ShowDialog()
                    .Dispose()
                End With
                Exit Sub

            End If

        End If

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub

    Private Sub ICBinCard_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub itemdesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ExportToExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToExcelToolStripMenuItem.Click
        If DataGridView1.Rows.Count <= 0 Then
            MsgBox("No Data Exist to Export!")
            Exit Sub
        Else
            ' The report's HTML table, saved as .xls, opens in Excel.
            Dim dlg As New SaveFileDialog
            dlg.Filter = "Excel Files (*.xls)|*.xls"
            If dlg.ShowDialog() = DialogResult.OK Then
                ' WriteAllText replaces any existing file with the same name.
                IO.File.WriteAllText(dlg.FileName, ConvertToHtmlFile())
            End If
        End If
    End Sub

    Private Sub ExitToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem2.Click
        Me.Close()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' ClearSelected only removes the highlight; every branch is then checked.
    ''' </summary>
    Private Sub BranAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BranAll.Click
        Dim i As Integer

        BranchList.ClearSelected()
        For i = 0 To BranchList.Items.Count - 1
            BranchList.SetItemCheckState(i, CheckState.Checked)
        Next

    End Sub

    ''' <summary>
    ''' Checks only the branches whose first character, converted with Val, equals sBranCode, for
    ''' example "2 - North" gives 2, and unchecks all others.
    ''' </summary>
    Private Sub BranDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BranDefault.Click
        Dim i As Integer

        BranchList.ClearSelected()

        For i = 0 To BranchList.Items.Count - 1
            BranchList.SelectedItem = i
            If Val(VB.Left(UCase(BranchList.Items(i).ToString), 1)) = sBranCode Then
                BranchList.SetItemCheckState(i, CheckState.Checked)
            Else
                BranchList.SetItemCheckState(i, CheckState.Unchecked)
            End If
        Next

    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub

    ''' <summary>
    ''' Builds the bin card as an HTML page: a title block with company, period and item, a table of
    ''' the grid's visible columns and rows, and a totals row.
    ''' </summary>
    Private Function ConvertToHtmlFile() As String
        Dim sHtmlCode As StringBuilder
        Dim x As Integer

        sHtmlCode = New StringBuilder


        sHtmlCode.Append("<html xmlns='http://www.w3.org/1999/xhtml'>")
        sHtmlCode.Append("<head>")
        sHtmlCode.Append("<title>")
        sHtmlCode.Append("</title>")
        sHtmlCode.Append("<style>")
        sHtmlCode.Append("p.ex1 {")
        sHtmlCode.Append("padding-bottom: 25px;")
        sHtmlCode.Append("}")

        sHtmlCode.Append("</style>")

        sHtmlCode.Append("</head>")
        sHtmlCode.Append("<body>")

        sHtmlCode.Append("<br />")

        ' Company name, period and item text are inserted into the HTML as they are, without
        ' escaping.
        sHtmlCode.Append("<center><h1>" & scompnameprint & "</center></h1>")
        sHtmlCode.Append("<center><h3>Bin Card</center></h3>")
        sHtmlCode.Append("<center><h3>For the Period : " & Format(mdatefm, sDTDefaultFMT) & " - " & Format(mdateto, sDTDefaultFMT) & "</center></h3>")
        sHtmlCode.Append("<br />")
        sHtmlCode.Append("<center><h3>Item : " & itemcode.Text & " - " & itemdesc.Text & "</center></h3>")
        sHtmlCode.Append("<br />")

        sHtmlCode.Append("<p class='ex1'>")
        sHtmlCode.Append("<table width='100%' align='center' border='1px' cellpadding='5' cellspacing='0' ")
        sHtmlCode.Append("style='border: solid 1px blue; font-size: x-small;'>")

        sHtmlCode.Append("<tr align='center' valign='top'>")
        ' The header row follows the grid's column order and skips hidden columns, so itemcode,
        ' itemdesc and locacode do not appear.
        For r = 0 To DataGridView1.Columns.Count - 1
            If DataGridView1.Columns(r).Visible = True Then
                sHtmlCode.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
                sHtmlCode.Append(DataGridView1.Columns(r).HeaderText)
                sHtmlCode.Append("</td>")
            End If
        Next
        sHtmlCode.Append("</tr>")
        For x = 0 To DataGridView1.Rows.Count - 1
            sHtmlCode.Append("<tr align='left' valign='top'>")

            For c = 0 To DataGridView1.Columns.Count - 1
                If DataGridView1.Columns(c).Visible = True Then
                    ' Columns whose name contains DATE are centred and reformatted as dd-MM-yyyy,
                    ' e.g. a vochdate of 5 March 2024 prints as 05-03-2024.
                    If DataGridView1.Columns(c).Name.ToUpper.Contains("DATE") Then
                        sHtmlCode.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
                        If IsDBNull(DataGridView1.Rows(x).Cells(c).Value) Then
                            sHtmlCode.Append("&nbsp")
                        Else
                            If Len(Trim(DataGridView1.Rows(x).Cells(c).Value)) <= 0 Then
                                sHtmlCode.Append("&nbsp")
                            Else
                                sHtmlCode.Append(Format(CDate(DataGridView1.Rows(x).Cells(c).Value), "dd-MM-yyyy"))
                            End If
                        End If
                        sHtmlCode.Append("</td>")
                    Else
                        ' Right alignment is inferred from the column style set in ShowLedger,
                        ' which puts the three quantity columns on the right and everything else
                        ' on the left.
                        If DataGridView1.Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                            sHtmlCode.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
                            If IsDBNull(DataGridView1.Rows(x).Cells(c).Value) Then
                                sHtmlCode.Append("&nbsp")
                            Else
                                If Len(Trim(DataGridView1.Rows(x).Cells(c).Value)) <= 0 Then
                                    sHtmlCode.Append("&nbsp")
                                Else

                                    sHtmlCode.Append(DataGridView1.Rows(x).Cells(c).Value)
                                End If
                            End If
                            sHtmlCode.Append("</td>")
                        Else
                            sHtmlCode.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
                            If IsDBNull(DataGridView1.Rows(x).Cells(c).Value) Then
                                sHtmlCode.Append("&nbsp")
                            Else
                                If Len(Trim(DataGridView1.Rows(x).Cells(c).Value)) <= 0 Then
                                    sHtmlCode.Append("&nbsp")
                                Else
                                    sHtmlCode.Append(DataGridView1.Rows(x).Cells(c).Value)
                                End If
                            End If
                            sHtmlCode.Append("</td>")
                        End If
                    End If
                End If
            Next

            sHtmlCode.Append("</tr>")
        Next

        ' The totals row has a fixed eight cells that line up with the eight visible columns: the
        ' label under Branch, blanks under Date, Type and Number, then topen under Location, ttrdr
        ' under In-Qty, ttrcr under Out-Qty and tclose under Bal-Qty.
        sHtmlCode.Append("<tr align='center' valign='top'>")

        sHtmlCode.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        sHtmlCode.Append("Total : ")
        sHtmlCode.Append("</td>")

        sHtmlCode.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sHtmlCode.Append("</td>")

        sHtmlCode.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sHtmlCode.Append("</td>")

        sHtmlCode.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sHtmlCode.Append("</td>")

        sHtmlCode.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sHtmlCode.Append(topen.Text)
        sHtmlCode.Append("</td>")

        sHtmlCode.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sHtmlCode.Append(ttrdr.Text)
        sHtmlCode.Append("</td>")

        sHtmlCode.Append("<td align='center' valign='top' style='border: solid 1px black;'>")
        sHtmlCode.Append(ttrcr.Text)
        sHtmlCode.Append("</td>")


        sHtmlCode.Append("<td align='right' valign='top' style='border: solid 1px black;'>")
        sHtmlCode.Append(tclose.Text)
        sHtmlCode.Append("</td>")

        sHtmlCode.Append("</tr>")

        sHtmlCode.Append("</table>")
        sHtmlCode.Append("</p>")

        sHtmlCode.Append("</body>")
        sHtmlCode.Append("</html>")

        Return sHtmlCode.ToString

    End Function

  
End Class
