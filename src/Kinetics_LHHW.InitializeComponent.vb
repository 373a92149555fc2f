Partial Class Kinetics_LHHW
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Kinetics_LHHW))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.FrmLHHW = New System.Windows.Forms.Panel()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.SSTab = New System.Windows.Forms.TabControl()
        Me._SSTab_TabPage0 = New System.Windows.Forms.TabPage()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.txtpreacno = New System.Windows.Forms.NumericUpDown()
        Me.lblprid = New System.Windows.Forms.Label()
        Me.lblReaction = New System.Windows.Forms.Label()
        Me.lblreacph = New System.Windows.Forms.Label()
        Me.lblpcbasis = New System.Windows.Forms.Label()
        Me.lblHOR = New System.Windows.Forms.Label()
        Me.cboprid = New System.Windows.Forms.ComboBox()
        Me.Frmpwrph = New System.Windows.Forms.GroupBox()
        Me.UltraGrid1 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.cbopreaction = New System.Windows.Forms.ComboBox()
        Me.cbopreacph = New System.Windows.Forms.ComboBox()
        Me.cbopcbasis = New System.Windows.Forms.ComboBox()
        Me.chkHOR = New System.Windows.Forms.CheckBox()
        Me.cboHORuom = New System.Windows.Forms.ComboBox()
        Me.txtHOR = New System.Windows.Forms.TextBox()
        Me.lblpreacno = New System.Windows.Forms.Label()
        Me._SSTab_TabPage1 = New System.Windows.Forms.TabPage()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkToterm = New System.Windows.Forms.CheckBox()
        Me.cboTrefuom = New System.Windows.Forms.ComboBox()
        Me.txtTref = New System.Windows.Forms.TextBox()
        Me.txtpprexp = New System.Windows.Forms.TextBox()
        Me.txtptexp = New System.Windows.Forms.TextBox()
        Me.txtpacteng = New System.Windows.Forms.TextBox()
        Me.cbopactenguom = New System.Windows.Forms.ComboBox()
        Me.lblTref = New System.Windows.Forms.Label()
        Me.lblpprexp = New System.Windows.Forms.Label()
        Me.lblptexp = New System.Windows.Forms.Label()
        Me.lblpacteng = New System.Windows.Forms.Label()
        Me._SSTab_TabPage2 = New System.Windows.Forms.TabPage()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me._frmdterm_0 = New System.Windows.Forms.GroupBox()
        Me._txtDriveConst_0 = New System.Windows.Forms.TextBox()
        Me._txtDriveConst_1 = New System.Windows.Forms.TextBox()
        Me._txtDriveConst_2 = New System.Windows.Forms.TextBox()
        Me._txtDriveConst_3 = New System.Windows.Forms.TextBox()
        Me._lblDriveConst_0 = New System.Windows.Forms.Label()
        Me._lblDriveConst_1 = New System.Windows.Forms.Label()
        Me._lblDriveConst_2 = New System.Windows.Forms.Label()
        Me._lblDriveConst_3 = New System.Windows.Forms.Label()
        Me.frmLHWExp = New System.Windows.Forms.GroupBox()
        Me.UltraGrid2 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.cboDriveTerm = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblDriveTerm = New System.Windows.Forms.Label()
        Me._SSTab_TabPage3 = New System.Windows.Forms.TabPage()
        Me.txtAdTermNo = New System.Windows.Forms.NumericUpDown()
        Me.Picture2 = New System.Windows.Forms.PictureBox()
        Me.frmAdTerm = New System.Windows.Forms.GroupBox()
        Me.frmAdExp = New System.Windows.Forms.GroupBox()
        Me.UltraGrid3 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.frmAdConst = New System.Windows.Forms.GroupBox()
        Me._txtAdConst_3 = New System.Windows.Forms.TextBox()
        Me._txtAdConst_2 = New System.Windows.Forms.TextBox()
        Me._txtAdConst_1 = New System.Windows.Forms.TextBox()
        Me._txtAdConst_0 = New System.Windows.Forms.TextBox()
        Me._lblAdConst_3 = New System.Windows.Forms.Label()
        Me._lblAdConst_2 = New System.Windows.Forms.Label()
        Me._lblAdConst_1 = New System.Windows.Forms.Label()
        Me._lblAdConst_0 = New System.Windows.Forms.Label()
        Me.cboAdTerm = New System.Windows.Forms.ComboBox()
        Me.lblAdTerm = New System.Windows.Forms.Label()
        Me.txtAdPower = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me._lbllhw_7 = New System.Windows.Forms.Label()
        Me.lblAdTermNo = New System.Windows.Forms.Label()
        Me.FrmLHHW.SuspendLayout()
        Me.SSTab.SuspendLayout()
        Me._SSTab_TabPage0.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtpreacno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frmpwrph.SuspendLayout()
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab_TabPage1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab_TabPage2.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._frmdterm_0.SuspendLayout()
        Me.frmLHWExp.SuspendLayout()
        CType(Me.UltraGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab_TabPage3.SuspendLayout()
        CType(Me.txtAdTermNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmAdTerm.SuspendLayout()
        Me.frmAdExp.SuspendLayout()
        CType(Me.UltraGrid3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmAdConst.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLHHW
        '
        Me.FrmLHHW.BackColor = System.Drawing.SystemColors.Control
        Me.FrmLHHW.Controls.Add(Me.cmdHelp)
        Me.FrmLHHW.Controls.Add(Me.SSTab)
        Me.FrmLHHW.Cursor = System.Windows.Forms.Cursors.Default
        Me.FrmLHHW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrmLHHW.Location = New System.Drawing.Point(0, 0)
        Me.FrmLHHW.Name = "FrmLHHW"
        Me.FrmLHHW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrmLHHW.Size = New System.Drawing.Size(413, 517)
        Me.FrmLHHW.TabIndex = 0
        Me.FrmLHHW.Text = "LHHW"
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(328, 489)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(78, 22)
        Me.cmdHelp.TabIndex = 8
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'SSTab
        '
        Me.SSTab.Controls.Add(Me._SSTab_TabPage0)
        Me.SSTab.Controls.Add(Me._SSTab_TabPage1)
        Me.SSTab.Controls.Add(Me._SSTab_TabPage2)
        Me.SSTab.Controls.Add(Me._SSTab_TabPage3)
        Me.SSTab.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab.Location = New System.Drawing.Point(4, 4)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.SelectedIndex = 0
        Me.SSTab.Size = New System.Drawing.Size(406, 479)
        Me.SSTab.TabIndex = 1
        '
        '_SSTab_TabPage0
        '
        Me._SSTab_TabPage0.Controls.Add(Me.PictureBox2)
        Me._SSTab_TabPage0.Controls.Add(Me.txtpreacno)
        Me._SSTab_TabPage0.Controls.Add(Me.lblprid)
        Me._SSTab_TabPage0.Controls.Add(Me.lblReaction)
        Me._SSTab_TabPage0.Controls.Add(Me.lblreacph)
        Me._SSTab_TabPage0.Controls.Add(Me.lblpcbasis)
        Me._SSTab_TabPage0.Controls.Add(Me.lblHOR)
        Me._SSTab_TabPage0.Controls.Add(Me.cboprid)
        Me._SSTab_TabPage0.Controls.Add(Me.Frmpwrph)
        Me._SSTab_TabPage0.Controls.Add(Me.cbopreaction)
        Me._SSTab_TabPage0.Controls.Add(Me.cbopreacph)
        Me._SSTab_TabPage0.Controls.Add(Me.cbopcbasis)
        Me._SSTab_TabPage0.Controls.Add(Me.chkHOR)
        Me._SSTab_TabPage0.Controls.Add(Me.cboHORuom)
        Me._SSTab_TabPage0.Controls.Add(Me.txtHOR)
        Me._SSTab_TabPage0.Controls.Add(Me.lblpreacno)
        Me._SSTab_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab_TabPage0.Name = "_SSTab_TabPage0"
        Me._SSTab_TabPage0.Size = New System.Drawing.Size(398, 453)
        Me._SSTab_TabPage0.TabIndex = 0
        Me._SSTab_TabPage0.Text = "General"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(25, 345)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(340, 74)
        Me.PictureBox2.TabIndex = 65
        Me.PictureBox2.TabStop = False
        '
        'txtpreacno
        '
        Me.txtpreacno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtpreacno.Location = New System.Drawing.Point(330, 18)
        Me.txtpreacno.Name = "txtpreacno"
        Me.txtpreacno.Size = New System.Drawing.Size(57, 16)
        Me.txtpreacno.TabIndex = 64
        '
        'lblprid
        '
        Me.lblprid.BackColor = System.Drawing.SystemColors.Control
        Me.lblprid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblprid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblprid.Location = New System.Drawing.Point(10, 20)
        Me.lblprid.Name = "lblprid"
        Me.lblprid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblprid.Size = New System.Drawing.Size(77, 17)
        Me.lblprid.TabIndex = 6
        Me.lblprid.Text = "Reaction ID:"
        '
        'lblReaction
        '
        Me.lblReaction.BackColor = System.Drawing.SystemColors.Control
        Me.lblReaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblReaction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReaction.Location = New System.Drawing.Point(14, 53)
        Me.lblReaction.Name = "lblReaction"
        Me.lblReaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReaction.Size = New System.Drawing.Size(109, 15)
        Me.lblReaction.TabIndex = 51
        Me.lblReaction.Text = "Edit Reaction:"
        '
        'lblreacph
        '
        Me.lblreacph.BackColor = System.Drawing.SystemColors.Control
        Me.lblreacph.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblreacph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblreacph.Location = New System.Drawing.Point(14, 105)
        Me.lblreacph.Name = "lblreacph"
        Me.lblreacph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblreacph.Size = New System.Drawing.Size(129, 17)
        Me.lblreacph.TabIndex = 53
        Me.lblreacph.Text = "Reaction phase:"
        '
        'lblpcbasis
        '
        Me.lblpcbasis.BackColor = System.Drawing.SystemColors.Control
        Me.lblpcbasis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpcbasis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblpcbasis.Location = New System.Drawing.Point(14, 132)
        Me.lblpcbasis.Name = "lblpcbasis"
        Me.lblpcbasis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblpcbasis.Size = New System.Drawing.Size(175, 23)
        Me.lblpcbasis.TabIndex = 55
        Me.lblpcbasis.Text = "Reaction concentration basis:"
        '
        'lblHOR
        '
        Me.lblHOR.BackColor = System.Drawing.SystemColors.Control
        Me.lblHOR.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHOR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHOR.Location = New System.Drawing.Point(14, 182)
        Me.lblHOR.Name = "lblHOR"
        Me.lblHOR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHOR.Size = New System.Drawing.Size(113, 13)
        Me.lblHOR.TabIndex = 59
        Me.lblHOR.Text = "Heat of reaction:"
        '
        'cboprid
        '
        Me.cboprid.BackColor = System.Drawing.SystemColors.Window
        Me.cboprid.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboprid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboprid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboprid.Location = New System.Drawing.Point(93, 17)
        Me.cboprid.Name = "cboprid"
        Me.cboprid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboprid.Size = New System.Drawing.Size(74, 21)
        Me.cboprid.TabIndex = 4
        '
        'Frmpwrph
        '
        Me.Frmpwrph.BackColor = System.Drawing.SystemColors.Control
        Me.Frmpwrph.Controls.Add(Me.UltraGrid1)
        Me.Frmpwrph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frmpwrph.Location = New System.Drawing.Point(8, 208)
        Me.Frmpwrph.Name = "Frmpwrph"
        Me.Frmpwrph.Padding = New System.Windows.Forms.Padding(0)
        Me.Frmpwrph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frmpwrph.Size = New System.Drawing.Size(377, 129)
        Me.Frmpwrph.TabIndex = 7
        Me.Frmpwrph.TabStop = False
        Me.Frmpwrph.Text = "Reaction Stoichiometry"
        '
        'UltraGrid1
        '
        Me.UltraGrid1.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraGrid1.Location = New System.Drawing.Point(8, 16)
        Me.UltraGrid1.Name = "UltraGrid1"
        Me.UltraGrid1.Size = New System.Drawing.Size(360, 105)
        Me.UltraGrid1.TabIndex = 3
        Me.UltraGrid1.Text = "UltraGrid3"
        '
        'cbopreaction
        '
        Me.cbopreaction.BackColor = System.Drawing.SystemColors.Window
        Me.cbopreaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbopreaction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbopreaction.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbopreaction.Location = New System.Drawing.Point(14, 73)
        Me.cbopreaction.Name = "cbopreaction"
        Me.cbopreaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbopreaction.Size = New System.Drawing.Size(373, 21)
        Me.cbopreaction.TabIndex = 50
        '
        'cbopreacph
        '
        Me.cbopreacph.BackColor = System.Drawing.SystemColors.Window
        Me.cbopreacph.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbopreacph.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbopreacph.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbopreacph.Location = New System.Drawing.Point(194, 104)
        Me.cbopreacph.Name = "cbopreacph"
        Me.cbopreacph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbopreacph.Size = New System.Drawing.Size(74, 21)
        Me.cbopreacph.TabIndex = 52
        '
        'cbopcbasis
        '
        Me.cbopcbasis.BackColor = System.Drawing.SystemColors.Window
        Me.cbopcbasis.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbopcbasis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbopcbasis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbopcbasis.Location = New System.Drawing.Point(194, 130)
        Me.cbopcbasis.Name = "cbopcbasis"
        Me.cbopcbasis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbopcbasis.Size = New System.Drawing.Size(116, 21)
        Me.cbopcbasis.TabIndex = 54
        '
        'chkHOR
        '
        Me.chkHOR.BackColor = System.Drawing.SystemColors.Control
        Me.chkHOR.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHOR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHOR.Location = New System.Drawing.Point(14, 157)
        Me.chkHOR.Name = "chkHOR"
        Me.chkHOR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHOR.Size = New System.Drawing.Size(191, 19)
        Me.chkHOR.TabIndex = 56
        Me.chkHOR.Text = "Specify heat of reaction?"
        Me.chkHOR.UseVisualStyleBackColor = False
        '
        'cboHORuom
        '
        Me.cboHORuom.BackColor = System.Drawing.SystemColors.Window
        Me.cboHORuom.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboHORuom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHORuom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboHORuom.Location = New System.Drawing.Point(289, 177)
        Me.cboHORuom.Name = "cboHORuom"
        Me.cboHORuom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboHORuom.Size = New System.Drawing.Size(96, 21)
        Me.cboHORuom.TabIndex = 57
        '
        'txtHOR
        '
        Me.txtHOR.AcceptsReturn = True
        Me.txtHOR.BackColor = System.Drawing.SystemColors.Window
        Me.txtHOR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHOR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHOR.Location = New System.Drawing.Point(194, 177)
        Me.txtHOR.MaxLength = 0
        Me.txtHOR.Name = "txtHOR"
        Me.txtHOR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHOR.Size = New System.Drawing.Size(93, 20)
        Me.txtHOR.TabIndex = 58
        Me.txtHOR.Text = "0.0"
        '
        'lblpreacno
        '
        Me.lblpreacno.BackColor = System.Drawing.SystemColors.Control
        Me.lblpreacno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpreacno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblpreacno.Location = New System.Drawing.Point(207, 21)
        Me.lblpreacno.Name = "lblpreacno"
        Me.lblpreacno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblpreacno.Size = New System.Drawing.Size(117, 17)
        Me.lblpreacno.TabIndex = 5
        Me.lblpreacno.Text = "Number of reactions:"
        '
        '_SSTab_TabPage1
        '
        Me._SSTab_TabPage1.Controls.Add(Me.PictureBox1)
        Me._SSTab_TabPage1.Controls.Add(Me.chkToterm)
        Me._SSTab_TabPage1.Controls.Add(Me.cboTrefuom)
        Me._SSTab_TabPage1.Controls.Add(Me.txtTref)
        Me._SSTab_TabPage1.Controls.Add(Me.txtpprexp)
        Me._SSTab_TabPage1.Controls.Add(Me.txtptexp)
        Me._SSTab_TabPage1.Controls.Add(Me.txtpacteng)
        Me._SSTab_TabPage1.Controls.Add(Me.cbopactenguom)
        Me._SSTab_TabPage1.Controls.Add(Me.lblTref)
        Me._SSTab_TabPage1.Controls.Add(Me.lblpprexp)
        Me._SSTab_TabPage1.Controls.Add(Me.lblptexp)
        Me._SSTab_TabPage1.Controls.Add(Me.lblpacteng)
        Me._SSTab_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab_TabPage1.Name = "_SSTab_TabPage1"
        Me._SSTab_TabPage1.Size = New System.Drawing.Size(398, 453)
        Me._SSTab_TabPage1.TabIndex = 1
        Me._SSTab_TabPage1.Text = "Kinetics"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(63, 395)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(253, 50)
        Me.PictureBox1.TabIndex = 50
        Me.PictureBox1.TabStop = False
        '
        'chkToterm
        '
        Me.chkToterm.BackColor = System.Drawing.SystemColors.Control
        Me.chkToterm.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkToterm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkToterm.Location = New System.Drawing.Point(16, 91)
        Me.chkToterm.Name = "chkToterm"
        Me.chkToterm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkToterm.Size = New System.Drawing.Size(253, 23)
        Me.chkToterm.TabIndex = 45
        Me.chkToterm.Text = "Include reference temperature term?"
        Me.chkToterm.UseVisualStyleBackColor = False
        '
        'cboTrefuom
        '
        Me.cboTrefuom.BackColor = System.Drawing.SystemColors.Window
        Me.cboTrefuom.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTrefuom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrefuom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTrefuom.Location = New System.Drawing.Point(295, 116)
        Me.cboTrefuom.Name = "cboTrefuom"
        Me.cboTrefuom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTrefuom.Size = New System.Drawing.Size(83, 21)
        Me.cboTrefuom.TabIndex = 44
        '
        'txtTref
        '
        Me.txtTref.AcceptsReturn = True
        Me.txtTref.BackColor = System.Drawing.SystemColors.Window
        Me.txtTref.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTref.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTref.Location = New System.Drawing.Point(201, 116)
        Me.txtTref.MaxLength = 0
        Me.txtTref.Name = "txtTref"
        Me.txtTref.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTref.Size = New System.Drawing.Size(93, 20)
        Me.txtTref.TabIndex = 43
        '
        'txtpprexp
        '
        Me.txtpprexp.AcceptsReturn = True
        Me.txtpprexp.BackColor = System.Drawing.SystemColors.Window
        Me.txtpprexp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtpprexp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtpprexp.Location = New System.Drawing.Point(201, 16)
        Me.txtpprexp.MaxLength = 0
        Me.txtpprexp.Name = "txtpprexp"
        Me.txtpprexp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtpprexp.Size = New System.Drawing.Size(93, 20)
        Me.txtpprexp.TabIndex = 42
        '
        'txtptexp
        '
        Me.txtptexp.AcceptsReturn = True
        Me.txtptexp.BackColor = System.Drawing.SystemColors.Window
        Me.txtptexp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtptexp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtptexp.Location = New System.Drawing.Point(201, 41)
        Me.txtptexp.MaxLength = 0
        Me.txtptexp.Name = "txtptexp"
        Me.txtptexp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtptexp.Size = New System.Drawing.Size(93, 20)
        Me.txtptexp.TabIndex = 41
        '
        'txtpacteng
        '
        Me.txtpacteng.AcceptsReturn = True
        Me.txtpacteng.BackColor = System.Drawing.SystemColors.Window
        Me.txtpacteng.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtpacteng.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtpacteng.Location = New System.Drawing.Point(201, 66)
        Me.txtpacteng.MaxLength = 0
        Me.txtpacteng.Name = "txtpacteng"
        Me.txtpacteng.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtpacteng.Size = New System.Drawing.Size(93, 20)
        Me.txtpacteng.TabIndex = 40
        '
        'cbopactenguom
        '
        Me.cbopactenguom.BackColor = System.Drawing.SystemColors.Window
        Me.cbopactenguom.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbopactenguom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbopactenguom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbopactenguom.Location = New System.Drawing.Point(295, 65)
        Me.cbopactenguom.Name = "cbopactenguom"
        Me.cbopactenguom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbopactenguom.Size = New System.Drawing.Size(83, 21)
        Me.cbopactenguom.TabIndex = 39
        '
        'lblTref
        '
        Me.lblTref.BackColor = System.Drawing.SystemColors.Control
        Me.lblTref.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTref.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTref.Location = New System.Drawing.Point(16, 118)
        Me.lblTref.Name = "lblTref"
        Me.lblTref.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTref.Size = New System.Drawing.Size(179, 17)
        Me.lblTref.TabIndex = 49
        Me.lblTref.Text = "Reference temperature (To):"
        '
        'lblpprexp
        '
        Me.lblpprexp.BackColor = System.Drawing.SystemColors.Control
        Me.lblpprexp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpprexp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblpprexp.Location = New System.Drawing.Point(16, 18)
        Me.lblpprexp.Name = "lblpprexp"
        Me.lblpprexp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblpprexp.Size = New System.Drawing.Size(179, 19)
        Me.lblpprexp.TabIndex = 48
        Me.lblpprexp.Text = "Pre-exponential constant (k):"
        '
        'lblptexp
        '
        Me.lblptexp.BackColor = System.Drawing.SystemColors.Control
        Me.lblptexp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblptexp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblptexp.Location = New System.Drawing.Point(16, 42)
        Me.lblptexp.Name = "lblptexp"
        Me.lblptexp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblptexp.Size = New System.Drawing.Size(179, 17)
        Me.lblptexp.TabIndex = 47
        Me.lblptexp.Text = "Temperature exponent (n):"
        '
        'lblpacteng
        '
        Me.lblpacteng.BackColor = System.Drawing.SystemColors.Control
        Me.lblpacteng.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpacteng.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblpacteng.Location = New System.Drawing.Point(16, 67)
        Me.lblpacteng.Name = "lblpacteng"
        Me.lblpacteng.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblpacteng.Size = New System.Drawing.Size(179, 21)
        Me.lblpacteng.TabIndex = 46
        Me.lblpacteng.Text = "Activation energy (E):"
        '
        '_SSTab_TabPage2
        '
        Me._SSTab_TabPage2.Controls.Add(Me.Picture1)
        Me._SSTab_TabPage2.Controls.Add(Me._frmdterm_0)
        Me._SSTab_TabPage2.Controls.Add(Me.frmLHWExp)
        Me._SSTab_TabPage2.Controls.Add(Me.cboDriveTerm)
        Me._SSTab_TabPage2.Controls.Add(Me.Label8)
        Me._SSTab_TabPage2.Controls.Add(Me.Label7)
        Me._SSTab_TabPage2.Controls.Add(Me.lblDriveTerm)
        Me._SSTab_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab_TabPage2.Name = "_SSTab_TabPage2"
        Me._SSTab_TabPage2.Size = New System.Drawing.Size(398, 453)
        Me._SSTab_TabPage2.TabIndex = 2
        Me._SSTab_TabPage2.Text = "Driving Force"
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
        Me.Picture1.Location = New System.Drawing.Point(164, 328)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(171, 51)
        Me.Picture1.TabIndex = 66
        Me.Picture1.TabStop = False
        '
        '_frmdterm_0
        '
        Me._frmdterm_0.BackColor = System.Drawing.SystemColors.Control
        Me._frmdterm_0.Controls.Add(Me._txtDriveConst_0)
        Me._frmdterm_0.Controls.Add(Me._txtDriveConst_1)
        Me._frmdterm_0.Controls.Add(Me._txtDriveConst_2)
        Me._frmdterm_0.Controls.Add(Me._txtDriveConst_3)
        Me._frmdterm_0.Controls.Add(Me._lblDriveConst_0)
        Me._frmdterm_0.Controls.Add(Me._lblDriveConst_1)
        Me._frmdterm_0.Controls.Add(Me._lblDriveConst_2)
        Me._frmdterm_0.Controls.Add(Me._lblDriveConst_3)
        Me._frmdterm_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmdterm_0.Location = New System.Drawing.Point(10, 232)
        Me._frmdterm_0.Name = "_frmdterm_0"
        Me._frmdterm_0.Padding = New System.Windows.Forms.Padding(0)
        Me._frmdterm_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frmdterm_0.Size = New System.Drawing.Size(375, 81)
        Me._frmdterm_0.TabIndex = 29
        Me._frmdterm_0.TabStop = False
        Me._frmdterm_0.Text = "Coefficients for Driving Force Constant"
        '
        '_txtDriveConst_0
        '
        Me._txtDriveConst_0.AcceptsReturn = True
        Me._txtDriveConst_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtDriveConst_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtDriveConst_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtDriveConst_0.Location = New System.Drawing.Point(35, 24)
        Me._txtDriveConst_0.MaxLength = 0
        Me._txtDriveConst_0.Name = "_txtDriveConst_0"
        Me._txtDriveConst_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDriveConst_0.Size = New System.Drawing.Size(65, 20)
        Me._txtDriveConst_0.TabIndex = 33
        '
        '_txtDriveConst_1
        '
        Me._txtDriveConst_1.AcceptsReturn = True
        Me._txtDriveConst_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtDriveConst_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtDriveConst_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtDriveConst_1.Location = New System.Drawing.Point(153, 24)
        Me._txtDriveConst_1.MaxLength = 0
        Me._txtDriveConst_1.Name = "_txtDriveConst_1"
        Me._txtDriveConst_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDriveConst_1.Size = New System.Drawing.Size(65, 20)
        Me._txtDriveConst_1.TabIndex = 32
        '
        '_txtDriveConst_2
        '
        Me._txtDriveConst_2.AcceptsReturn = True
        Me._txtDriveConst_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtDriveConst_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtDriveConst_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtDriveConst_2.Location = New System.Drawing.Point(35, 48)
        Me._txtDriveConst_2.MaxLength = 0
        Me._txtDriveConst_2.Name = "_txtDriveConst_2"
        Me._txtDriveConst_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDriveConst_2.Size = New System.Drawing.Size(65, 20)
        Me._txtDriveConst_2.TabIndex = 31
        '
        '_txtDriveConst_3
        '
        Me._txtDriveConst_3.AcceptsReturn = True
        Me._txtDriveConst_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtDriveConst_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtDriveConst_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtDriveConst_3.Location = New System.Drawing.Point(153, 48)
        Me._txtDriveConst_3.MaxLength = 0
        Me._txtDriveConst_3.Name = "_txtDriveConst_3"
        Me._txtDriveConst_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDriveConst_3.Size = New System.Drawing.Size(65, 20)
        Me._txtDriveConst_3.TabIndex = 30
        '
        '_lblDriveConst_0
        '
        Me._lblDriveConst_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblDriveConst_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDriveConst_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblDriveConst_0.Location = New System.Drawing.Point(14, 28)
        Me._lblDriveConst_0.Name = "_lblDriveConst_0"
        Me._lblDriveConst_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDriveConst_0.Size = New System.Drawing.Size(19, 19)
        Me._lblDriveConst_0.TabIndex = 37
        Me._lblDriveConst_0.Text = "A:"
        '
        '_lblDriveConst_1
        '
        Me._lblDriveConst_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblDriveConst_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDriveConst_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblDriveConst_1.Location = New System.Drawing.Point(132, 28)
        Me._lblDriveConst_1.Name = "_lblDriveConst_1"
        Me._lblDriveConst_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDriveConst_1.Size = New System.Drawing.Size(41, 17)
        Me._lblDriveConst_1.TabIndex = 36
        Me._lblDriveConst_1.Text = "B:"
        '
        '_lblDriveConst_2
        '
        Me._lblDriveConst_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblDriveConst_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDriveConst_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblDriveConst_2.Location = New System.Drawing.Point(14, 52)
        Me._lblDriveConst_2.Name = "_lblDriveConst_2"
        Me._lblDriveConst_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDriveConst_2.Size = New System.Drawing.Size(41, 17)
        Me._lblDriveConst_2.TabIndex = 35
        Me._lblDriveConst_2.Text = "C:"
        '
        '_lblDriveConst_3
        '
        Me._lblDriveConst_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblDriveConst_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDriveConst_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblDriveConst_3.Location = New System.Drawing.Point(132, 50)
        Me._lblDriveConst_3.Name = "_lblDriveConst_3"
        Me._lblDriveConst_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDriveConst_3.Size = New System.Drawing.Size(37, 17)
        Me._lblDriveConst_3.TabIndex = 34
        Me._lblDriveConst_3.Text = "D:"
        '
        'frmLHWExp
        '
        Me.frmLHWExp.BackColor = System.Drawing.SystemColors.Control
        Me.frmLHWExp.Controls.Add(Me.UltraGrid2)
        Me.frmLHWExp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmLHWExp.Location = New System.Drawing.Point(10, 44)
        Me.frmLHWExp.Name = "frmLHWExp"
        Me.frmLHWExp.Padding = New System.Windows.Forms.Padding(0)
        Me.frmLHWExp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmLHWExp.Size = New System.Drawing.Size(375, 179)
        Me.frmLHWExp.TabIndex = 28
        Me.frmLHWExp.TabStop = False
        Me.frmLHWExp.Text = "Concentration Exponents"
        '
        'UltraGrid2
        '
        Me.UltraGrid2.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraGrid2.Location = New System.Drawing.Point(8, 16)
        Me.UltraGrid2.Name = "UltraGrid2"
        Me.UltraGrid2.Size = New System.Drawing.Size(360, 127)
        Me.UltraGrid2.TabIndex = 2
        Me.UltraGrid2.Text = "UltraGrid2"
        '
        'cboDriveTerm
        '
        Me.cboDriveTerm.BackColor = System.Drawing.SystemColors.Window
        Me.cboDriveTerm.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDriveTerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDriveTerm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDriveTerm.Location = New System.Drawing.Point(148, 15)
        Me.cboDriveTerm.Name = "cboDriveTerm"
        Me.cboDriveTerm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDriveTerm.Size = New System.Drawing.Size(95, 21)
        Me.cboDriveTerm.TabIndex = 27
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(15, 394)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(210, 17)
        Me.Label8.TabIndex = 68
        Me.Label8.Text = "ln(k) = A + B/T + c.ln(T) + D.T"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(12, 346)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(157, 25)
        Me.Label7.TabIndex = 67
        Me.Label7.Text = "Driving Force Expression = "
        '
        'lblDriveTerm
        '
        Me.lblDriveTerm.BackColor = System.Drawing.SystemColors.Control
        Me.lblDriveTerm.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDriveTerm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDriveTerm.Location = New System.Drawing.Point(14, 18)
        Me.lblDriveTerm.Name = "lblDriveTerm"
        Me.lblDriveTerm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDriveTerm.Size = New System.Drawing.Size(128, 16)
        Me.lblDriveTerm.TabIndex = 38
        Me.lblDriveTerm.Text = "Driving force term:"
        '
        '_SSTab_TabPage3
        '
        Me._SSTab_TabPage3.Controls.Add(Me.txtAdTermNo)
        Me._SSTab_TabPage3.Controls.Add(Me.Picture2)
        Me._SSTab_TabPage3.Controls.Add(Me.frmAdTerm)
        Me._SSTab_TabPage3.Controls.Add(Me.txtAdPower)
        Me._SSTab_TabPage3.Controls.Add(Me.Label10)
        Me._SSTab_TabPage3.Controls.Add(Me.Label9)
        Me._SSTab_TabPage3.Controls.Add(Me._lbllhw_7)
        Me._SSTab_TabPage3.Controls.Add(Me.lblAdTermNo)
        Me._SSTab_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._SSTab_TabPage3.Name = "_SSTab_TabPage3"
        Me._SSTab_TabPage3.Size = New System.Drawing.Size(398, 453)
        Me._SSTab_TabPage3.TabIndex = 3
        Me._SSTab_TabPage3.Text = "Adsorption"
        '
        'txtAdTermNo
        '
        Me.txtAdTermNo.Location = New System.Drawing.Point(257, 46)
        Me.txtAdTermNo.Name = "txtAdTermNo"
        Me.txtAdTermNo.Size = New System.Drawing.Size(87, 20)
        Me.txtAdTermNo.TabIndex = 72
        '
        'Picture2
        '
        Me.Picture2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture2.Image = CType(resources.GetObject("Picture2.Image"), System.Drawing.Image)
        Me.Picture2.Location = New System.Drawing.Point(160, 351)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture2.Size = New System.Drawing.Size(143, 61)
        Me.Picture2.TabIndex = 69
        Me.Picture2.TabStop = False
        '
        'frmAdTerm
        '
        Me.frmAdTerm.BackColor = System.Drawing.SystemColors.Control
        Me.frmAdTerm.Controls.Add(Me.frmAdExp)
        Me.frmAdTerm.Controls.Add(Me.frmAdConst)
        Me.frmAdTerm.Controls.Add(Me.cboAdTerm)
        Me.frmAdTerm.Controls.Add(Me.lblAdTerm)
        Me.frmAdTerm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmAdTerm.Location = New System.Drawing.Point(10, 76)
        Me.frmAdTerm.Name = "frmAdTerm"
        Me.frmAdTerm.Padding = New System.Windows.Forms.Padding(0)
        Me.frmAdTerm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmAdTerm.Size = New System.Drawing.Size(380, 264)
        Me.frmAdTerm.TabIndex = 11
        Me.frmAdTerm.TabStop = False
        Me.frmAdTerm.Text = "Term Settings"
        '
        'frmAdExp
        '
        Me.frmAdExp.BackColor = System.Drawing.SystemColors.Control
        Me.frmAdExp.Controls.Add(Me.UltraGrid3)
        Me.frmAdExp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmAdExp.Location = New System.Drawing.Point(12, 48)
        Me.frmAdExp.Name = "frmAdExp"
        Me.frmAdExp.Padding = New System.Windows.Forms.Padding(0)
        Me.frmAdExp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmAdExp.Size = New System.Drawing.Size(360, 129)
        Me.frmAdExp.TabIndex = 22
        Me.frmAdExp.TabStop = False
        Me.frmAdExp.Text = "Concentration Exponents"
        '
        'UltraGrid3
        '
        Me.UltraGrid3.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraGrid3.Location = New System.Drawing.Point(6, 19)
        Me.UltraGrid3.Name = "UltraGrid3"
        Me.UltraGrid3.Size = New System.Drawing.Size(346, 107)
        Me.UltraGrid3.TabIndex = 1
        Me.UltraGrid3.Text = "UltraGrid1"
        '
        'frmAdConst
        '
        Me.frmAdConst.BackColor = System.Drawing.SystemColors.Control
        Me.frmAdConst.Controls.Add(Me._txtAdConst_3)
        Me.frmAdConst.Controls.Add(Me._txtAdConst_2)
        Me.frmAdConst.Controls.Add(Me._txtAdConst_1)
        Me.frmAdConst.Controls.Add(Me._txtAdConst_0)
        Me.frmAdConst.Controls.Add(Me._lblAdConst_3)
        Me.frmAdConst.Controls.Add(Me._lblAdConst_2)
        Me.frmAdConst.Controls.Add(Me._lblAdConst_1)
        Me.frmAdConst.Controls.Add(Me._lblAdConst_0)
        Me.frmAdConst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmAdConst.Location = New System.Drawing.Point(12, 183)
        Me.frmAdConst.Name = "frmAdConst"
        Me.frmAdConst.Padding = New System.Windows.Forms.Padding(0)
        Me.frmAdConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmAdConst.Size = New System.Drawing.Size(360, 73)
        Me.frmAdConst.TabIndex = 13
        Me.frmAdConst.TabStop = False
        Me.frmAdConst.Text = "Adsorption Constants"
        '
        '_txtAdConst_3
        '
        Me._txtAdConst_3.AcceptsReturn = True
        Me._txtAdConst_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdConst_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdConst_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtAdConst_3.Location = New System.Drawing.Point(139, 42)
        Me._txtAdConst_3.MaxLength = 0
        Me._txtAdConst_3.Name = "_txtAdConst_3"
        Me._txtAdConst_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdConst_3.Size = New System.Drawing.Size(63, 20)
        Me._txtAdConst_3.TabIndex = 17
        '
        '_txtAdConst_2
        '
        Me._txtAdConst_2.AcceptsReturn = True
        Me._txtAdConst_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdConst_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdConst_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtAdConst_2.Location = New System.Drawing.Point(32, 42)
        Me._txtAdConst_2.MaxLength = 0
        Me._txtAdConst_2.Name = "_txtAdConst_2"
        Me._txtAdConst_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdConst_2.Size = New System.Drawing.Size(63, 20)
        Me._txtAdConst_2.TabIndex = 16
        '
        '_txtAdConst_1
        '
        Me._txtAdConst_1.AcceptsReturn = True
        Me._txtAdConst_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdConst_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdConst_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtAdConst_1.Location = New System.Drawing.Point(139, 18)
        Me._txtAdConst_1.MaxLength = 0
        Me._txtAdConst_1.Name = "_txtAdConst_1"
        Me._txtAdConst_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdConst_1.Size = New System.Drawing.Size(63, 20)
        Me._txtAdConst_1.TabIndex = 15
        '
        '_txtAdConst_0
        '
        Me._txtAdConst_0.AcceptsReturn = True
        Me._txtAdConst_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdConst_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdConst_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtAdConst_0.Location = New System.Drawing.Point(32, 18)
        Me._txtAdConst_0.MaxLength = 0
        Me._txtAdConst_0.Name = "_txtAdConst_0"
        Me._txtAdConst_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdConst_0.Size = New System.Drawing.Size(63, 20)
        Me._txtAdConst_0.TabIndex = 14
        '
        '_lblAdConst_3
        '
        Me._lblAdConst_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdConst_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdConst_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAdConst_3.Location = New System.Drawing.Point(120, 46)
        Me._lblAdConst_3.Name = "_lblAdConst_3"
        Me._lblAdConst_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdConst_3.Size = New System.Drawing.Size(49, 17)
        Me._lblAdConst_3.TabIndex = 21
        Me._lblAdConst_3.Text = "D:"
        '
        '_lblAdConst_2
        '
        Me._lblAdConst_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdConst_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdConst_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAdConst_2.Location = New System.Drawing.Point(12, 46)
        Me._lblAdConst_2.Name = "_lblAdConst_2"
        Me._lblAdConst_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdConst_2.Size = New System.Drawing.Size(41, 17)
        Me._lblAdConst_2.TabIndex = 20
        Me._lblAdConst_2.Text = "C:"
        '
        '_lblAdConst_1
        '
        Me._lblAdConst_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdConst_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdConst_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAdConst_1.Location = New System.Drawing.Point(120, 22)
        Me._lblAdConst_1.Name = "_lblAdConst_1"
        Me._lblAdConst_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdConst_1.Size = New System.Drawing.Size(39, 17)
        Me._lblAdConst_1.TabIndex = 19
        Me._lblAdConst_1.Text = "B:"
        '
        '_lblAdConst_0
        '
        Me._lblAdConst_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdConst_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdConst_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAdConst_0.Location = New System.Drawing.Point(12, 22)
        Me._lblAdConst_0.Name = "_lblAdConst_0"
        Me._lblAdConst_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdConst_0.Size = New System.Drawing.Size(37, 17)
        Me._lblAdConst_0.TabIndex = 18
        Me._lblAdConst_0.Text = "A:"
        '
        'cboAdTerm
        '
        Me.cboAdTerm.BackColor = System.Drawing.SystemColors.Window
        Me.cboAdTerm.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAdTerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAdTerm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAdTerm.Location = New System.Drawing.Point(139, 21)
        Me.cboAdTerm.Name = "cboAdTerm"
        Me.cboAdTerm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAdTerm.Size = New System.Drawing.Size(84, 21)
        Me.cboAdTerm.TabIndex = 12
        '
        'lblAdTerm
        '
        Me.lblAdTerm.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdTerm.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdTerm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdTerm.Location = New System.Drawing.Point(18, 24)
        Me.lblAdTerm.Name = "lblAdTerm"
        Me.lblAdTerm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdTerm.Size = New System.Drawing.Size(160, 14)
        Me.lblAdTerm.TabIndex = 23
        Me.lblAdTerm.Text = "Adsorption term:"
        '
        'txtAdPower
        '
        Me.txtAdPower.AcceptsReturn = True
        Me.txtAdPower.BackColor = System.Drawing.SystemColors.Window
        Me.txtAdPower.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdPower.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAdPower.Location = New System.Drawing.Point(257, 12)
        Me.txtAdPower.MaxLength = 0
        Me.txtAdPower.Name = "txtAdPower"
        Me.txtAdPower.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAdPower.Size = New System.Drawing.Size(87, 20)
        Me.txtAdPower.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(25, 420)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(206, 23)
        Me.Label10.TabIndex = 71
        Me.Label10.Text = "ln(K) = A + B/T + c.ln(T) + D.T"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(24, 377)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(139, 31)
        Me.Label9.TabIndex = 70
        Me.Label9.Text = "Adsorption Expression ="
        '
        '_lbllhw_7
        '
        Me._lbllhw_7.BackColor = System.Drawing.SystemColors.Control
        Me._lbllhw_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbllhw_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbllhw_7.Location = New System.Drawing.Point(17, 16)
        Me._lbllhw_7.Name = "_lbllhw_7"
        Me._lbllhw_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbllhw_7.Size = New System.Drawing.Size(214, 17)
        Me._lbllhw_7.TabIndex = 26
        Me._lbllhw_7.Text = "Adsorption expression exponent:"
        '
        'lblAdTermNo
        '
        Me.lblAdTermNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdTermNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdTermNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdTermNo.Location = New System.Drawing.Point(16, 48)
        Me.lblAdTermNo.Name = "lblAdTermNo"
        Me.lblAdTermNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdTermNo.Size = New System.Drawing.Size(255, 19)
        Me.lblAdTermNo.TabIndex = 25
        Me.lblAdTermNo.Text = "Number of terms in adsorption expression:"
        '
        'Kinetics_LHHW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(416, 519)
        Me.Controls.Add(Me.FrmLHHW)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Kinetics_LHHW"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.Text = "LHHW"
        Me.FrmLHHW.ResumeLayout(False)
        Me.SSTab.ResumeLayout(False)
        Me._SSTab_TabPage0.ResumeLayout(False)
        Me._SSTab_TabPage0.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtpreacno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frmpwrph.ResumeLayout(False)
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab_TabPage1.ResumeLayout(False)
        Me._SSTab_TabPage1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab_TabPage2.ResumeLayout(False)
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._frmdterm_0.ResumeLayout(False)
        Me._frmdterm_0.PerformLayout()
        Me.frmLHWExp.ResumeLayout(False)
        CType(Me.UltraGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab_TabPage3.ResumeLayout(False)
        Me._SSTab_TabPage3.PerformLayout()
        CType(Me.txtAdTermNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmAdTerm.ResumeLayout(False)
        Me.frmAdExp.ResumeLayout(False)
        CType(Me.UltraGrid3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmAdConst.ResumeLayout(False)
        Me.frmAdConst.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
