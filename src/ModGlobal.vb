Imports MySql.Data.MySqlClient
Imports System.Configuration
Imports System.Text.RegularExpressions
''' <summary>
''' Settings shared by the forms, the company database's data function, the item lookup and the
''' source document view, and the start of the program.
''' </summary>
Public Module ModGlobal
    Public sMenudesc, sCompName, scompnameprint, sUserId, sAccess, sBranCode As String
    Public snoofbranches, sReportLimitDays As Integer
    Public dtbranches As DataTable
    Public sLinkDoc As String = ""
    Public sDTDefaultFMT, sDtQuery, sYearTag, sbranlist As String
    Public mdatefm, mdateto As Date
    Public dsnCompType, dsnCompStr As String

    ''' <summary>
    ''' Starts the Bin Card; an item code on the command line is loaded at once.
    ''' </summary>
    Public Sub Main(ByVal args() As String)
        LoadSettings()
        If args.Length > 0 Then sLinkDoc = args(0)
        Application.EnableVisualStyles()
        Application.Run(New ICBinCard)
    End Sub

    ''' <summary>
    ''' Reads the settings from the config file's appSettings, the branches from the company
    ''' database, and sets the date range to this month.
    ''' </summary>
    Public Sub LoadSettings()
        Dim cfg = ConfigurationManager.AppSettings
        dsnCompType = cfg("dsnCompType")
        dsnCompStr = cfg("dsnCompStr")
        sYearTag = cfg("sYearTag")
        sCompName = cfg("sCompName")
        scompnameprint = sCompName
        sMenudesc = "Bin Card"
        sUserId = cfg("sUserId")
        sBranCode = cfg("sBranCode")
        sAccess = cfg("sAccess")
        sReportLimitDays = Val(cfg("sReportLimitDays"))
        sDTDefaultFMT = cfg("sDTDefaultFMT")
        sDtQuery = "yyyy-MM-dd"
        dtbranches = getdata(dsnCompType, dsnCompStr, "select brancode,brandesc from branches order by brancode")
        snoofbranches = dtbranches.Rows.Count
        mdatefm = New Date(Today.Year, Today.Month, 1)
        mdateto = Today
    End Sub

    ''' <summary>
    ''' Runs a query on the company database (MariaDB) and returns its rows. Values go in as
    ''' parameters. The two-argument isnull of the queries is MariaDB's ifnull.
    ''' </summary>
    Public Function getdata(ByVal sType As String, ByVal sConnStr As String, ByVal sQuery As String, ByVal ParamArray parms() As MySqlParameter) As DataTable
        Dim dt As New DataTable
        sQuery = Regex.Replace(sQuery, "\bisnull\(", "ifnull(", RegexOptions.IgnoreCase)
        Using con As New MySqlConnection(sConnStr), cmd As New MySqlCommand(sQuery, con)
            cmd.Parameters.AddRange(parms)
            Using da As New MySqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' The item lookup: lists the live items and returns the picked one's returned column, or
    ''' the current value when the dialog is closed without a pick.
    ''' </summary>
    Public Function HelpShow(ByVal sField As String, ByVal sFormName As String, ByVal sValue As String, ByVal sReturn As String, ByVal sBranch As String, ByVal sExtra As String) As String
        Dim sQuery As String = "select itemcode,itemdesc from icitems" & sYearTag & " where (iscancel is null or iscancel<=0) order by itemcode"
        Dim row As DataGridViewRow = ShowGrid("Items", getdata(dsnCompType, dsnCompStr, sQuery))
        If row Is Nothing Then Return sValue
        Return row.Cells(sReturn).Value
    End Function

    ''' <summary>
    ''' The item's row, with its description and reference item code.
    ''' </summary>
    Public Function GetItems(ByVal sItemCode As String) As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select itemcode,itemdesc,refitemcode from icitems" & sYearTag & " where itemcode=@itemcode", New MySqlParameter("@itemcode", sItemCode))
    End Function

    ''' <summary>
    ''' Shows the lines of one voucher, read-only.
    ''' </summary>
    Public Sub ShowSourceDoc(ByVal nBranch As Decimal, ByVal sVochType As String, ByVal sVochNo As String)
        Dim sQuery As String = "select a.vochdate,a.itemcode,b.itemdesc,a.locacode,a.qty,a.qtydsp from ictran" & sYearTag & " a "
        sQuery = sQuery & "left join icitems" & sYearTag & " b on b.itemcode=a.itemcode "
        sQuery = sQuery & "where a.brancode=@brancode and a.vochtype=@vochtype and a.vochno=@vochno"
        ShowGrid(sVochType & " " & sVochNo, getdata(dsnCompType, dsnCompStr, sQuery, New MySqlParameter("@brancode", nBranch), New MySqlParameter("@vochtype", sVochType), New MySqlParameter("@vochno", sVochNo)))
    End Sub

    ''' <summary>
    ''' Shows rows in a read-only grid dialog. OK or a double-click on a row closes it and
    ''' returns the current row; closing it otherwise returns Nothing.
    ''' </summary>
    Private Function ShowGrid(ByVal sTitle As String, ByVal dt As DataTable) As DataGridViewRow
        Dim frm As New Form, grid As New DataGridView, ok As New Button
        frm.Text = sTitle
        frm.Size = New Drawing.Size(700, 450)
        frm.StartPosition = FormStartPosition.CenterParent
        grid.Dock = DockStyle.Fill
        grid.ReadOnly = True
        grid.AllowUserToAddRows = False
        grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grid.DataSource = dt
        AddHandler grid.CellDoubleClick, Sub(s, e) If e.RowIndex >= 0 Then frm.DialogResult = DialogResult.OK
        ok.Text = "OK"
        ok.Dock = DockStyle.Bottom
        ok.DialogResult = DialogResult.OK
        frm.Controls.Add(grid)
        frm.Controls.Add(ok)
        frm.AcceptButton = ok
        If frm.ShowDialog() = DialogResult.OK Then Return grid.CurrentRow
        Return Nothing
    End Function
End Module
