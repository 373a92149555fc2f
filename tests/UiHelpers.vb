Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Infragistics.Win.UltraWinGrid

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Runs test bodies on one UI thread and answers the message boxes they raise.</summary>
Public Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread

    ''' <summary>Runs body on the single UI thread that every window of the tests lives on.</summary>
    Public Sub Run(body As Action)
        SyncLock work
            If uiThread Is Nothing Then
                uiThread = New Thread(Sub()
                                          For Each item In work.GetConsumingEnumerable()
                                              item()
                                          Next
                                      End Sub) With {.IsBackground = True}
                uiThread.SetApartmentState(ApartmentState.STA)
                uiThread.Start()
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim
            work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Lets the window messages queued so far run.</summary>
    Public Sub Pump(Optional milliseconds As Integer = 100)
        Dim stopAt = DateTime.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While DateTime.Now < stopAt
    End Sub

    ''' <summary>Runs action; each message box it shows is answered with the next of the given
    ''' replies: a button's text, or for an input box the text to enter before OK. Returns the
    ''' text of each box shown.</summary>
    Public Function Answering(action As Action, ParamArray replies As String()) As List(Of String)
        Dim shown As New List(Of String)
        Using AnswerBoxes(shown, replies)
            action()
        End Using
        Return shown
    End Function

    ''' <summary>Answering, for an action that runs under the message loop.</summary>
    Public Async Function Answering(action As Func(Of Task), ParamArray replies As String()) As Task(Of List(Of String))
        Dim shown As New List(Of String)
        Using AnswerBoxes(shown, replies)
            Await action()
        End Using
        Return shown
    End Function

    Private Function AnswerBoxes(shown As List(Of String), replies As String()) As IDisposable
        Dim seen As New HashSet(Of Form)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 30}
        AddHandler timer.Tick,
            Sub()
                For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible AndAlso Not seen.Contains(f)).ToList()
                    seen.Add(box)
                    shown.Add(MessageOf(box))
                    If shown.Count > replies.Length Then box.Close() : Continue For
                    Dim reply = replies(shown.Count - 1)
                    Dim controls = AllControls(box)
                    Dim input = controls.OfType(Of TextBox)().FirstOrDefault()
                    If input IsNot Nothing Then input.Text = reply : reply = "OK"
                    controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = reply).PerformClick()
                Next
            End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>The text a message box or input box shows.</summary>
    Private Function MessageOf(box As Form) As String
        Dim field = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        If field IsNot Nothing Then Return CStr(field.GetValue(box))
        Return String.Join(" ", AllControls(box).OfType(Of Label)().Select(Function(l) l.Text))
    End Function

    Public Function AllControls(parent As Control) As List(Of Control)
        Dim found As New List(Of Control)
        For Each c As Control In parent.Controls
            found.Add(c)
            found.AddRange(AllControls(c))
        Next
        Return found
    End Function

    ''' <summary>The control of that name on the form.</summary>
    Public Function Find(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>Presses a key on a control: the key goes through the X server (the stand-in for
    ''' the Windows DLLs replays it there), as a key of the keyboard does.</summary>
    Public Sub Press(target As Control, key As Keys)
        target.Focus()
        DynamicsShared.VBUtils_class.PressKey(CByte(key))
        Pump(250)
    End Sub

    ''' <summary>Clicks a control as the mouse does.</summary>
    Public Sub Click(target As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {EventArgs.Empty})
        Pump(50)
    End Sub

    ''' <summary>Edits a grid cell as a person does, under the message loop: opens its editor as
    ''' a double-click does, types the text and ends with the key (Return keeps the edit, Tab
    ''' keeps it and moves on, Escape drops it; Keys.None leaves the editor open).</summary>
    Public Async Function EditCell(grid As UltraGrid, row As Integer, column As Object, text As String, Optional key As Keys = Keys.Return) As Task
        grid.Focus()
        grid.ActiveCell = grid.Rows(row).Cells(column)
        DynamicsShared.VBUtils_class.EnterGridEditMode(grid)
        Dim editor = CType(grid.Controls(0), DataGridView).EditingControl
        editor.Text = text
        If key = Keys.None Then Return
        editor.Focus()
        DynamicsShared.VBUtils_class.PressKey(CByte(key))
        Await Wait(250)
    End Function

    ''' <summary>Types text into a box and leaves it, as a person moving on to the next field.</summary>
    Public Sub Enter(box As Control, text As String, nextControl As Control)
        box.Focus()
        box.Text = text
        nextControl.Focus()
        Pump(50)
    End Sub

    ''' <summary>The texts of the grid's column, row by row.</summary>
    Public Function Column(grid As UltraGrid, key As String) As String()
        Return grid.Rows.Select(Function(r) CStr(r.Cells(key).Value)).ToArray()
    End Function

    <DllImport("libc")> Private Function dup(fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function dup2(fd As Integer, fd2 As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function close(fd As Integer) As Integer
    End Function

    ''' <summary>What action writes to the process's standard output, native code included.</summary>
    Public Function StandardOutput(action As Action) As String
        Dim file = IO.Path.GetTempFileName()
        Console.Out.Flush()
        Dim saved = dup(1)
        Using stream As New IO.FileStream(file, IO.FileMode.Create)
            dup2(stream.SafeFileHandle.DangerousGetHandle().ToInt32(), 1)
            Try
                action()
                Console.Out.Flush()
            Finally
                dup2(saved, 1)
                close(saved)
            End Try
        End Using
        Return IO.File.ReadAllText(file)
    End Function

    ''' <summary>Lets the message loop that runs the dialog go on for a while.</summary>
    Public Function Wait(Optional milliseconds As Integer = 100) As Task
        Return Task.Delay(milliseconds)
    End Function

    ''' <summary>On the UI thread, as the program runs a dialog: makes it, runs it under the
    ''' message loop (Application.Run, which pre-processes keys as DoEvents does not), runs
    ''' body on it once it is shown, and closes it.</summary>
    Public Sub WithDialog(Of T As Form)(makeDialog As Func(Of T), body As Func(Of T, Task))
        Run(Sub()
                Dim dialog = makeDialog()
                Dim failure As Exception = Nothing
                AddHandler dialog.Shown, Async Sub()
                                             Try
                                                 Await Wait()
                                                 Await body(dialog)
                                             Catch ex As Exception
                                                 failure = ex
                                             Finally
                                                 dialog.Close()
                                             End Try
                                         End Sub
                Application.Run(dialog)
                If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
            End Sub)
    End Sub
End Module
