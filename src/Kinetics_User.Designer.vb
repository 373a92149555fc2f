<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Kinetics_User
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents _lblusr_0 As System.Windows.Forms.Label
    Public WithEvents _lblusr_1 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblprid As System.Windows.Forms.Label
    Public WithEvents cbopreaction As System.Windows.Forms.ComboBox
    Public WithEvents Frmpwrph As System.Windows.Forms.GroupBox
    Public WithEvents txtAPRID As System.Windows.Forms.TextBox
    Public WithEvents cbopreacph As System.Windows.Forms.ComboBox
    Public WithEvents cboprid As System.Windows.Forms.ComboBox
    Public WithEvents _usrtab_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents txtRPNP As System.Windows.Forms.TextBox
    Public WithEvents txtRPNInt As System.Windows.Forms.TextBox
    Public WithEvents txtRPNIW As System.Windows.Forms.TextBox
    Public WithEvents txtRPNRW As System.Windows.Forms.TextBox
    Public WithEvents _lblusrc_0 As System.Windows.Forms.Label
    Public WithEvents _lblusr_8 As System.Windows.Forms.Label
    Public WithEvents _lblusr_7 As System.Windows.Forms.Label
    Public WithEvents _lblusr_3 As System.Windows.Forms.Label
    Public WithEvents _lblusr_2 As System.Windows.Forms.Label
    Public WithEvents _frmusr_1 As System.Windows.Forms.GroupBox
    Public WithEvents txtBNIW As System.Windows.Forms.TextBox
    Public WithEvents txtBNRW As System.Windows.Forms.TextBox
    Public WithEvents txtBNUV As System.Windows.Forms.TextBox
    Public WithEvents txtBNInt As System.Windows.Forms.TextBox
    Public WithEvents txtBNP As System.Windows.Forms.TextBox
    Public WithEvents _lblusrc_1 As System.Windows.Forms.Label
    Public WithEvents _lblusr_4 As System.Windows.Forms.Label
    Public WithEvents _lblusr_5 As System.Windows.Forms.Label
    Public WithEvents _lblusr_6 As System.Windows.Forms.Label
    Public WithEvents _lblusr_9 As System.Windows.Forms.Label
    Public WithEvents _lblusr_10 As System.Windows.Forms.Label
    Public WithEvents frmBlockParam As System.Windows.Forms.GroupBox
    Public WithEvents _usrtab_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents usrtab As System.Windows.Forms.TabControl
    Public WithEvents FrmUser As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FrmUser = New System.Windows.Forms.Panel()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.usrtab = New System.Windows.Forms.TabControl()
        Me._usrtab_TabPage0 = New System.Windows.Forms.TabPage()
        Me.txtpreacno = New System.Windows.Forms.NumericUpDown()
        Me._lblusr_0 = New System.Windows.Forms.Label()
        Me._lblusr_1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblprid = New System.Windows.Forms.Label()
        Me.Frmpwrph = New System.Windows.Forms.GroupBox()
        Me.UltraGrid_1 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.cbopreaction = New System.Windows.Forms.ComboBox()
        Me.txtAPRID = New System.Windows.Forms.TextBox()
        Me.cbopreacph = New System.Windows.Forms.ComboBox()
        Me.cboprid = New System.Windows.Forms.ComboBox()
        Me._usrtab_TabPage1 = New System.Windows.Forms.TabPage()
        Me._frmusr_1 = New System.Windows.Forms.GroupBox()
        Me.UltraGrid_2 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.txtRPNP = New System.Windows.Forms.TextBox()
        Me.txtRPNInt = New System.Windows.Forms.TextBox()
        Me.txtRPNIW = New System.Windows.Forms.TextBox()
        Me.txtRPNRW = New System.Windows.Forms.TextBox()
        Me._lblusrc_0 = New System.Windows.Forms.Label()
        Me._lblusr_8 = New System.Windows.Forms.Label()
        Me._lblusr_7 = New System.Windows.Forms.Label()
        Me._lblusr_3 = New System.Windows.Forms.Label()
        Me._lblusr_2 = New System.Windows.Forms.Label()
        Me.frmBlockParam = New System.Windows.Forms.GroupBox()
        Me.UltraGrid_3 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.txtBNIW = New System.Windows.Forms.TextBox()
        Me.txtBNRW = New System.Windows.Forms.TextBox()
        Me.txtBNUV = New System.Windows.Forms.TextBox()
        Me.txtBNInt = New System.Windows.Forms.TextBox()
        Me.txtBNP = New System.Windows.Forms.TextBox()
        Me._lblusrc_1 = New System.Windows.Forms.Label()
        Me._lblusr_4 = New System.Windows.Forms.Label()
        Me._lblusr_5 = New System.Windows.Forms.Label()
        Me._lblusr_6 = New System.Windows.Forms.Label()
        Me._lblusr_9 = New System.Windows.Forms.Label()
        Me._lblusr_10 = New System.Windows.Forms.Label()
        Me.FrmUser.SuspendLayout()
        Me.usrtab.SuspendLayout()
        Me._usrtab_TabPage0.SuspendLayout()
        CType(Me.txtpreacno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frmpwrph.SuspendLayout()
        CType(Me.UltraGrid_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._usrtab_TabPage1.SuspendLayout()
        Me._frmusr_1.SuspendLayout()
        CType(Me.UltraGrid_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmBlockParam.SuspendLayout()
        CType(Me.UltraGrid_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FrmUser
        '
        Me.FrmUser.BackColor = System.Drawing.SystemColors.Control
        Me.FrmUser.Controls.Add(Me.cmdHelp)
        Me.FrmUser.Controls.Add(Me.usrtab)
        Me.FrmUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.FrmUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrmUser.Location = New System.Drawing.Point(0, 0)
        Me.FrmUser.Name = "FrmUser"
        Me.FrmUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrmUser.Size = New System.Drawing.Size(433, 436)
        Me.FrmUser.TabIndex = 0
        Me.FrmUser.Text = "User Kinetics"
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(359, 403)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(59, 24)
        Me.cmdHelp.TabIndex = 2
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'usrtab
        '
        Me.usrtab.Controls.Add(Me._usrtab_TabPage0)
        Me.usrtab.Controls.Add(Me._usrtab_TabPage1)
        Me.usrtab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.usrtab.ItemSize = New System.Drawing.Size(42, 18)
        Me.usrtab.Location = New System.Drawing.Point(4, 2)
        Me.usrtab.Name = "usrtab"
        Me.usrtab.SelectedIndex = 1
        Me.usrtab.Size = New System.Drawing.Size(426, 393)
        Me.usrtab.TabIndex = 1
        '
        '_usrtab_TabPage0
        '
        Me._usrtab_TabPage0.Controls.Add(Me.txtpreacno)
        Me._usrtab_TabPage0.Controls.Add(Me._lblusr_0)
        Me._usrtab_TabPage0.Controls.Add(Me._lblusr_1)
        Me._usrtab_TabPage0.Controls.Add(Me.Label1)
        Me._usrtab_TabPage0.Controls.Add(Me.lblprid)
        Me._usrtab_TabPage0.Controls.Add(Me.Frmpwrph)
        Me._usrtab_TabPage0.Controls.Add(Me.txtAPRID)
        Me._usrtab_TabPage0.Controls.Add(Me.cbopreacph)
        Me._usrtab_TabPage0.Controls.Add(Me.cboprid)
        Me._usrtab_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._usrtab_TabPage0.Name = "_usrtab_TabPage0"
        Me._usrtab_TabPage0.Size = New System.Drawing.Size(418, 367)
        Me._usrtab_TabPage0.TabIndex = 0
        Me._usrtab_TabPage0.Text = "General"
        '
        'txtpreacno
        '
        Me.txtpreacno.Location = New System.Drawing.Point(211, 64)
        Me.txtpreacno.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtpreacno.Name = "txtpreacno"
        Me.txtpreacno.Size = New System.Drawing.Size(37, 20)
        Me.txtpreacno.TabIndex = 34
        '
        '_lblusr_0
        '
        Me._lblusr_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblusr_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblusr_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblusr_0.Location = New System.Drawing.Point(9, 37)
        Me._lblusr_0.Name = "_lblusr_0"
        Me._lblusr_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblusr_0.Size = New System.Drawing.Size(196, 21)
        Me._lblusr_0.TabIndex = 26
        Me._lblusr_0.Text = "Aspen Plus block reaction ID name:"
        '
        '_lblusr_1
        '
        Me._lblusr_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblusr_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblusr_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblusr_1.Location = New System.Drawing.Point(11, 92)
        Me._lblusr_1.Name = "_lblusr_1"
        Me._lblusr_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblusr_1.Size = New System.Drawing.Size(129, 21)
        Me._lblusr_1.TabIndex = 27
        Me._lblusr_1.Text = "Reacting phase:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(11, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(172, 23)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Number of reactions:"
        '
        'lblprid
        '
        Me.lblprid.BackColor = System.Drawing.SystemColors.Control
        Me.lblprid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblprid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblprid.Location = New System.Drawing.Point(11, 10)
        Me.lblprid.Name = "lblprid"
        Me.lblprid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblprid.Size = New System.Drawing.Size(73, 17)
        Me.lblprid.TabIndex = 33
        Me.lblprid.Text = "Reaction ID:"
        '
        'Frmpwrph
        '
        Me.Frmpwrph.BackColor = System.Drawing.SystemColors.Control
        Me.Frmpwrph.Controls.Add(Me.UltraGrid_1)
        Me.Frmpwrph.Controls.Add(Me.cbopreaction)
        Me.Frmpwrph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frmpwrph.Location = New System.Drawing.Point(3, 126)
        Me.Frmpwrph.Name = "Frmpwrph"
        Me.Frmpwrph.Padding = New System.Windows.Forms.Padding(0)
        Me.Frmpwrph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frmpwrph.Size = New System.Drawing.Size(391, 234)
        Me.Frmpwrph.TabIndex = 23
        Me.Frmpwrph.TabStop = False
        Me.Frmpwrph.Text = "Reaction Stoichiometry"
        '
        'UltraGrid_1
        '
        Me.UltraGrid_1.Location = New System.Drawing.Point(11, 63)
        Me.UltraGrid_1.Name = "UltraGrid_1"
        Me.UltraGrid_1.Size = New System.Drawing.Size(370, 163)
        Me.UltraGrid_1.TabIndex = 32
        '
        'cbopreaction
        '
        Me.cbopreaction.BackColor = System.Drawing.SystemColors.Window
        Me.cbopreaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbopreaction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbopreaction.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbopreaction.Location = New System.Drawing.Point(10, 24)
        Me.cbopreaction.Name = "cbopreaction"
        Me.cbopreaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbopreaction.Size = New System.Drawing.Size(371, 21)
        Me.cbopreaction.TabIndex = 31
        '
        'txtAPRID
        '
        Me.txtAPRID.AcceptsReturn = True
        Me.txtAPRID.BackColor = System.Drawing.SystemColors.Window
        Me.txtAPRID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAPRID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAPRID.Location = New System.Drawing.Point(211, 36)
        Me.txtAPRID.MaxLength = 0
        Me.txtAPRID.Name = "txtAPRID"
        Me.txtAPRID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAPRID.Size = New System.Drawing.Size(129, 20)
        Me.txtAPRID.TabIndex = 24
        '
        'cbopreacph
        '
        Me.cbopreacph.BackColor = System.Drawing.SystemColors.Window
        Me.cbopreacph.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbopreacph.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbopreacph.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbopreacph.Location = New System.Drawing.Point(211, 91)
        Me.cbopreacph.Name = "cbopreacph"
        Me.cbopreacph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbopreacph.Size = New System.Drawing.Size(69, 21)
        Me.cbopreacph.TabIndex = 25
        '
        'cboprid
        '
        Me.cboprid.BackColor = System.Drawing.SystemColors.Window
        Me.cboprid.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboprid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboprid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboprid.Location = New System.Drawing.Point(212, 8)
        Me.cboprid.Name = "cboprid"
        Me.cboprid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboprid.Size = New System.Drawing.Size(57, 21)
        Me.cboprid.TabIndex = 32
        '
        '_usrtab_TabPage1
        '
        Me._usrtab_TabPage1.Controls.Add(Me._frmusr_1)
        Me._usrtab_TabPage1.Controls.Add(Me.frmBlockParam)
        Me._usrtab_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._usrtab_TabPage1.Name = "_usrtab_TabPage1"
        Me._usrtab_TabPage1.Size = New System.Drawing.Size(418, 367)
        Me._usrtab_TabPage1.TabIndex = 1
        Me._usrtab_TabPage1.Text = "Parameters"
        '
        '_frmusr_1
        '
        Me._frmusr_1.BackColor = System.Drawing.SystemColors.Control
        Me._frmusr_1.Controls.Add(Me.UltraGrid_2)
        Me._frmusr_1.Controls.Add(Me.txtRPNP)
        Me._frmusr_1.Controls.Add(Me.txtRPNInt)
        Me._frmusr_1.Controls.Add(Me.txtRPNIW)
        Me._frmusr_1.Controls.Add(Me.txtRPNRW)
        Me._frmusr_1.Controls.Add(Me._lblusrc_0)
        Me._frmusr_1.Controls.Add(Me._lblusr_8)
        Me._frmusr_1.Controls.Add(Me._lblusr_7)
        Me._frmusr_1.Controls.Add(Me._lblusr_3)
        Me._frmusr_1.Controls.Add(Me._lblusr_2)
        Me._frmusr_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmusr_1.Location = New System.Drawing.Point(5, 6)
        Me._frmusr_1.Name = "_frmusr_1"
        Me._frmusr_1.Padding = New System.Windows.Forms.Padding(0)
        Me._frmusr_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frmusr_1.Size = New System.Drawing.Size(405, 150)
        Me._frmusr_1.TabIndex = 3
        Me._frmusr_1.TabStop = False
        Me._frmusr_1.Text = "Reaction Paragraph Parameters"
        '
        'UltraGrid_2
        '
        Me.UltraGrid_2.Location = New System.Drawing.Point(200, 44)
        Me.UltraGrid_2.Name = "UltraGrid_2"
        Me.UltraGrid_2.Size = New System.Drawing.Size(197, 93)
        Me.UltraGrid_2.TabIndex = 35
        '
        'txtRPNP
        '
        Me.txtRPNP.AcceptsReturn = True
        Me.txtRPNP.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPNP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPNP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRPNP.Location = New System.Drawing.Point(162, 66)
        Me.txtRPNP.MaxLength = 0
        Me.txtRPNP.Name = "txtRPNP"
        Me.txtRPNP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPNP.Size = New System.Drawing.Size(33, 20)
        Me.txtRPNP.TabIndex = 7
        '
        'txtRPNInt
        '
        Me.txtRPNInt.AcceptsReturn = True
        Me.txtRPNInt.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPNInt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPNInt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRPNInt.Location = New System.Drawing.Point(163, 44)
        Me.txtRPNInt.MaxLength = 0
        Me.txtRPNInt.Name = "txtRPNInt"
        Me.txtRPNInt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPNInt.Size = New System.Drawing.Size(32, 20)
        Me.txtRPNInt.TabIndex = 6
        '
        'txtRPNIW
        '
        Me.txtRPNIW.AcceptsReturn = True
        Me.txtRPNIW.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPNIW.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPNIW.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRPNIW.Location = New System.Drawing.Point(162, 88)
        Me.txtRPNIW.MaxLength = 0
        Me.txtRPNIW.Name = "txtRPNIW"
        Me.txtRPNIW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPNIW.Size = New System.Drawing.Size(33, 20)
        Me.txtRPNIW.TabIndex = 4
        '
        'txtRPNRW
        '
        Me.txtRPNRW.AcceptsReturn = True
        Me.txtRPNRW.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPNRW.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPNRW.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRPNRW.Location = New System.Drawing.Point(162, 110)
        Me.txtRPNRW.MaxLength = 0
        Me.txtRPNRW.Name = "txtRPNRW"
        Me.txtRPNRW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPNRW.Size = New System.Drawing.Size(33, 20)
        Me.txtRPNRW.TabIndex = 5
        '
        '_lblusrc_0
        '
        Me._lblusrc_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblusrc_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblusrc_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblusrc_0.Location = New System.Drawing.Point(212, 24)
        Me._lblusrc_0.Name = "_lblusrc_0"
        Me._lblusrc_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblusrc_0.Size = New System.Drawing.Size(167, 25)
        Me._lblusrc_0.TabIndex = 34
        Me._lblusrc_0.Text = "Parameter values:"
        '
        '_lblusr_8
        '
        Me._lblusr_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblusr_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblusr_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblusr_8.Location = New System.Drawing.Point(3, 68)
        Me._lblusr_8.Name = "_lblusr_8"
        Me._lblusr_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblusr_8.Size = New System.Drawing.Size(191, 21)
        Me._lblusr_8.TabIndex = 11
        Me._lblusr_8.Text = "Number of real parameters:"
        '
        '_lblusr_7
        '
        Me._lblusr_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblusr_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblusr_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblusr_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblusr_7.Location = New System.Drawing.Point(3, 46)
        Me._lblusr_7.Name = "_lblusr_7"
        Me._lblusr_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblusr_7.Size = New System.Drawing.Size(170, 21)
        Me._lblusr_7.TabIndex = 10
        Me._lblusr_7.Text = "Number of integer parameters:"
        '
        '_lblusr_3
        '
        Me._lblusr_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblusr_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblusr_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblusr_3.Location = New System.Drawing.Point(3, 110)
        Me._lblusr_3.Name = "_lblusr_3"
        Me._lblusr_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblusr_3.Size = New System.Drawing.Size(174, 21)
        Me._lblusr_3.TabIndex = 9
        Me._lblusr_3.Text = "Size of real work array:"
        '
        '_lblusr_2
        '
        Me._lblusr_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblusr_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblusr_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblusr_2.Location = New System.Drawing.Point(3, 88)
        Me._lblusr_2.Name = "_lblusr_2"
        Me._lblusr_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblusr_2.Size = New System.Drawing.Size(162, 21)
        Me._lblusr_2.TabIndex = 8
        Me._lblusr_2.Text = "Size of integer work array:"
        '
        'frmBlockParam
        '
        Me.frmBlockParam.BackColor = System.Drawing.SystemColors.Control
        Me.frmBlockParam.Controls.Add(Me.UltraGrid_3)
        Me.frmBlockParam.Controls.Add(Me.txtBNIW)
        Me.frmBlockParam.Controls.Add(Me.txtBNRW)
        Me.frmBlockParam.Controls.Add(Me.txtBNUV)
        Me.frmBlockParam.Controls.Add(Me.txtBNInt)
        Me.frmBlockParam.Controls.Add(Me.txtBNP)
        Me.frmBlockParam.Controls.Add(Me._lblusrc_1)
        Me.frmBlockParam.Controls.Add(Me._lblusr_4)
        Me.frmBlockParam.Controls.Add(Me._lblusr_5)
        Me.frmBlockParam.Controls.Add(Me._lblusr_6)
        Me.frmBlockParam.Controls.Add(Me._lblusr_9)
        Me.frmBlockParam.Controls.Add(Me._lblusr_10)
        Me.frmBlockParam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmBlockParam.Location = New System.Drawing.Point(5, 164)
        Me.frmBlockParam.Name = "frmBlockParam"
        Me.frmBlockParam.Padding = New System.Windows.Forms.Padding(0)
        Me.frmBlockParam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmBlockParam.Size = New System.Drawing.Size(405, 141)
        Me.frmBlockParam.TabIndex = 12
        Me.frmBlockParam.TabStop = False
        Me.frmBlockParam.Text = "Block Parameters"
        '
        'UltraGrid_3
        '
        Me.UltraGrid_3.Location = New System.Drawing.Point(201, 40)
        Me.UltraGrid_3.Name = "UltraGrid_3"
        Me.UltraGrid_3.Size = New System.Drawing.Size(197, 93)
        Me.UltraGrid_3.TabIndex = 36
        '
        'txtBNIW
        '
        Me.txtBNIW.AcceptsReturn = True
        Me.txtBNIW.BackColor = System.Drawing.SystemColors.Window
        Me.txtBNIW.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBNIW.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBNIW.Location = New System.Drawing.Point(162, 66)
        Me.txtBNIW.MaxLength = 0
        Me.txtBNIW.Name = "txtBNIW"
        Me.txtBNIW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBNIW.Size = New System.Drawing.Size(33, 20)
        Me.txtBNIW.TabIndex = 17
        '
        'txtBNRW
        '
        Me.txtBNRW.AcceptsReturn = True
        Me.txtBNRW.BackColor = System.Drawing.SystemColors.Window
        Me.txtBNRW.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBNRW.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBNRW.Location = New System.Drawing.Point(162, 88)
        Me.txtBNRW.MaxLength = 0
        Me.txtBNRW.Name = "txtBNRW"
        Me.txtBNRW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBNRW.Size = New System.Drawing.Size(33, 20)
        Me.txtBNRW.TabIndex = 16
        '
        'txtBNUV
        '
        Me.txtBNUV.AcceptsReturn = True
        Me.txtBNUV.BackColor = System.Drawing.SystemColors.Window
        Me.txtBNUV.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBNUV.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBNUV.Location = New System.Drawing.Point(162, 110)
        Me.txtBNUV.MaxLength = 0
        Me.txtBNUV.Name = "txtBNUV"
        Me.txtBNUV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBNUV.Size = New System.Drawing.Size(33, 20)
        Me.txtBNUV.TabIndex = 15
        '
        'txtBNInt
        '
        Me.txtBNInt.AcceptsReturn = True
        Me.txtBNInt.BackColor = System.Drawing.SystemColors.Window
        Me.txtBNInt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBNInt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBNInt.Location = New System.Drawing.Point(162, 22)
        Me.txtBNInt.MaxLength = 0
        Me.txtBNInt.Name = "txtBNInt"
        Me.txtBNInt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBNInt.Size = New System.Drawing.Size(33, 20)
        Me.txtBNInt.TabIndex = 14
        '
        'txtBNP
        '
        Me.txtBNP.AcceptsReturn = True
        Me.txtBNP.BackColor = System.Drawing.SystemColors.Window
        Me.txtBNP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBNP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBNP.Location = New System.Drawing.Point(162, 44)
        Me.txtBNP.MaxLength = 0
        Me.txtBNP.Name = "txtBNP"
        Me.txtBNP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBNP.Size = New System.Drawing.Size(33, 20)
        Me.txtBNP.TabIndex = 13
        '
        '_lblusrc_1
        '
        Me._lblusrc_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblusrc_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblusrc_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblusrc_1.Location = New System.Drawing.Point(212, 24)
        Me._lblusrc_1.Name = "_lblusrc_1"
        Me._lblusrc_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblusrc_1.Size = New System.Drawing.Size(167, 25)
        Me._lblusrc_1.TabIndex = 35
        Me._lblusrc_1.Text = "Parameter values:"
        '
        '_lblusr_4
        '
        Me._lblusr_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblusr_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblusr_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblusr_4.Location = New System.Drawing.Point(8, 68)
        Me._lblusr_4.Name = "_lblusr_4"
        Me._lblusr_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblusr_4.Size = New System.Drawing.Size(177, 21)
        Me._lblusr_4.TabIndex = 22
        Me._lblusr_4.Text = "Size of integer work array:"
        '
        '_lblusr_5
        '
        Me._lblusr_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblusr_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblusr_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblusr_5.Location = New System.Drawing.Point(8, 90)
        Me._lblusr_5.Name = "_lblusr_5"
        Me._lblusr_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblusr_5.Size = New System.Drawing.Size(209, 21)
        Me._lblusr_5.TabIndex = 21
        Me._lblusr_5.Text = "Size of real work array:"
        '
        '_lblusr_6
        '
        Me._lblusr_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblusr_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblusr_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblusr_6.Location = New System.Drawing.Point(8, 112)
        Me._lblusr_6.Name = "_lblusr_6"
        Me._lblusr_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblusr_6.Size = New System.Drawing.Size(209, 21)
        Me._lblusr_6.TabIndex = 20
        Me._lblusr_6.Text = "Number of user variables:"
        '
        '_lblusr_9
        '
        Me._lblusr_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblusr_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblusr_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblusr_9.Location = New System.Drawing.Point(8, 24)
        Me._lblusr_9.Name = "_lblusr_9"
        Me._lblusr_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblusr_9.Size = New System.Drawing.Size(209, 21)
        Me._lblusr_9.TabIndex = 19
        Me._lblusr_9.Text = "Number of integer parameters:"
        '
        '_lblusr_10
        '
        Me._lblusr_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblusr_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblusr_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblusr_10.Location = New System.Drawing.Point(8, 46)
        Me._lblusr_10.Name = "_lblusr_10"
        Me._lblusr_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblusr_10.Size = New System.Drawing.Size(209, 21)
        Me._lblusr_10.TabIndex = 18
        Me._lblusr_10.Text = "Number of real parameters:"
        '
        'Kinetics_User
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(438, 440)
        Me.Controls.Add(Me.FrmUser)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Kinetics_User"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.Text = "User Kinetics"
        Me.FrmUser.ResumeLayout(False)
        Me.usrtab.ResumeLayout(False)
        Me._usrtab_TabPage0.ResumeLayout(False)
        Me._usrtab_TabPage0.PerformLayout()
        CType(Me.txtpreacno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frmpwrph.ResumeLayout(False)
        CType(Me.UltraGrid_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._usrtab_TabPage1.ResumeLayout(False)
        Me._frmusr_1.ResumeLayout(False)
        Me._frmusr_1.PerformLayout()
        CType(Me.UltraGrid_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmBlockParam.ResumeLayout(False)
        Me.frmBlockParam.PerformLayout()
        CType(Me.UltraGrid_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtpreacno As System.Windows.Forms.NumericUpDown
    Friend WithEvents UltraGrid_1 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraGrid_2 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraGrid_3 As Infragistics.Win.UltraWinGrid.UltraGrid
End Class
