Imports DynamicsShared
Imports HostSimulator

''' <summary>The upstream-block dialog and the user-control base on the stand-in host.</summary>
Public Class UpstreamAndControlTests

    ''' <summary>
    ''' Each call returns a new HostContext, so no dialog or control shares host state with another
    ''' test; the tests below rely on it knowing block B1 and stream S1 but not B9.
    ''' </summary>
    Private Shared Function Context() As HostContext
        Return New HostContext("KineticsEst", {"A"}, 1, {"B1"}, {"S1"})
    End Function

    ''' <summary>Shows the dialog, types the name, presses OK; returns the messages shown.</summary>
    Private Shared Function PressOk(dialog As formUpstreamBlockName, name As String) As List(Of String)
        ' Ui.Answering runs the body and answers every message box with OK, returning their texts.
        ' The name is typed with focus then moved to cmdOK, so the text box is left before the
        ' click.
        Return Ui.Answering(Sub()
                                Ui.Enter(dialog.txtname, name, dialog.cmdOK)
                                Ui.Click(dialog.cmdOK)
                            End Sub, "OK")
    End Function

    <Fact>
    Public Sub FindsAKnownBlockStreamOrPath()
        Ui.Run(Sub()
                   ' The names are a block, a stream and a path expression. sBlockName keeps the
                   ' text exactly as typed, while the resolved Block is S1 only for the stream and
                   ' B1 for both other forms.
                   For Each name In {"B1", "S1", "Blocks(""B1"")"}
                       Dim dialog As New formUpstreamBlockName With {.ControlContext = Context()}
                       dialog.Show()
                       ' A recognised name shows no message, hides the dialog and leaves bCancel
                       ' False.
                       Assert.Empty(PressOk(dialog, name))
                       Assert.False(dialog.Visible)
                       Assert.False(dialog.bCancel)
                       Assert.Equal(name, dialog.sBlockName)
                       Assert.Equal(If(name = "S1", "S1", "B1"), dialog.Block.name)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub RefusesAnUnknownOrEmptyNameAndCancels()
        Ui.Run(Sub()
                   Dim dialog As New formUpstreamBlockName With {.ControlContext = Context()}
                   dialog.Show()
                   ' An unknown name shows one message, keeps the dialog open and clears the text
                   ' box. An empty name then shows a different message.
                   Assert.Equal({"Specified path is invalid."}, PressOk(dialog, "B9"))
                   Assert.True(dialog.Visible)
                   Assert.Equal("", dialog.txtname.Text)
                   Assert.Equal({"Please specify a block or stream name"}, PressOk(dialog, ""))
                   ' bCancel is set both by the Cancel button and by closing a fresh dialog with
                   ' Close, so a closed dialog reads as cancelled unless OK accepted a name.
                   Ui.Click(dialog.cmdCancel)
                   Assert.True(dialog.bCancel)

                   dialog = New formUpstreamBlockName With {.ControlContext = Context()}
                   dialog.Show()
                   dialog.Close()
                   Assert.True(dialog.bCancel)
               End Sub)
    End Sub

    ''' <summary>A control of the host's, built on the base as the host's controls are.</summary>
    Private Class CountingControl
        Inherits UserControlBase
        ''' <summary>
        ''' Counts calls to UserControl_Show; the test expects exactly one after the window is shown
        ''' and pumped.
        ''' </summary>
        Public Shows As Integer
        Public ReadOnly Property Cached As Object()
            Get
                ' The order is fixed: index 2 is compared with the host's active document
                ' Flowsheet, and indexes 0 and 1 need only be set.
                Return {Application, Simulation, Flowsheet}
            End Get
        End Property
        Protected Overrides Sub UserControl_Show()
            Shows += 1
        End Sub
    End Class

    <Fact>
    Public Sub ControlContextFillsTheHostObjectsShowsOnceAndF1AsksForHelp()
        Ui.Run(Sub()
                   Dim host = Context()
                   Dim control As New CountingControl With {.Dock = DockStyle.Fill}
                   Using window As New Form
                       window.Controls.Add(control)
                       ' ControlContext is assigned after the control is parented and before the
                       ' window is shown.
                       control.ControlContext = host
                       window.Show()
                       Ui.Pump()
                       Assert.Equal(1, control.Shows)
                       Assert.Same(host.activedocument.Flowsheet, control.Cached(2))
                       Assert.NotNull(control.Cached(0))
                       Assert.NotNull(control.Cached(1))

                       Dim output As New IO.StringWriter
                       ' The help request is written to standard output, so the console is
                       ' redirected around the F1 press. Finally puts the original writer back
                       ' even if Press throws.
                       Dim console = System.Console.Out
                       System.Console.SetOut(output)
                       Try
                           Ui.Press(control, Keys.F1)
                       Finally
                           System.Console.SetOut(console)
                       End Try
                       ' Trim drops the trailing newline. The pattern then needs the one line to
                       ' start with ShowContextHelp and end with the topic text, allowing a
                       ' carriage return before the end.
                       Assert.Matches("^ShowContextHelp .*adref 755\r?$", output.ToString().Trim())
                   End Using
               End Sub)
    End Sub

End Class
