Option Explicit On
''' <summary>
''' Base functionality for user controls.
''' </summary>
''' <remarks></remarks>
Public Class UserControlBase
    Inherits UserControl

    Protected Const strHelpWin As String = "Aspen Plus Dynamics"
    Private m_ControlContext As Object
    Protected mOCXhWnd As Integer
    Protected IsInitializing As Boolean
    Protected Simulation, Application, Flowsheet As Object
    Private bUserControl_Show_Done As Boolean = False
    ''' <summary>
    ''' Gets or sets the current control context.
    ''' </summary>
    Public Overridable Property ControlContext() As Object
        Get
            Return m_ControlContext
        End Get
        Set(ByVal value As Object)
            m_ControlContext = value
            ' A non-null context fills the cached Application, Simulation and Flowsheet
            ' references, and Nothing clears all three.
            If Not m_ControlContext Is Nothing Then
                Application = ControlContext.Application
                Simulation = Application.Simulation
                Flowsheet = Simulation.Flowsheet

                ' Added for C# consumption
                If (Not bUserControl_Show_Done) Then
                    UserControl_Show()
                    bUserControl_Show_Done = True
                End If
            Else
                Application = Nothing
                Simulation = Nothing
                Flowsheet = Nothing
            End If
        End Set
    End Property

    Public Overridable Property OCXhWnd() As Integer
        Get
            Return mOCXhWnd
        End Get
        Set(ByVal value As Integer)
            mOCXhWnd = value
        End Set
    End Property

    ''' <summary>
    ''' Raised when the control is being shown.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub UserControl_Show()
    End Sub

    ''' <summary>
    ''' Raised when the control is about to be closed.
    ''' </summary>
    ''' <remarks></remarks>
    ''' 
    Protected Overridable Sub UserControl_Terminate()
        ' Only the cached references are dropped. m_ControlContext is kept, so ControlContext
        ' still returns the old value.
        Flowsheet = Nothing
        Simulation = Nothing
        Application = Nothing
    End Sub

    ''' <summary>
    ''' Derived controls override HelpID and HelpFile to point F1 help at their own topic.
    ''' </summary>
    Protected Overridable ReadOnly Property HelpID() As Integer
        Get
            '755 should be the help id for unit block initialization.
            Return 755
        End Get
    End Property
    Protected Overridable ReadOnly Property HelpFile() As String
        Get
            Return "adref"
        End Get
    End Property
    ''' <summary>
    ''' Launches help.
    ''' </summary>
    Public Overridable Sub OpenHelp()
        Try
            CallHelp2(ControlContext, HelpFile, "", HelpID, strHelpWin)
        Catch
            ' Any failure to open help is reported with this procedure name rather than thrown to
            ' the caller.
            DisplayError("OpenHelp")
        End Try
    End Sub

    Private Sub F1_HelpHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        OpenHelp()

    End Sub


    Private Sub UserControlBase_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        ' Ensures UserControl_Show is still invoked when displayed
        ' (without affecting C# users)
        If (Not bUserControl_Show_Done) Then
            ' Without a context the call waits for a later visibility change or context
            ' assignment.
            If (Not IsNothing(m_ControlContext)) Then
                UserControl_Show()
                bUserControl_Show_Done = True
            End If
        End If

    End Sub

End Class
