' Declares a Windows Forms dialog built from designer-created controls: combo boxes, check boxes,
' text boxes, labels, two NumericUpDown inputs, three Infragistics UltraGrid controls and two
' picture boxes. Beside the controls it keeps untyped object references, short counters,
' grid-position fields and three UltraDataSource instances, each with a Boolean flag. Control
' fields stay Nothing until they are assigned.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinDataSource
Imports Infragistics.Win.UltraWinGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Kinetics_LHHW
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		' MyBase.New() runs first, then the field initializers below (Utils, the three
		' UltraDataSource objects and the three True flags), so all of them already exist when
		' InitializeComponent runs.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Contained components are released only on an explicit Dispose; when Disposing is False
		' they are skipped, but MyBase.Dispose still runs in both cases.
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
	Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents lblpreacno As System.Windows.Forms.Label
	Public WithEvents lblprid As System.Windows.Forms.Label
	Public WithEvents lblReaction As System.Windows.Forms.Label
	Public WithEvents lblreacph As System.Windows.Forms.Label
	Public WithEvents lblpcbasis As System.Windows.Forms.Label
	Public WithEvents lblHOR As System.Windows.Forms.Label
	Public WithEvents cboprid As System.Windows.Forms.ComboBox
	Public WithEvents Frmpwrph As System.Windows.Forms.GroupBox
	Public WithEvents cbopreaction As System.Windows.Forms.ComboBox
	Public WithEvents cbopreacph As System.Windows.Forms.ComboBox
	Public WithEvents cbopcbasis As System.Windows.Forms.ComboBox
	Public WithEvents chkHOR As System.Windows.Forms.CheckBox
	Public WithEvents cboHORuom As System.Windows.Forms.ComboBox
	Public WithEvents txtHOR As System.Windows.Forms.TextBox
	Public WithEvents _SSTab_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents chkToterm As System.Windows.Forms.CheckBox
	Public WithEvents cboTrefuom As System.Windows.Forms.ComboBox
	Public WithEvents txtTref As System.Windows.Forms.TextBox
	Public WithEvents txtpprexp As System.Windows.Forms.TextBox
	Public WithEvents txtptexp As System.Windows.Forms.TextBox
	Friend WithEvents txtpreacno As System.Windows.Forms.NumericUpDown
	Friend WithEvents txtAdTermNo As NumericUpDown
	Friend WithEvents UltraGrid1 As Infragistics.Win.UltraWinGrid.UltraGrid
	Friend WithEvents UltraGrid2 As Infragistics.Win.UltraWinGrid.UltraGrid
	Friend WithEvents UltraGrid3 As Infragistics.Win.UltraWinGrid.UltraGrid
	Friend WithEvents PictureBox2 As PictureBox
	Friend WithEvents PictureBox1 As PictureBox
#End Region
	''' <summary>
	''' These are typed as Object and Option Strict is Off, so member calls on them bind at run
	''' time, and a missing member fails only when the call executes.
	''' </summary>
	Public Parent_Renamed As Object
	Public ControlContext As Object
	Private comp As Object
	Private ReactObj As Object
	
	Private Reacno As Short
	
	
	''' <summary>
	''' Row, column, text and time values kept between calls; until set they hold 0, 0, Nothing and
	''' 0.
	''' </summary>
	Private gRow As Integer
	Private gCol As Integer
	Private gVar As String
	Private gTim As Double
	
	Private prid As Short
	Private multiPRID As Boolean
	
	Private lastReacno As Short
	
	Private DrTerm As Short
	Private AdTerm As Short
	Private updating As Boolean
	
	Private Utils As New VBUtils_class
	
	Private Const extraWidth As Short = 50
	Private Const extraHeight As Short = 50
	Private Const colwidth As Short = 1200
	Private ultraDataSource_1 As New UltraDataSource
	Private ultraDataSource_2 As New UltraDataSource
	Private ultraDataSource_3 As New UltraDataSource
	''' <summary>
	''' All three save flags start True, while updating starts False by default.
	''' </summary>
	Private _saveChange As Boolean = True
	Private _saveChange_2 As Boolean = True
	Private _saveChange_3 As Boolean = True
End Class
