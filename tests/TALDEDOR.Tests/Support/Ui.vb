Imports System.Reflection
Imports System.Threading

' Runs the program's forms on one STA thread with a message loop, as the program's own UI thread would, and
' answers the message boxes the program shows (recording their text), the way a user would click them.
Public NotInheritable Class Ui
    Private Shared _marshal As Control
    Private Shared _thread As Thread
    Private Shared ReadOnly Started As New ManualResetEventSlim(False)
    Private Shared ReadOnly Gate As New Object()
    Private Shared ReadOnly _messages As New List(Of String)
    Private Shared ReadOnly _answers As New Queue(Of DialogResult)

    Public Shared ReadOnly Property Messages As List(Of String)
        Get
            SyncLock Gate
                Return New List(Of String)(_messages)
            End SyncLock
        End Get
    End Property

    ' The next message box the program shows is answered with this result (default: OK / Yes).
    Public Shared Sub AnswerNext(result As DialogResult)
        SyncLock Gate
            _answers.Enqueue(result)
        End SyncLock
    End Sub

    Public Shared Sub ClearMessages()
        SyncLock Gate
            _messages.Clear()
            _answers.Clear()
        End SyncLock
    End Sub

    Private Shared Sub EnsureStarted()
        SyncLock Gate
            If _thread Is Nothing Then
                _thread = New Thread(AddressOf Loop_) With {.IsBackground = True, .Name = "UI"}
                _thread.SetApartmentState(ApartmentState.STA)
                _thread.Start()
                AddHandler AppDomain.CurrentDomain.DomainUnload, AddressOf Shutdown
            End If
        End SyncLock
        Started.Wait()
    End Sub

    Private Shared Sub Loop_()
        Dim marshal As New Control()
        Dim handle As IntPtr = marshal.Handle
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, AddressOf AnswerMessageBoxes
        timer.Start()
        _marshal = marshal
        Started.Set()
        Application.Run()
    End Sub

    ' At the end of the run the windows are disposed and the message loop ends on the UI thread itself, so nothing
    ' is left painting while the test domain unloads.
    Private Shared Sub Shutdown(sender As Object, e As EventArgs)
        Try
            _marshal.Invoke(New Action(Sub()
                                           For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                               f.Dispose()
                                           Next
                                           Application.ExitThread()
                                       End Sub))
            _thread.Join(10000)
        Catch
        End Try
    End Sub

    Private Shared Sub AnswerMessageBoxes(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.GetType().Name.Contains("MessageBox") Then Continue For
            Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim text As String = If(field IsNot Nothing, CStr(field.GetValue(f)), f.Text)
            Dim answer As DialogResult = DialogResult.None
            SyncLock Gate
                _messages.Add(text)
                If _answers.Count > 0 Then answer = _answers.Dequeue()
            End SyncLock
            If answer = DialogResult.None Then
                ' Mono's box keeps its buttons in msgbox_buttons (its Yes button carries no DialogResult).
                Dim kinds As FieldInfo = f.GetType().GetField("msgbox_buttons", BindingFlags.NonPublic Or BindingFlags.Instance)
                Dim hasYes As Boolean = If(kinds IsNot Nothing, {MessageBoxButtons.YesNo, MessageBoxButtons.YesNoCancel}.Contains(CType(kinds.GetValue(f), MessageBoxButtons)),
                                           f.Controls.OfType(Of Button)().Any(Function(b) b.DialogResult = DialogResult.Yes))
                answer = If(hasYes, DialogResult.Yes, DialogResult.OK)
            End If
            f.DialogResult = answer
        Next
    End Sub

    ' Runs the action on the UI thread and waits for it; an exception thrown there is thrown here.
    Public Shared Sub Run(action As Action, Optional seconds As Integer = 120)
        EnsureStarted()
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim(False)
        _marshal.BeginInvoke(New Action(Sub()
                                            Try
                                                action()
                                            Catch ex As Exception
                                                failure = ex
                                            Finally
                                                done.Set()
                                            End Try
                                        End Sub))
        If Not done.Wait(TimeSpan.FromSeconds(seconds)) Then Throw New TimeoutException("UI action still running (a dialog left open?)")
        If failure IsNot Nothing Then Throw New Exception("UI action failed: " & failure.Message, failure)
    End Sub

    Public Shared Function [Get](Of T)(func As Func(Of T)) As T
        Dim result As T = Nothing
        Run(Sub() result = func())
        Return result
    End Function

    ' Lets the UI thread work (background workers, timers) until the condition holds.
    Public Shared Function WaitUntil(condition As Func(Of Boolean), Optional seconds As Integer = 60) As Boolean
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < deadline
            If [Get](condition) Then Return True
            Thread.Sleep(100)
        End While
        Return False
    End Function
End Class
