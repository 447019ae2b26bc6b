' Test harness: runs every test on one UI thread, starts the Outlook stand-in host as the README
' does, answers the dialogs the add-in opens, and records what runURL hands to xdg-open.
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Microsoft.Win32

Public Module Harness

    Private ReadOnly colWork As New BlockingCollection(Of Action)
    Private ReadOnly colResponders As New Queue(Of Action(Of Form))
    Private ReadOnly lstSeen As New List(Of Form)
    Private objUIThread As Thread

    ''' <summary>The texts of the dialogs answered since the last StartHost, in order.</summary>
    Public ReadOnly DialogTexts As New List(Of String)
    ''' <summary>The file the fake xdg-open appends each opened address to.</summary>
    Public ReadOnly OpenedLog As String = Path.Combine(Path.GetTempPath(), "opened-" & Process.GetCurrentProcess().Id & ".txt")

    ''' <summary>Runs the action on the UI thread and rethrows what it throws.</summary>
    Public Sub OnUI(action As Action)
        Dim exError As ExceptionDispatchInfo = Nothing
        If objUIThread Is Nothing Then StartUIThread()
        Using evDone As New ManualResetEventSlim
            colWork.Add(Sub()
                            Try
                                action()
                            Catch ex As Exception
                                exError = ExceptionDispatchInfo.Capture(ex)
                            End Try
                            evDone.Set()
                        End Sub)
            If Not evDone.Wait(60000) Then Throw New TimeoutException("The UI thread did not finish the test within a minute.")
        End Using
        If exError IsNot Nothing Then exError.Throw()
    End Sub

    Private Sub StartUIThread()
        Dim strBin = Path.Combine(Path.GetTempPath(), "fakebin-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(strBin)
        File.WriteAllText(Path.Combine(strBin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & OpenedLog & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(strBin, "xdg-open") & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", strBin & ":" & Environment.GetEnvironmentVariable("PATH"))

        objUIThread = New Thread(Sub()
                                     Dim tmrDialogs As New Windows.Forms.Timer With {.Interval = 50}
                                     AddHandler tmrDialogs.Tick, AddressOf AnswerDialogs
                                     tmrDialogs.Start()
                                     For Each objWork In colWork.GetConsumingEnumerable()
                                         objWork()
                                     Next
                                 End Sub) With {.IsBackground = True}
        objUIThread.SetApartmentState(ApartmentState.STA)
        objUIThread.Start()
    End Sub

    ''' <summary>Answers the next modal dialogs in this order; one left unanswered is cancelled.</summary>
    Public Sub Answer(ParamArray responders() As Action(Of Form))
        For Each r In responders
            colResponders.Enqueue(r)
        Next
    End Sub

    Public Function Reply(result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

    ''' <summary>Types the text into the dialog's first text box and confirms it.</summary>
    Public Function Enter(strText As String) As Action(Of Form)
        Return Sub(f)
                   AllControls(f).OfType(Of TextBox)().First().Text = strText
                   f.DialogResult = DialogResult.OK
               End Sub
    End Function

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each frm In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not frm.Modal OrElse Not frm.Visible OrElse lstSeen.Contains(frm) Then Continue For
            lstSeen.Add(frm)
            DialogTexts.Add(DialogText(frm))
            If colResponders.Count > 0 Then
                colResponders.Dequeue()(frm)
            Else
                frm.DialogResult = DialogResult.Cancel
            End If
        Next
    End Sub

    ''' <summary>A message box's message, else the form's title and the texts of its labels.</summary>
    Public Function DialogText(frm As Form) As String
        Dim fldText = frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If fldText IsNot Nothing Then Return fldText.GetValue(frm)
        Return frm.Text & " | " & String.Join(" | ", AllControls(frm).OfType(Of Label)().Select(Function(l) l.Text))
    End Function

    Public Function AllControls(ctlParent As Control) As IEnumerable(Of Control)
        Return ctlParent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Raises a control's event as the user's action would, through its protected On... method.</summary>
    Public Sub Raise(objTarget As Object, strMethod As String, objArgs As EventArgs)
        objTarget.GetType().GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {objArgs.GetType()}, Nothing).Invoke(objTarget, {objArgs})
    End Sub

    ''' <summary>Lets window messages, timers and posted messages run for the given time.</summary>
    Public Sub Pump(intMilliseconds As Integer)
        Dim dtEnd = Now.AddMilliseconds(intMilliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < dtEnd
    End Sub

    Public Function WaitFor(fnDone As Func(Of Boolean), Optional intMilliseconds As Integer = 5000) As Boolean
        Dim dtEnd = Now.AddMilliseconds(intMilliseconds)
        Do Until fnDone()
            If Now > dtEnd Then Return False
            Pump(20)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Starts the host as OutlookHost.exe does: registers the add-in and opens the host window,
    ''' which loads it. blnFresh first removes the add-in's settings and data, as for a new user.
    ''' </summary>
    Public Function StartHost(Optional strCalendarFile As String = Nothing, Optional blnFresh As Boolean = True) As HostWindow
        If blnFresh Then
            Registry.CurrentUser.DeleteSubKeyTree("Software\VB and VBA Program Settings\" & txtApp, False)
            Directory.Delete(AppDataPath(), True)
        End If
        For Each frm In Application.OpenForms.Cast(Of Form)().ToArray()
            frm.Close()
        Next
        colResponders.Clear()
        DialogTexts.Clear()
        File.Delete(OpenedLog)
        Host.Register(Host.AddinFile, GetType(ComRegisterFunctionAttribute))
        StartHost = New HostWindow(strCalendarFile)
        StartHost.Show()
        Pump(100)
    End Function

    Public Sub ClickRibbon(pnlRibbon As Control, strCaption As String)
        pnlRibbon.Controls.OfType(Of Button)().First(Function(b) b.Text = strCaption).PerformClick()
        Pump(100)
    End Sub

    ''' <summary>Runs the action while Ctrl is held down on the form's window (xdotool).</summary>
    Public Sub WithCtrl(frm As Form, action As Action)
        Process.Start("xdotool", "windowfocus --sync " & frm.Handle.ToInt64() & " keydown ctrl").WaitForExit()
        Pump(200)
        Try
            action()
        Finally
            Process.Start("xdotool", "keyup ctrl").WaitForExit()
            Pump(200)
        End Try
    End Sub

    ''' <summary>The addresses runURL opened, waiting a little for the first.</summary>
    Public Function OpenedURLs() As String()
        WaitFor(Function() File.Exists(OpenedLog), 3000)
        If Not File.Exists(OpenedLog) Then Return {}
        Return File.ReadAllLines(OpenedLog)
    End Function

End Module
