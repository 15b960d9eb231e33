Imports System.Threading

''' <summary>
''' Runs the program's main form on one UI thread, as the program's own start does, and lets the
''' tests act on that thread; answers the dialogs the form opens, in order, and records them.
''' </summary>
Module UI
    Private frm As frmServer
    Public Errors As New List(Of Exception)
    ''' <summary>Text of each dialog answered: the caption, then the message.</summary>
    Public Dialogs As New List(Of String)
    Private ReadOnly Answers As New Queue(Of String)
    Private WithEvents tmrAnswer As Windows.Forms.Timer
    Private dlgSeen As Form
    Private dtSeen As Date

    Public Sub Run(ByVal action As Action)
        If frm Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim t As New Thread(Sub()
                                    AddHandler Application.ThreadException, Sub(s, e) Errors.Add(e.Exception)
                                    frm = frmServer
                                    AddHandler frm.Shown, Sub() ready.Set()
                                    tmrAnswer = New Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
                                    Application.Run(frm)
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            ready.WaitOne()
        End If
        ' The default instance lives in the UI thread's call context: keep the caller's out of it.
        Using ExecutionContext.SuppressFlow()
            frm.Invoke(action)
        End Using
    End Sub

    ''' <summary>
    ''' Queues answers for the next dialogs: a button's text for a message box, a path for a file
    ''' dialog; none clears the queue.
    ''' </summary>
    Public Sub Answer(ByVal ParamArray strAnswers() As String)
        SyncLock Answers
            If strAnswers.Length = 0 Then Answers.Clear()
            For Each a In strAnswers
                Answers.Enqueue(a)
            Next
        End SyncLock
    End Sub

    Public Function CallPrivate(ByVal strName As String, ByVal ParamArray args() As Object) As Object
        Dim result As Object = Nothing
        Run(Sub() result = GetType(frmServer).GetMethod(strName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(frmServer, args))
        Return result
    End Function

    Public Sub Click(ByVal strHandler As String)
        CallPrivate(strHandler, frm, EventArgs.Empty)
    End Sub

    Private Sub tmrAnswer_Tick(sender As Object, e As EventArgs) Handles tmrAnswer.Tick
        Dim dlg As Form = Application.OpenForms.Cast(Of Form).ToList.FirstOrDefault(Function(f) f IsNot frm AndAlso f.Visible)
        If dlg Is Nothing Then Exit Sub
        Dim strAnswer As String
        SyncLock Answers
            If Answers.Count = 0 Then
                ' A dialog no test answers is closed after a while, so that the run goes on.
                If dlg IsNot dlgSeen Then dlgSeen = dlg : dtSeen = Now
                If (Now - dtSeen).TotalSeconds > 20 Then Errors.Add(New Exception("Unanswered dialog: " & dlg.Text)) : dlg.Close()
                Exit Sub
            End If
            strAnswer = Answers.Dequeue
        End SyncLock
        Dim msg = dlg.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dialogs.Add(dlg.Text & ": " & If(msg Is Nothing, "", msg.GetValue(dlg)))
        Dim controls As New List(Of Control)
        Dim walk As Action(Of Control) = Sub(c)
                                             controls.Add(c)
                                             For Each child As Control In c.Controls
                                                 walk(child)
                                             Next
                                         End Sub
        walk(dlg)
        If msg Is Nothing Then
            controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = strAnswer
            strAnswer = If(controls.OfType(Of Button).Any(Function(b) b.Text.Replace("&", "") = "Save"), "Save", "Open")
        End If
        Dim buttons = controls.OfType(Of Button)
        Call If(buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = strAnswer), buttons.First).PerformClick()
    End Sub
End Module

''' <summary>The VPx stand-in of stubs/ in its own process, on a new pseudo-terminal.</summary>
Public Class StandIn
    Implements IDisposable
    Private ReadOnly p As Process
    Public ReadOnly Path As String
    ''' <summary>What the stand-in printed: what it stored, received and did.</summary>
    Public ReadOnly Lines As New List(Of String)

    Public Sub New(ByVal strArgs As String)
        Dim root As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))
        p = Process.Start(New ProcessStartInfo("mono", IO.Path.Combine(root, "stubs/VPxStandIn/bin/Debug/net48/VPxStandIn.exe") & " " & strArgs) With {
                          .UseShellExecute = False, .RedirectStandardOutput = True})
        Path = p.StandardOutput.ReadLine()
        Dim t As New Threading.Thread(Sub()
                                          Do
                                              Dim l As String = p.StandardOutput.ReadLine()
                                              If l Is Nothing Then Exit Do
                                              SyncLock Lines
                                                  Lines.Add(l)
                                              End SyncLock
                                          Loop
                                      End Sub) With {.IsBackground = True}
        t.Start()
        ' As for a user, the listener has time to move the open port to the new name.
        UI.Run(Sub()
                   frmServer.cmbCOM_Port.Text = Path
                   Pauser(0.3)
               End Sub)
        UI.Answer()
    End Sub

    ''' <summary>The last line that starts with strStart, waiting for one up to intWait tenths of a second.</summary>
    Public Function Last(ByVal strStart As String, Optional ByVal intWait As Integer = 50) As String
        For i = 0 To intWait
            SyncLock Lines
                Dim l As String = Lines.LastOrDefault(Function(x) x.StartsWith(strStart))
                If l IsNot Nothing Then Return l
            End SyncLock
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        p.Kill()
        p.WaitForExit()
    End Sub
End Class

Module Waits
    ''' <summary>Lets the form run until its serial text box holds strPart, up to intSeconds.</summary>
    Public Function WaitText(ByVal strPart As String, Optional ByVal intSeconds As Integer = 10) As Boolean
        Dim blnFound As Boolean
        For i = 0 To intSeconds * 5
            Run(Sub()
                    Pauser(0.2)
                    blnFound = frmServer.txtSerialData.Text.Contains(strPart)
                End Sub)
            If blnFound Then Return True
        Next
        Return False
    End Function

    Public Function SerialText() As String
        Dim s As String = ""
        Run(Sub() s = frmServer.txtSerialData.Text)
        Return s
    End Function
End Module
