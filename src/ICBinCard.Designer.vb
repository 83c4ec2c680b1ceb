<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ICBinCard
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ICBinCard))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.topen = New System.Windows.Forms.TextBox()
        Me.ttrcr = New System.Windows.Forms.TextBox()
        Me.ttrdr = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tclose = New System.Windows.Forms.TextBox()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdShowReport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdPrnt = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdExt = New System.Windows.Forms.ToolStripButton()
        Me.PanelCriteria = New System.Windows.Forms.Panel()
        Me.BranDefault = New System.Windows.Forms.Button()
        Me.BranAll = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.BLast = New System.Windows.Forms.Button()
        Me.BFirst = New System.Windows.Forms.Button()
        Me.BForward = New System.Windows.Forms.Button()
        Me.BBack = New System.Windows.Forms.Button()
        Me.BranchList = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dateto = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.datefm = New System.Windows.Forms.DateTimePicker()
        Me.itemdesc = New System.Windows.Forms.TextBox()
        Me.h_itemcode = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.itemcode = New System.Windows.Forms.TextBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.refitemcode = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.PanelCriteria.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.topen)
        Me.Panel1.Controls.Add(Me.ttrcr)
        Me.Panel1.Controls.Add(Me.ttrdr)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.tclose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 649)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1251, 51)
        Me.Panel1.TabIndex = 308
        '
        'topen
        '
        Me.topen.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.topen.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.topen.BackColor = System.Drawing.Color.White
        Me.topen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.topen.ForeColor = System.Drawing.Color.Maroon
        Me.topen.Location = New System.Drawing.Point(688, 7)
        Me.topen.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.topen.MaxLength = 0
        Me.topen.Name = "topen"
        Me.topen.ReadOnly = True
        Me.topen.Size = New System.Drawing.Size(129, 26)
        Me.topen.TabIndex = 313
        Me.topen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ttrcr
        '
        Me.ttrcr.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ttrcr.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ttrcr.BackColor = System.Drawing.Color.White
        Me.ttrcr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ttrcr.ForeColor = System.Drawing.Color.Maroon
        Me.ttrcr.Location = New System.Drawing.Point(963, 7)
        Me.ttrcr.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ttrcr.MaxLength = 0
        Me.ttrcr.Name = "ttrcr"
        Me.ttrcr.ReadOnly = True
        Me.ttrcr.Size = New System.Drawing.Size(129, 26)
        Me.ttrcr.TabIndex = 312
        Me.ttrcr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ttrdr
        '
        Me.ttrdr.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ttrdr.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ttrdr.BackColor = System.Drawing.Color.White
        Me.ttrdr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ttrdr.ForeColor = System.Drawing.Color.Maroon
        Me.ttrdr.Location = New System.Drawing.Point(828, 7)
        Me.ttrdr.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ttrdr.MaxLength = 0
        Me.ttrdr.Name = "ttrdr"
        Me.ttrdr.ReadOnly = True
        Me.ttrdr.Size = New System.Drawing.Size(129, 26)
        Me.ttrdr.TabIndex = 311
        Me.ttrdr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(627, 14)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 17)
        Me.Label3.TabIndex = 310
        Me.Label3.Text = "Total:"
        '
        'tclose
        '
        Me.tclose.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.tclose.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.tclose.BackColor = System.Drawing.Color.White
        Me.tclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tclose.ForeColor = System.Drawing.Color.Maroon
        Me.tclose.Location = New System.Drawing.Point(1101, 7)
        Me.tclose.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tclose.MaxLength = 0
        Me.tclose.Name = "tclose"
        Me.tclose.ReadOnly = True
        Me.tclose.Size = New System.Drawing.Size(129, 26)
        Me.tclose.TabIndex = 309
        Me.tclose.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.Color.Lavender
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip.Size = New System.Drawing.Size(1251, 28)
        Me.MenuStrip.TabIndex = 314
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportToExcelToolStripMenuItem, Me.ToolStripSeparator8, Me.ExitToolStripMenuItem2})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(44, 24)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ExportToExcelToolStripMenuItem
        '
        Me.ExportToExcelToolStripMenuItem.Name = "ExportToExcelToolStripMenuItem"
        Me.ExportToExcelToolStripMenuItem.Size = New System.Drawing.Size(177, 24)
        Me.ExportToExcelToolStripMenuItem.Text = "Export to Excel"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(174, 6)
        '
        'ExitToolStripMenuItem2
        '
        Me.ExitToolStripMenuItem2.Name = "ExitToolStripMenuItem2"
        Me.ExitToolStripMenuItem2.Size = New System.Drawing.Size(177, 24)
        Me.ExitToolStripMenuItem2.Text = "E&xit"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(45, 24)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdShowReport, Me.ToolStripSeparator10, Me.cmdPrnt, Me.ToolStripSeparator1, Me.cmdExt})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 28)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1251, 43)
        Me.ToolStrip.TabIndex = 315
        Me.ToolStrip.TabStop = True
        Me.ToolStrip.Text = "ToolStrip"
        '
        'cmdShowReport
        '
        Me.cmdShowReport.Image = CType(resources.GetObject("cmdShowReport.Image"), System.Drawing.Image)
        Me.cmdShowReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdShowReport.Name = "cmdShowReport"
        Me.cmdShowReport.Size = New System.Drawing.Size(49, 40)
        Me.cmdShowReport.Text = "&Show"
        Me.cmdShowReport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 43)
        '
        'cmdPrnt
        '
        Me.cmdPrnt.AutoSize = False
        Me.cmdPrnt.Image = CType(resources.GetObject("cmdPrnt.Image"), System.Drawing.Image)
        Me.cmdPrnt.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdPrnt.Name = "cmdPrnt"
        Me.cmdPrnt.Size = New System.Drawing.Size(40, 33)
        Me.cmdPrnt.Tag = "F01-08"
        Me.cmdPrnt.Text = "&Print"
        Me.cmdPrnt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 43)
        '
        'cmdExt
        '
        Me.cmdExt.AutoSize = False
        Me.cmdExt.Image = CType(resources.GetObject("cmdExt.Image"), System.Drawing.Image)
        Me.cmdExt.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdExt.Name = "cmdExt"
        Me.cmdExt.Size = New System.Drawing.Size(40, 33)
        Me.cmdExt.Tag = "F01-03"
        Me.cmdExt.Text = "&Close"
        Me.cmdExt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'PanelCriteria
        '
        Me.PanelCriteria.BackColor = System.Drawing.Color.White
        Me.PanelCriteria.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelCriteria.Controls.Add(Me.Label6)
        Me.PanelCriteria.Controls.Add(Me.refitemcode)
        Me.PanelCriteria.Controls.Add(Me.BranDefault)
        Me.PanelCriteria.Controls.Add(Me.BranAll)
        Me.PanelCriteria.Controls.Add(Me.Label4)
        Me.PanelCriteria.Controls.Add(Me.RadioButton2)
        Me.PanelCriteria.Controls.Add(Me.RadioButton1)
        Me.PanelCriteria.Controls.Add(Me.BLast)
        Me.PanelCriteria.Controls.Add(Me.BFirst)
        Me.PanelCriteria.Controls.Add(Me.BForward)
        Me.PanelCriteria.Controls.Add(Me.BBack)
        Me.PanelCriteria.Controls.Add(Me.BranchList)
        Me.PanelCriteria.Controls.Add(Me.Label2)
        Me.PanelCriteria.Controls.Add(Me.dateto)
        Me.PanelCriteria.Controls.Add(Me.Label1)
        Me.PanelCriteria.Controls.Add(Me.datefm)
        Me.PanelCriteria.Controls.Add(Me.itemdesc)
        Me.PanelCriteria.Controls.Add(Me.h_itemcode)
        Me.PanelCriteria.Controls.Add(Me.Label5)
        Me.PanelCriteria.Controls.Add(Me.itemcode)
        Me.PanelCriteria.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCriteria.Location = New System.Drawing.Point(0, 71)
        Me.PanelCriteria.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PanelCriteria.Name = "PanelCriteria"
        Me.PanelCriteria.Size = New System.Drawing.Size(1251, 122)
        Me.PanelCriteria.TabIndex = 316
        '
        'BranDefault
        '
        Me.BranDefault.BackColor = System.Drawing.Color.White
        Me.BranDefault.Location = New System.Drawing.Point(1111, 86)
        Me.BranDefault.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BranDefault.Name = "BranDefault"
        Me.BranDefault.Size = New System.Drawing.Size(121, 28)
        Me.BranDefault.TabIndex = 460
        Me.BranDefault.TabStop = False
        Me.BranDefault.Text = "Select Default"
        Me.BranDefault.UseVisualStyleBackColor = False
        '
        'BranAll
        '
        Me.BranAll.BackColor = System.Drawing.Color.White
        Me.BranAll.Location = New System.Drawing.Point(1005, 86)
        Me.BranAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BranAll.Name = "BranAll"
        Me.BranAll.Size = New System.Drawing.Size(104, 28)
        Me.BranAll.TabIndex = 459
        Me.BranAll.TabStop = False
        Me.BranAll.Text = "Select ALL"
        Me.BranAll.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(783, 7)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 17)
        Me.Label4.TabIndex = 448
        Me.Label4.Text = "Stock Method :"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(779, 60)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(150, 21)
        Me.RadioButton2.TabIndex = 447
        Me.RadioButton2.Text = "As Per Despatches"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(779, 34)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(110, 21)
        Me.RadioButton1.TabIndex = 446
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "As Per Sales"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'BLast
        '
        Me.BLast.BackColor = System.Drawing.Color.DarkGray
        Me.BLast.Location = New System.Drawing.Point(713, 44)
        Me.BLast.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BLast.Name = "BLast"
        Me.BLast.Size = New System.Drawing.Size(37, 28)
        Me.BLast.TabIndex = 440
        Me.BLast.TabStop = False
        Me.BLast.Text = ">>"
        Me.BLast.UseVisualStyleBackColor = False
        '
        'BFirst
        '
        Me.BFirst.BackColor = System.Drawing.Color.DarkGray
        Me.BFirst.Location = New System.Drawing.Point(673, 44)
        Me.BFirst.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BFirst.Name = "BFirst"
        Me.BFirst.Size = New System.Drawing.Size(37, 28)
        Me.BFirst.TabIndex = 439
        Me.BFirst.TabStop = False
        Me.BFirst.Text = "<<"
        Me.BFirst.UseVisualStyleBackColor = False
        '
        'BForward
        '
        Me.BForward.BackColor = System.Drawing.Color.DarkGray
        Me.BForward.Location = New System.Drawing.Point(643, 44)
        Me.BForward.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BForward.Name = "BForward"
        Me.BForward.Size = New System.Drawing.Size(28, 28)
        Me.BForward.TabIndex = 438
        Me.BForward.TabStop = False
        Me.BForward.Text = ">"
        Me.BForward.UseVisualStyleBackColor = False
        '
        'BBack
        '
        Me.BBack.BackColor = System.Drawing.Color.DarkGray
        Me.BBack.Location = New System.Drawing.Point(612, 44)
        Me.BBack.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BBack.Name = "BBack"
        Me.BBack.Size = New System.Drawing.Size(28, 28)
        Me.BBack.TabIndex = 437
        Me.BBack.TabStop = False
        Me.BBack.Text = "<"
        Me.BBack.UseVisualStyleBackColor = False
        '
        'BranchList
        '
        Me.BranchList.Enabled = False
        Me.BranchList.FormattingEnabled = True
        Me.BranchList.Location = New System.Drawing.Point(1005, 2)
        Me.BranchList.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BranchList.Name = "BranchList"
        Me.BranchList.ScrollAlwaysVisible = True
        Me.BranchList.Size = New System.Drawing.Size(225, 72)
        Me.BranchList.TabIndex = 436
        Me.BranchList.ThreeDCheckBoxes = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(569, 12)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 17)
        Me.Label2.TabIndex = 197
        Me.Label2.Text = "To :"
        '
        'dateto
        '
        Me.dateto.CustomFormat = "dd/MMM/yyyy"
        Me.dateto.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dateto.Location = New System.Drawing.Point(609, 7)
        Me.dateto.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dateto.Name = "dateto"
        Me.dateto.Size = New System.Drawing.Size(140, 22)
        Me.dateto.TabIndex = 195
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(289, 12)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 17)
        Me.Label1.TabIndex = 196
        Me.Label1.Text = "Date Range, From"
        '
        'datefm
        '
        Me.datefm.CustomFormat = "dd/MMM/yyyy"
        Me.datefm.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.datefm.Location = New System.Drawing.Point(420, 7)
        Me.datefm.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.datefm.Name = "datefm"
        Me.datefm.Size = New System.Drawing.Size(141, 22)
        Me.datefm.TabIndex = 194
        '
        'itemdesc
        '
        Me.itemdesc.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.itemdesc.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.itemdesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.itemdesc.Location = New System.Drawing.Point(88, 44)
        Me.itemdesc.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.itemdesc.MaxLength = 0
        Me.itemdesc.Name = "itemdesc"
        Me.itemdesc.ReadOnly = True
        Me.itemdesc.Size = New System.Drawing.Size(519, 26)
        Me.itemdesc.TabIndex = 11
        Me.itemdesc.TabStop = False
        '
        'h_itemcode
        '
        Me.h_itemcode.BackColor = System.Drawing.Color.DarkGray
        Me.h_itemcode.Location = New System.Drawing.Point(239, 10)
        Me.h_itemcode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.h_itemcode.Name = "h_itemcode"
        Me.h_itemcode.Size = New System.Drawing.Size(28, 28)
        Me.h_itemcode.TabIndex = 10
        Me.h_itemcode.TabStop = False
        Me.h_itemcode.Text = ">"
        Me.h_itemcode.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 16)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 17)
        Me.Label5.TabIndex = 191
        Me.Label5.Text = "Item Code"
        '
        'itemcode
        '
        Me.itemcode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.itemcode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.itemcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.itemcode.Location = New System.Drawing.Point(88, 10)
        Me.itemcode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.itemcode.MaxLength = 0
        Me.itemcode.Name = "itemcode"
        Me.itemcode.Size = New System.Drawing.Size(147, 26)
        Me.itemcode.TabIndex = 9
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 193)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(1251, 456)
        Me.DataGridView1.TabIndex = 319
        '
        'refitemcode
        '
        Me.refitemcode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.refitemcode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.refitemcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.refitemcode.Location = New System.Drawing.Point(257, 78)
        Me.refitemcode.Margin = New System.Windows.Forms.Padding(4)
        Me.refitemcode.MaxLength = 0
        Me.refitemcode.Name = "refitemcode"
        Me.refitemcode.ReadOnly = True
        Me.refitemcode.Size = New System.Drawing.Size(350, 26)
        Me.refitemcode.TabIndex = 461
        Me.refitemcode.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(108, 84)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(141, 17)
        Me.Label6.TabIndex = 462
        Me.Label6.Text = "Reference Item Code"
        '
        'ICBinCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1251, 700)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.PanelCriteria)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.Panel1)
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "ICBinCard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.PanelCriteria.ResumeLayout(False)
        Me.PanelCriteria.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents topen As System.Windows.Forms.TextBox
    Friend WithEvents ttrcr As System.Windows.Forms.TextBox
    Friend WithEvents ttrdr As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tclose As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdShowReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdPrnt As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdExt As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelCriteria As System.Windows.Forms.Panel
    Friend WithEvents BLast As System.Windows.Forms.Button
    Friend WithEvents BFirst As System.Windows.Forms.Button
    Friend WithEvents BForward As System.Windows.Forms.Button
    Friend WithEvents BBack As System.Windows.Forms.Button
    Friend WithEvents BranchList As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dateto As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents datefm As System.Windows.Forms.DateTimePicker
    Friend WithEvents itemdesc As System.Windows.Forms.TextBox
    Friend WithEvents h_itemcode As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents itemcode As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents BranDefault As System.Windows.Forms.Button
    Friend WithEvents BranAll As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents refitemcode As System.Windows.Forms.TextBox
End Class
