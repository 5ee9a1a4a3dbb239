<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmIgnition
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents pic2 As System.Windows.Forms.PictureBox
    Public WithEvents pic As System.Windows.Forms.PictureBox
    Public WithEvents _tab_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents txtInfo As System.Windows.Forms.TextBox
    Public WithEvents _tab_TabPage1 As System.Windows.Forms.TabPage
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents mnNew As System.Windows.Forms.MenuItem
    Public WithEvents mnOpen As System.Windows.Forms.MenuItem
    Public WithEvents mnSave As System.Windows.Forms.MenuItem
    Public WithEvents mnExit As System.Windows.Forms.MenuItem
    Public WithEvents mnFile As System.Windows.Forms.MenuItem
    Public WithEvents mnUpdate As System.Windows.Forms.MenuItem
    Public WithEvents mnData As System.Windows.Forms.MenuItem
    Public WithEvents mnAbout As System.Windows.Forms.MenuItem
    Public WithEvents mnAbout_ As System.Windows.Forms.MenuItem
    Friend WithEvents openDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents saveDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents grd0 As grid
    Friend WithEvents grd1 As grid
    Public MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents grd2 As grid
    Friend WithEvents im As System.Windows.Forms.ImageList
    Friend WithEvents tool As System.Windows.Forms.ToolBar
    Friend WithEvents txtDatos As System.Windows.Forms.TextBox
    Public WithEvents pestaña As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents grdTable As grid
    Friend WithEvents grd3 As grid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmIgnition))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pestaña = New System.Windows.Forms.TabControl
        Me._tab_TabPage0 = New System.Windows.Forms.TabPage
        Me.grd0 = New SPIgnition.grid
        Me.grd1 = New SPIgnition.grid
        Me.grd2 = New SPIgnition.grid
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.pic2 = New System.Windows.Forms.PictureBox
        Me.pic = New System.Windows.Forms.PictureBox
        Me._tab_TabPage1 = New System.Windows.Forms.TabPage
        Me.txtDatos = New System.Windows.Forms.TextBox
        Me.txtInfo = New System.Windows.Forms.TextBox
        Me.grd3 = New SPIgnition.grid
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.grdTable = New SPIgnition.grid
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnFile = New System.Windows.Forms.MenuItem
        Me.mnNew = New System.Windows.Forms.MenuItem
        Me.mnOpen = New System.Windows.Forms.MenuItem
        Me.mnSave = New System.Windows.Forms.MenuItem
        Me.mnExit = New System.Windows.Forms.MenuItem
        Me.mnData = New System.Windows.Forms.MenuItem
        Me.mnUpdate = New System.Windows.Forms.MenuItem
        Me.mnAbout_ = New System.Windows.Forms.MenuItem
        Me.mnAbout = New System.Windows.Forms.MenuItem
        Me.openDialog = New System.Windows.Forms.OpenFileDialog
        Me.saveDialog = New System.Windows.Forms.SaveFileDialog
        Me.im = New System.Windows.Forms.ImageList(Me.components)
        Me.tool = New System.Windows.Forms.ToolBar
        Me.pestaña.SuspendLayout()
        Me._tab_TabPage0.SuspendLayout()
        Me._tab_TabPage1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pestaña
        '
        Me.pestaña.Controls.Add(Me._tab_TabPage0)
        Me.pestaña.Controls.Add(Me._tab_TabPage1)
        Me.pestaña.Controls.Add(Me.TabPage1)
        Me.pestaña.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pestaña.ItemSize = New System.Drawing.Size(42, 18)
        Me.pestaña.Location = New System.Drawing.Point(0, 22)
        Me.pestaña.Name = "pestaña"
        Me.pestaña.SelectedIndex = 0
        Me.pestaña.Size = New System.Drawing.Size(765, 545)
        Me.pestaña.TabIndex = 1
        '
        '_tab_TabPage0
        '
        Me._tab_TabPage0.Controls.Add(Me.grd0)
        Me._tab_TabPage0.Controls.Add(Me.grd1)
        Me._tab_TabPage0.Controls.Add(Me.grd2)
        Me._tab_TabPage0.Controls.Add(Me.Label5)
        Me._tab_TabPage0.Controls.Add(Me.Label4)
        Me._tab_TabPage0.Controls.Add(Me.Label3)
        Me._tab_TabPage0.Controls.Add(Me.Label6)
        Me._tab_TabPage0.Controls.Add(Me.pic2)
        Me._tab_TabPage0.Controls.Add(Me.pic)
        Me._tab_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._tab_TabPage0.Name = "_tab_TabPage0"
        Me._tab_TabPage0.Size = New System.Drawing.Size(757, 519)
        Me._tab_TabPage0.TabIndex = 0
        Me._tab_TabPage0.Text = "Map"
        '
        'grd0
        '
        Me.grd0.CellBackColor = System.Drawing.Color.Black
        Me.grd0.Col = 1
        Me.grd0.Cols = 2
        Me.grd0.FixedRows = 1
        Me.grd0.key = ""
        Me.grd0.Location = New System.Drawing.Point(8, 24)
        Me.grd0.Name = "grd0"
        Me.grd0.Row = 1
        Me.grd0.Rows = 2
        Me.grd0.Size = New System.Drawing.Size(144, 480)
        Me.grd0.TabIndex = 14
        '
        'grd1
        '
        Me.grd1.CellBackColor = System.Drawing.Color.Black
        Me.grd1.Col = 1
        Me.grd1.Cols = 2
        Me.grd1.FixedRows = 1
        Me.grd1.key = ""
        Me.grd1.Location = New System.Drawing.Point(592, 24)
        Me.grd1.Name = "grd1"
        Me.grd1.Row = 1
        Me.grd1.Rows = 2
        Me.grd1.Size = New System.Drawing.Size(144, 280)
        Me.grd1.TabIndex = 15
        Me.grd1.Visible = False
        '
        'grd2
        '
        Me.grd2.CellBackColor = System.Drawing.Color.Black
        Me.grd2.Col = 1
        Me.grd2.Cols = 2
        Me.grd2.FixedRows = 1
        Me.grd2.key = ""
        Me.grd2.Location = New System.Drawing.Point(592, 328)
        Me.grd2.Name = "grd2"
        Me.grd2.Row = 1
        Me.grd2.Rows = 2
        Me.grd2.Size = New System.Drawing.Size(144, 160)
        Me.grd2.TabIndex = 16
        Me.grd2.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(602, 310)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(111, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Advance (%) vs Gear"
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(594, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(108, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Advance (%) vs TPS"
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(10, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Advance (deg) vs RPM"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(164, 312)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(111, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Advance (%) vs Gear"
        Me.Label6.Visible = False
        '
        'pic2
        '
        Me.pic2.BackColor = System.Drawing.SystemColors.HighlightText
        Me.pic2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pic2.Cursor = System.Windows.Forms.Cursors.Default
        Me.pic2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pic2.Location = New System.Drawing.Point(162, 332)
        Me.pic2.Name = "pic2"
        Me.pic2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pic2.Size = New System.Drawing.Size(422, 167)
        Me.pic2.TabIndex = 2
        Me.pic2.TabStop = False
        Me.pic2.Visible = False
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.SystemColors.HighlightText
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pic.Cursor = System.Windows.Forms.Cursors.Default
        Me.pic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pic.Location = New System.Drawing.Point(160, 24)
        Me.pic.Name = "pic"
        Me.pic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pic.Size = New System.Drawing.Size(584, 480)
        Me.pic.TabIndex = 3
        Me.pic.TabStop = False
        '
        '_tab_TabPage1
        '
        Me._tab_TabPage1.Controls.Add(Me.txtDatos)
        Me._tab_TabPage1.Controls.Add(Me.txtInfo)
        Me._tab_TabPage1.Controls.Add(Me.grd3)
        Me._tab_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._tab_TabPage1.Name = "_tab_TabPage1"
        Me._tab_TabPage1.Size = New System.Drawing.Size(749, 509)
        Me._tab_TabPage1.TabIndex = 1
        Me._tab_TabPage1.Text = "Data"
        '
        'txtDatos
        '
        Me.txtDatos.Location = New System.Drawing.Point(24, 296)
        Me.txtDatos.Multiline = True
        Me.txtDatos.Name = "txtDatos"
        Me.txtDatos.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDatos.Size = New System.Drawing.Size(656, 192)
        Me.txtDatos.TabIndex = 18
        Me.txtDatos.Text = ""
        '
        'txtInfo
        '
        Me.txtInfo.AcceptsReturn = True
        Me.txtInfo.AutoSize = False
        Me.txtInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtInfo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInfo.Location = New System.Drawing.Point(328, 36)
        Me.txtInfo.MaxLength = 0
        Me.txtInfo.Multiline = True
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.ReadOnly = True
        Me.txtInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInfo.Size = New System.Drawing.Size(355, 252)
        Me.txtInfo.TabIndex = 13
        Me.txtInfo.Text = ""
        '
        'grd3
        '
        Me.grd3.CellBackColor = System.Drawing.Color.Black
        Me.grd3.Col = 1
        Me.grd3.Cols = 2
        Me.grd3.FixedRows = 1
        Me.grd3.key = ""
        Me.grd3.Location = New System.Drawing.Point(24, 32)
        Me.grd3.Name = "grd3"
        Me.grd3.Row = 1
        Me.grd3.Rows = 2
        Me.grd3.Size = New System.Drawing.Size(272, 256)
        Me.grd3.TabIndex = 17
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grdTable)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(749, 509)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Table"
        '
        'grdTable
        '
        Me.grdTable.CellBackColor = System.Drawing.Color.Black
        Me.grdTable.Col = 1
        Me.grdTable.Cols = 2
        Me.grdTable.FixedRows = 1
        Me.grdTable.key = ""
        Me.grdTable.Location = New System.Drawing.Point(8, 8)
        Me.grdTable.Name = "grdTable"
        Me.grdTable.Row = 1
        Me.grdTable.Rows = 2
        Me.grdTable.Size = New System.Drawing.Size(344, 472)
        Me.grdTable.TabIndex = 15
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnFile, Me.mnData, Me.mnAbout_})
        '
        'mnFile
        '
        Me.mnFile.Index = 0
        Me.mnFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnNew, Me.mnOpen, Me.mnSave, Me.mnExit})
        Me.mnFile.Text = "File"
        '
        'mnNew
        '
        Me.mnNew.Index = 0
        Me.mnNew.Text = "New"
        '
        'mnOpen
        '
        Me.mnOpen.Index = 1
        Me.mnOpen.Text = "Open"
        '
        'mnSave
        '
        Me.mnSave.Index = 2
        Me.mnSave.Text = "Save"
        '
        'mnExit
        '
        Me.mnExit.Index = 3
        Me.mnExit.Text = "Exit"
        '
        'mnData
        '
        Me.mnData.Index = 1
        Me.mnData.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnUpdate})
        Me.mnData.Text = "Data"
        '
        'mnUpdate
        '
        Me.mnUpdate.Index = 0
        Me.mnUpdate.Text = "Update Ignition table"
        '
        'mnAbout_
        '
        Me.mnAbout_.Index = 2
        Me.mnAbout_.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnAbout})
        Me.mnAbout_.Text = "About"
        '
        'mnAbout
        '
        Me.mnAbout.Index = 0
        Me.mnAbout.Text = "About SP-Ignition"
        '
        'im
        '
        Me.im.ImageSize = New System.Drawing.Size(16, 16)
        Me.im.ImageStream = CType(resources.GetObject("im.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.im.TransparentColor = System.Drawing.Color.Transparent
        '
        'tool
        '
        Me.tool.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tool.ButtonSize = New System.Drawing.Size(16, 16)
        Me.tool.DropDownArrows = True
        Me.tool.ImageList = Me.im
        Me.tool.Location = New System.Drawing.Point(0, 0)
        Me.tool.Name = "tool"
        Me.tool.ShowToolTips = True
        Me.tool.Size = New System.Drawing.Size(765, 22)
        Me.tool.TabIndex = 2
        '
        'frmIgnition
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(765, 567)
        Me.Controls.Add(Me.pestaña)
        Me.Controls.Add(Me.tool)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(11, 57)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmIgnition"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "SP-Ignition 0.1"
        Me.pestaña.ResumeLayout(False)
        Me._tab_TabPage0.ResumeLayout(False)
        Me._tab_TabPage1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
