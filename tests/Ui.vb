Imports System.Reflection
Imports System.Threading

''' <summary>
''' Drives the program's windows as a person would: pumps the window messages while a job runs,
''' and answers the message boxes that the program shows, from any thread, in the order given.
''' </summary>
Friend Module Ui
    ''' <summary>"title | text" of each message box answered, in order.</summary>
    Public ReadOnly Shown As New List(Of String)
    ''' <summary>Answers to give, in order; with none left, a box is answered Yes.</summary>
    Public ReadOnly Answers As New Queue(Of DialogResult)
    ''' <summary>What to do with another dialog (file, folder): return True once handled.</summary>
    Public OnDialog As Func(Of Form, Boolean) = Function(f) False

    Private ReadOnly handled As New HashSet(Of Form)
    Private ReadOnly watcher As New Timer(AddressOf Watch, Nothing, 100, 100)

    ''' <summary>The program runs from the run folder (run.sh gives it), where its tools are.</summary>
    Sub New()
        Environment.CurrentDirectory = Environment.GetEnvironmentVariable("FFMPEG_RUN")
    End Sub

    ''' <summary>The program's default form instances, as the program itself reaches them.</summary>
    Public ReadOnly Property Forms As FFMPEG.My.MyProject.MyForms
        Get
            Return FFMPEG.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Starts a test afresh: no box answers left, and no window a former test left (Form2's
    ''' timer would make a new Form1).</summary>
    Public Sub Reset()
        Forms.Form1 = Nothing : Forms.Form2 = Nothing
        SyncLock handled
            Shown.Clear() : Answers.Clear() : handled.Clear()
            OnDialog = Function(f) False
        End SyncLock
    End Sub

    Private Sub Watch(state As Object)
        SyncLock handled
            Dim open As List(Of Form)
            Try
                open = Application.OpenForms.Cast(Of Form)().ToList()
            Catch ' the list changed meanwhile: look again at the next tick
                Return
            End Try
            For Each f In open
                If handled.Contains(f) OrElse Not f.Visible Then Continue For
                If f.GetType().Name = "MessageBoxForm" Then
                    handled.Add(f)
                    Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)
                    Shown.Add(f.Text & " | " & text)
                    Dim answer = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.Yes)
                    f.BeginInvoke(Sub() f.DialogResult = answer)
                ElseIf OnDialog(f) Then
                    handled.Add(f)
                End If
            Next
        End SyncLock
    End Sub

    ''' <summary>Pumps the window messages until the condition holds; fails after the timeout.
    ''' The main window is hidden meanwhile: the jobs write to its controls from their worker
    ''' thread, and Mono's drawing is not thread-safe, so painting them then hangs or crashes the
    ''' runtime now and then.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 120)
        Dim main = Forms.m_Form1
        Dim shown = main IsNot Nothing AndAlso main.Visible
        If shown Then main.Hide()
        Try
            Dim limit = Date.Now.AddSeconds(seconds)
            Do Until condition()
                If Date.Now > limit Then Throw New TimeoutException("still waiting; boxes: " & String.Join(" / ", Ui.Shown))
                Application.DoEvents()
                Thread.Sleep(20)
            Loop
        Finally
            If shown AndAlso Not main.IsDisposed Then main.Show()
        End Try
    End Sub

    ''' <summary>Pumps the window messages for a while.</summary>
    Public Sub Pump(milliseconds As Integer)
        Dim limit = Date.Now.AddMilliseconds(milliseconds)
        WaitFor(Function() Date.Now > limit)
    End Sub
End Module
