<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Kinetics_PowerLaw
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cboHORuom As System.Windows.Forms.ComboBox
    Public WithEvents txtHOR As System.Windows.Forms.TextBox
    Public WithEvents chkHOR As System.Windows.Forms.CheckBox
    Public WithEvents cbopcbasis As System.Windows.Forms.ComboBox
    Public WithEvents cbopreacph As System.Windows.Forms.ComboBox
    Public WithEvents cbopreaction As System.Windows.Forms.ComboBox
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents cboprid As System.Windows.Forms.ComboBox
    Public WithEvents Frmpwrph As System.Windows.Forms.GroupBox
    Public WithEvents chkToterm As System.Windows.Forms.CheckBox
    Public WithEvents cboTrefuom As System.Windows.Forms.ComboBox
    Public WithEvents txtTref As System.Windows.Forms.TextBox
    Public WithEvents txtpprexp As System.Windows.Forms.TextBox
    Public WithEvents txtptexp As System.Windows.Forms.TextBox
    Public WithEvents txtpacteng As System.Windows.Forms.TextBox
    Public WithEvents cbopactenguom As System.Windows.Forms.ComboBox
    Public WithEvents lblTref As System.Windows.Forms.Label
    Public WithEvents lblpprexp As System.Windows.Forms.Label
    Public WithEvents lblptexp As System.Windows.Forms.Label
    Public WithEvents lblpacteng As System.Windows.Forms.Label
    Public WithEvents frmpkinec As System.Windows.Forms.GroupBox
    Public WithEvents lblHOR As System.Windows.Forms.Label
    Public WithEvents lblpcbasis As System.Windows.Forms.Label
    Public WithEvents lblreacph As System.Windows.Forms.Label
    Public WithEvents lblReaction As System.Windows.Forms.Label
    Public WithEvents lblpreacno As System.Windows.Forms.Label
    Public WithEvents lblprid As System.Windows.Forms.Label
    Public WithEvents FrmPowerLaw As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Kinetics_PowerLaw))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FrmPowerLaw = New System.Windows.Forms.Panel()
        Me.txtpreacno = New System.Windows.Forms.NumericUpDown()
        Me.cboHORuom = New System.Windows.Forms.ComboBox()
        Me.txtHOR = New System.Windows.Forms.TextBox()
        Me.chkHOR = New System.Windows.Forms.CheckBox()
        Me.cbopcbasis = New System.Windows.Forms.ComboBox()
        Me.cbopreacph = New System.Windows.Forms.ComboBox()
        Me.cbopreaction = New System.Windows.Forms.ComboBox()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cboprid = New System.Windows.Forms.ComboBox()
        Me.Frmpwrph = New System.Windows.Forms.GroupBox()
        Me.UltraGrid1 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.frmpkinec = New System.Windows.Forms.GroupBox()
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
        Me.lblHOR = New System.Windows.Forms.Label()
        Me.lblpcbasis = New System.Windows.Forms.Label()
        Me.lblreacph = New System.Windows.Forms.Label()
        Me.lblReaction = New System.Windows.Forms.Label()
        Me.lblpreacno = New System.Windows.Forms.Label()
        Me.lblprid = New System.Windows.Forms.Label()
        Me.FrmPowerLaw.SuspendLayout()
        CType(Me.txtpreacno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frmpwrph.SuspendLayout()
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmpkinec.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FrmPowerLaw
        '
        Me.FrmPowerLaw.BackColor = System.Drawing.SystemColors.Control
        Me.FrmPowerLaw.Controls.Add(Me.txtpreacno)
        Me.FrmPowerLaw.Controls.Add(Me.cboHORuom)
        Me.FrmPowerLaw.Controls.Add(Me.txtHOR)
        Me.FrmPowerLaw.Controls.Add(Me.chkHOR)
        Me.FrmPowerLaw.Controls.Add(Me.cbopcbasis)
        Me.FrmPowerLaw.Controls.Add(Me.cbopreacph)
        Me.FrmPowerLaw.Controls.Add(Me.cbopreaction)
        Me.FrmPowerLaw.Controls.Add(Me.cmdHelp)
        Me.FrmPowerLaw.Controls.Add(Me.cboprid)
        Me.FrmPowerLaw.Controls.Add(Me.Frmpwrph)
        Me.FrmPowerLaw.Controls.Add(Me.frmpkinec)
        Me.FrmPowerLaw.Controls.Add(Me.lblHOR)
        Me.FrmPowerLaw.Controls.Add(Me.lblpcbasis)
        Me.FrmPowerLaw.Controls.Add(Me.lblreacph)
        Me.FrmPowerLaw.Controls.Add(Me.lblReaction)
        Me.FrmPowerLaw.Controls.Add(Me.lblpreacno)
        Me.FrmPowerLaw.Controls.Add(Me.lblprid)
        Me.FrmPowerLaw.Cursor = System.Windows.Forms.Cursors.Default
        Me.FrmPowerLaw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrmPowerLaw.Location = New System.Drawing.Point(0, 0)
        Me.FrmPowerLaw.Name = "FrmPowerLaw"
        Me.FrmPowerLaw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrmPowerLaw.Size = New System.Drawing.Size(413, 566)
        Me.FrmPowerLaw.TabIndex = 0
        '
        'txtpreacno
        '
        Me.txtpreacno.Location = New System.Drawing.Point(340, 18)
        Me.txtpreacno.Name = "txtpreacno"
        Me.txtpreacno.Size = New System.Drawing.Size(57, 20)
        Me.txtpreacno.TabIndex = 30
        '
        'cboHORuom
        '
        Me.cboHORuom.BackColor = System.Drawing.SystemColors.Window
        Me.cboHORuom.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboHORuom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHORuom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboHORuom.Location = New System.Drawing.Point(302, 160)
        Me.cboHORuom.Name = "cboHORuom"
        Me.cboHORuom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboHORuom.Size = New System.Drawing.Size(83, 21)
        Me.cboHORuom.TabIndex = 28
        '
        'txtHOR
        '
        Me.txtHOR.AcceptsReturn = True
        Me.txtHOR.BackColor = System.Drawing.SystemColors.Window
        Me.txtHOR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHOR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHOR.Location = New System.Drawing.Point(208, 160)
        Me.txtHOR.MaxLength = 0
        Me.txtHOR.Name = "txtHOR"
        Me.txtHOR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHOR.Size = New System.Drawing.Size(93, 20)
        Me.txtHOR.TabIndex = 27
        Me.txtHOR.Text = "0.0"
        '
        'chkHOR
        '
        Me.chkHOR.BackColor = System.Drawing.SystemColors.Control
        Me.chkHOR.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHOR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHOR.Location = New System.Drawing.Point(16, 140)
        Me.chkHOR.Name = "chkHOR"
        Me.chkHOR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHOR.Size = New System.Drawing.Size(249, 18)
        Me.chkHOR.TabIndex = 26
        Me.chkHOR.Text = "Specify heat of reaction?"
        Me.chkHOR.UseVisualStyleBackColor = False
        '
        'cbopcbasis
        '
        Me.cbopcbasis.BackColor = System.Drawing.SystemColors.Window
        Me.cbopcbasis.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbopcbasis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbopcbasis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbopcbasis.Location = New System.Drawing.Point(210, 114)
        Me.cbopcbasis.Name = "cbopcbasis"
        Me.cbopcbasis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbopcbasis.Size = New System.Drawing.Size(117, 21)
        Me.cbopcbasis.TabIndex = 24
        '
        'cbopreacph
        '
        Me.cbopreacph.BackColor = System.Drawing.SystemColors.Window
        Me.cbopreacph.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbopreacph.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbopreacph.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbopreacph.Location = New System.Drawing.Point(211, 90)
        Me.cbopreacph.Name = "cbopreacph"
        Me.cbopreacph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbopreacph.Size = New System.Drawing.Size(76, 21)
        Me.cbopreacph.TabIndex = 22
        '
        'cbopreaction
        '
        Me.cbopreaction.BackColor = System.Drawing.SystemColors.Window
        Me.cbopreaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbopreaction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbopreaction.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbopreaction.Location = New System.Drawing.Point(14, 63)
        Me.cbopreaction.Name = "cbopreaction"
        Me.cbopreaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbopreaction.Size = New System.Drawing.Size(383, 21)
        Me.cbopreaction.TabIndex = 20
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(349, 536)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(57, 22)
        Me.cmdHelp.TabIndex = 19
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'cboprid
        '
        Me.cboprid.BackColor = System.Drawing.SystemColors.Window
        Me.cboprid.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboprid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboprid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboprid.Location = New System.Drawing.Point(84, 16)
        Me.cboprid.Name = "cboprid"
        Me.cboprid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboprid.Size = New System.Drawing.Size(57, 21)
        Me.cboprid.TabIndex = 14
        '
        'Frmpwrph
        '
        Me.Frmpwrph.BackColor = System.Drawing.SystemColors.Control
        Me.Frmpwrph.Controls.Add(Me.UltraGrid1)
        Me.Frmpwrph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frmpwrph.Location = New System.Drawing.Point(6, 192)
        Me.Frmpwrph.Name = "Frmpwrph"
        Me.Frmpwrph.Padding = New System.Windows.Forms.Padding(0)
        Me.Frmpwrph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frmpwrph.Size = New System.Drawing.Size(401, 121)
        Me.Frmpwrph.TabIndex = 13
        Me.Frmpwrph.TabStop = False
        Me.Frmpwrph.Text = "Reaction Stoichiometry"
        '
        'UltraGrid1
        '
        Me.UltraGrid1.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraGrid1.Location = New System.Drawing.Point(10, 16)
        Me.UltraGrid1.Name = "UltraGrid1"
        Me.UltraGrid1.Size = New System.Drawing.Size(381, 91)
        Me.UltraGrid1.TabIndex = 0
        Me.UltraGrid1.Text = "UltraGrid1"
        '
        'frmpkinec
        '
        Me.frmpkinec.BackColor = System.Drawing.SystemColors.Control
        Me.frmpkinec.Controls.Add(Me.PictureBox1)
        Me.frmpkinec.Controls.Add(Me.chkToterm)
        Me.frmpkinec.Controls.Add(Me.cboTrefuom)
        Me.frmpkinec.Controls.Add(Me.txtTref)
        Me.frmpkinec.Controls.Add(Me.txtpprexp)
        Me.frmpkinec.Controls.Add(Me.txtptexp)
        Me.frmpkinec.Controls.Add(Me.txtpacteng)
        Me.frmpkinec.Controls.Add(Me.cbopactenguom)
        Me.frmpkinec.Controls.Add(Me.lblTref)
        Me.frmpkinec.Controls.Add(Me.lblpprexp)
        Me.frmpkinec.Controls.Add(Me.lblptexp)
        Me.frmpkinec.Controls.Add(Me.lblpacteng)
        Me.frmpkinec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmpkinec.Location = New System.Drawing.Point(6, 321)
        Me.frmpkinec.Name = "frmpkinec"
        Me.frmpkinec.Padding = New System.Windows.Forms.Padding(0)
        Me.frmpkinec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmpkinec.Size = New System.Drawing.Size(401, 208)
        Me.frmpkinec.TabIndex = 1
        Me.frmpkinec.TabStop = False
        Me.frmpkinec.Text = "Kinetics"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(26, 154)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(253, 50)
        Me.PictureBox1.TabIndex = 51
        Me.PictureBox1.TabStop = False
        '
        'chkToterm
        '
        Me.chkToterm.BackColor = System.Drawing.SystemColors.Control
        Me.chkToterm.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkToterm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkToterm.Location = New System.Drawing.Point(14, 98)
        Me.chkToterm.Name = "chkToterm"
        Me.chkToterm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkToterm.Size = New System.Drawing.Size(229, 25)
        Me.chkToterm.TabIndex = 8
        Me.chkToterm.Text = "Include reference temperature term?"
        Me.chkToterm.UseVisualStyleBackColor = False
        '
        'cboTrefuom
        '
        Me.cboTrefuom.BackColor = System.Drawing.SystemColors.Window
        Me.cboTrefuom.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTrefuom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrefuom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTrefuom.Location = New System.Drawing.Point(276, 128)
        Me.cboTrefuom.Name = "cboTrefuom"
        Me.cboTrefuom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTrefuom.Size = New System.Drawing.Size(83, 21)
        Me.cboTrefuom.TabIndex = 7
        '
        'txtTref
        '
        Me.txtTref.AcceptsReturn = True
        Me.txtTref.BackColor = System.Drawing.SystemColors.Window
        Me.txtTref.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTref.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTref.Location = New System.Drawing.Point(182, 128)
        Me.txtTref.MaxLength = 0
        Me.txtTref.Name = "txtTref"
        Me.txtTref.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTref.Size = New System.Drawing.Size(93, 20)
        Me.txtTref.TabIndex = 6
        '
        'txtpprexp
        '
        Me.txtpprexp.AcceptsReturn = True
        Me.txtpprexp.BackColor = System.Drawing.SystemColors.Window
        Me.txtpprexp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtpprexp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtpprexp.Location = New System.Drawing.Point(182, 18)
        Me.txtpprexp.MaxLength = 0
        Me.txtpprexp.Name = "txtpprexp"
        Me.txtpprexp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtpprexp.Size = New System.Drawing.Size(93, 20)
        Me.txtpprexp.TabIndex = 5
        '
        'txtptexp
        '
        Me.txtptexp.AcceptsReturn = True
        Me.txtptexp.BackColor = System.Drawing.SystemColors.Window
        Me.txtptexp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtptexp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtptexp.Location = New System.Drawing.Point(182, 42)
        Me.txtptexp.MaxLength = 0
        Me.txtptexp.Name = "txtptexp"
        Me.txtptexp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtptexp.Size = New System.Drawing.Size(93, 20)
        Me.txtptexp.TabIndex = 4
        '
        'txtpacteng
        '
        Me.txtpacteng.AcceptsReturn = True
        Me.txtpacteng.BackColor = System.Drawing.SystemColors.Window
        Me.txtpacteng.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtpacteng.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtpacteng.Location = New System.Drawing.Point(182, 66)
        Me.txtpacteng.MaxLength = 0
        Me.txtpacteng.Name = "txtpacteng"
        Me.txtpacteng.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtpacteng.Size = New System.Drawing.Size(93, 20)
        Me.txtpacteng.TabIndex = 3
        '
        'cbopactenguom
        '
        Me.cbopactenguom.BackColor = System.Drawing.SystemColors.Window
        Me.cbopactenguom.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbopactenguom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbopactenguom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbopactenguom.Location = New System.Drawing.Point(276, 66)
        Me.cbopactenguom.Name = "cbopactenguom"
        Me.cbopactenguom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbopactenguom.Size = New System.Drawing.Size(83, 21)
        Me.cbopactenguom.TabIndex = 2
        '
        'lblTref
        '
        Me.lblTref.BackColor = System.Drawing.SystemColors.Control
        Me.lblTref.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTref.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTref.Location = New System.Drawing.Point(14, 131)
        Me.lblTref.Name = "lblTref"
        Me.lblTref.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTref.Size = New System.Drawing.Size(163, 21)
        Me.lblTref.TabIndex = 12
        Me.lblTref.Text = "Reference temperature (To):"
        '
        'lblpprexp
        '
        Me.lblpprexp.BackColor = System.Drawing.SystemColors.Control
        Me.lblpprexp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpprexp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblpprexp.Location = New System.Drawing.Point(12, 20)
        Me.lblpprexp.Name = "lblpprexp"
        Me.lblpprexp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblpprexp.Size = New System.Drawing.Size(165, 21)
        Me.lblpprexp.TabIndex = 11
        Me.lblpprexp.Text = "Pre-exponential constant(k):"
        '
        'lblptexp
        '
        Me.lblptexp.BackColor = System.Drawing.SystemColors.Control
        Me.lblptexp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblptexp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblptexp.Location = New System.Drawing.Point(12, 44)
        Me.lblptexp.Name = "lblptexp"
        Me.lblptexp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblptexp.Size = New System.Drawing.Size(164, 17)
        Me.lblptexp.TabIndex = 10
        Me.lblptexp.Text = "Temperature exponent(n):"
        '
        'lblpacteng
        '
        Me.lblpacteng.BackColor = System.Drawing.SystemColors.Control
        Me.lblpacteng.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpacteng.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblpacteng.Location = New System.Drawing.Point(14, 68)
        Me.lblpacteng.Name = "lblpacteng"
        Me.lblpacteng.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblpacteng.Size = New System.Drawing.Size(162, 21)
        Me.lblpacteng.TabIndex = 9
        Me.lblpacteng.Text = "Activation energy (E):"
        '
        'lblHOR
        '
        Me.lblHOR.BackColor = System.Drawing.SystemColors.Control
        Me.lblHOR.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHOR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHOR.Location = New System.Drawing.Point(16, 163)
        Me.lblHOR.Name = "lblHOR"
        Me.lblHOR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHOR.Size = New System.Drawing.Size(113, 17)
        Me.lblHOR.TabIndex = 29
        Me.lblHOR.Text = "Heat of reaction:"
        '
        'lblpcbasis
        '
        Me.lblpcbasis.BackColor = System.Drawing.SystemColors.Control
        Me.lblpcbasis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpcbasis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblpcbasis.Location = New System.Drawing.Point(16, 116)
        Me.lblpcbasis.Name = "lblpcbasis"
        Me.lblpcbasis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblpcbasis.Size = New System.Drawing.Size(188, 23)
        Me.lblpcbasis.TabIndex = 25
        Me.lblpcbasis.Text = "Reaction concentration basis:"
        '
        'lblreacph
        '
        Me.lblreacph.BackColor = System.Drawing.SystemColors.Control
        Me.lblreacph.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblreacph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblreacph.Location = New System.Drawing.Point(16, 93)
        Me.lblreacph.Name = "lblreacph"
        Me.lblreacph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblreacph.Size = New System.Drawing.Size(137, 17)
        Me.lblreacph.TabIndex = 23
        Me.lblreacph.Text = "Reaction phase:"
        '
        'lblReaction
        '
        Me.lblReaction.BackColor = System.Drawing.SystemColors.Control
        Me.lblReaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblReaction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReaction.Location = New System.Drawing.Point(16, 44)
        Me.lblReaction.Name = "lblReaction"
        Me.lblReaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReaction.Size = New System.Drawing.Size(98, 15)
        Me.lblReaction.TabIndex = 21
        Me.lblReaction.Text = "Edit Reaction:"
        '
        'lblpreacno
        '
        Me.lblpreacno.BackColor = System.Drawing.SystemColors.Control
        Me.lblpreacno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpreacno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblpreacno.Location = New System.Drawing.Point(223, 20)
        Me.lblpreacno.Name = "lblpreacno"
        Me.lblpreacno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblpreacno.Size = New System.Drawing.Size(122, 17)
        Me.lblpreacno.TabIndex = 18
        Me.lblpreacno.Text = "Number of reactions:"
        '
        'lblprid
        '
        Me.lblprid.BackColor = System.Drawing.SystemColors.Control
        Me.lblprid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblprid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblprid.Location = New System.Drawing.Point(16, 20)
        Me.lblprid.Name = "lblprid"
        Me.lblprid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblprid.Size = New System.Drawing.Size(73, 17)
        Me.lblprid.TabIndex = 17
        Me.lblprid.Text = "Reaction ID:"
        '
        'Kinetics_PowerLaw
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(417, 569)
        Me.Controls.Add(Me.FrmPowerLaw)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Kinetics_PowerLaw"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.Text = "Power Law"
        Me.FrmPowerLaw.ResumeLayout(False)
        Me.FrmPowerLaw.PerformLayout()
        CType(Me.txtpreacno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frmpwrph.ResumeLayout(False)
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmpkinec.ResumeLayout(False)
        Me.frmpkinec.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtpreacno As NumericUpDown
    Friend WithEvents UltraGrid1 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents PictureBox1 As PictureBox
End Class
