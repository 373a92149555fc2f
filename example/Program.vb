Imports DynamicsShared
Imports HostSimulator

''' <summary>
''' Plays the host's part: builds a stand-in simulation from the command line, creates one of the
''' library's dialogs, hands it the ControlContext and shows it.
''' </summary>
Module Program
    Private Const Usage As String = "usage: Example.exe powerlaw|lhhw|user|upstream|control [print] [--components A,B,C] [--sets N] [--blocks B1,B2] [--streams S1,S2]"

    Sub Main(args As String())
        Dim sets = CInt(Arg(args, "--sets", "1"))
        ' One ID set is a kinetics estimation; several are a reactor with reaction ID sets.
        Dim context As New HostContext(If(sets > 1, "Reactor", "KineticsEst"), Arg(args, "--components", "A,B,C").Split(","c), sets,
                                       Arg(args, "--blocks", "B1").Split(","c), Arg(args, "--streams", "S1").Split(","c))
        Dim window As Form
        Select Case If(args.Length > 0, args(0).ToLowerInvariant(), "")
            Case "powerlaw"
                window = New Kinetics_PowerLaw With {.ControlContext = context}
            Case "lhhw"
                window = New Kinetics_LHHW With {.ControlContext = context}
            Case "user"
                window = New Kinetics_User With {.ControlContext = context}
            Case "upstream"
                Dim upstream As New formUpstreamBlockName With {.ControlContext = context}
                AddHandler upstream.FormClosed,
                    Sub()
                        Console.WriteLine("sBlockName = " & upstream.sBlockName)
                        Console.WriteLine("Block = " & If(upstream.Block Is Nothing, "Nothing", CStr(upstream.Block.name)))
                        Console.WriteLine("bCancel = " & upstream.bCancel)
                    End Sub
                window = upstream
            Case "control"
                Dim control As New UserControlBase With {.Dock = DockStyle.Fill}
                window = New Form With {.Text = "UserControlBase (F1 for help)", .ClientSize = control.Size}
                window.Controls.Add(control)
                control.ControlContext = context
            Case Else
                Console.Error.WriteLine(Usage)
                Environment.Exit(2)
                Return
        End Select
        If args.Contains("print") Then
            ' As the host's Print command: once the dialog is on screen and painted, print its window.
            Dim printTimer As New Timer With {.Interval = 1000}
            AddHandler printTimer.Tick, Sub()
                                            printTimer.Stop()
                                            PrintHelper.PrintWindow(window.Handle.ToInt32())
                                        End Sub
            AddHandler window.Shown, Sub() printTimer.Start()
        End If
        Application.Run(window)
    End Sub

    ''' <summary>The value after the option name, or the default.</summary>
    Private Function Arg(args As String(), name As String, defaultValue As String) As String
        Dim i = Array.IndexOf(args, name)
        Return If(i >= 0 AndAlso i + 1 < args.Length, args(i + 1), defaultValue)
    End Function
End Module
