Partial Class Kinetics_LHHW
    Inherits System.Windows.Forms.Form

    Public WithEvents txtpacteng As System.Windows.Forms.TextBox
    Public WithEvents cbopactenguom As System.Windows.Forms.ComboBox
    Public WithEvents lblTref As System.Windows.Forms.Label
    Public WithEvents lblpprexp As System.Windows.Forms.Label
    Public WithEvents lblptexp As System.Windows.Forms.Label
    Public WithEvents lblpacteng As System.Windows.Forms.Label
    Public WithEvents _SSTab_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents cboDriveTerm As System.Windows.Forms.ComboBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents lblDriveTerm As System.Windows.Forms.Label
    Public WithEvents _SSTab_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents Picture2 As System.Windows.Forms.PictureBox
    Public WithEvents frmAdExp As System.Windows.Forms.GroupBox
    Public WithEvents _txtAdConst_3 As System.Windows.Forms.TextBox
    Public WithEvents _txtAdConst_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtAdConst_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtAdConst_0 As System.Windows.Forms.TextBox
    Public WithEvents _lblAdConst_3 As System.Windows.Forms.Label
    Public WithEvents _lblAdConst_2 As System.Windows.Forms.Label
    Public WithEvents _lblAdConst_1 As System.Windows.Forms.Label
    Public WithEvents _lblAdConst_0 As System.Windows.Forms.Label
    Public WithEvents frmAdConst As System.Windows.Forms.GroupBox
    Public WithEvents cboAdTerm As System.Windows.Forms.ComboBox
    Public WithEvents lblAdTerm As System.Windows.Forms.Label
    Public WithEvents frmAdTerm As System.Windows.Forms.GroupBox
    Public WithEvents txtAdPower As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents _lbllhw_7 As System.Windows.Forms.Label
    Public WithEvents lblAdTermNo As System.Windows.Forms.Label
    Public WithEvents _SSTab_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents SSTab As System.Windows.Forms.TabControl
    Public WithEvents FrmLHHW As System.Windows.Forms.Panel
End Class
