Imports System.Reflection
Imports System.Threading

' The program, started once for all tests as Startup_Module starts it, on a UI thread of its own,
' from a fresh registry key. Tests run their steps on that thread through Run, which also
' answers each message box the program shows and returns the messages' texts.
<CollectionDefinition("App")>
Public Class AppCollection
End Class

Public Module App
    Public ReadOnly RegKey As String = "Software\Microsoft\HksCc"
    Public Answer As DialogResult = DialogResult.Yes
    Public MainForm As Form
    Private ReadOnly Shown As New List(Of String)

    ' The program's default instances (My.Forms), as seen from its UI thread.
    Friend ReadOnly Property Forms As CanChart.My.MyProject.MyForms
        Get
            Return CanChart.My.MyProject.Forms
        End Get
    End Property

    Sub New()
        Registry.CurrentUser.DeleteSubKeyTree(RegKey, False)
        ' The servers on this machine that .ci/run starts (README).
        Dim settings = CanChart.My.MySettings.Default
        settings("LiveUpdate_Version_Url") = "http://127.0.0.1:8000/CC_Version.txt"
        settings("LiveUpdate_Installer_Url") = "http://127.0.0.1:8000/CC_New.exe"
        settings("Internet_Check_Url") = "http://127.0.0.1:8000/"
        settings("SendMail_Smtp_Host") = "127.0.0.1"
        settings("SendMail_Smtp_Port") = 8587
        Dim ui As New Thread(
            Sub()
                Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
                AddHandler closer.Tick, AddressOf CloseMessageBoxes
                closer.Start()
                CanChart.Startup_Module.Main()
            End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        ' Ready once frm_Main_Load has ended (Mono's InvokeRequired turns True only after it); the first Run waits
        ' for the rest of the start. No Invoke here: the closer on the UI thread waits for this initializer to end.
        Do Until MainForm IsNot Nothing AndAlso MainForm.InvokeRequired AndAlso DirectCast(MainForm, CanChart.frm_Main).is_Form_Loaded
            Thread.Sleep(200)
            If Application.OpenForms.Count > 0 Then MainForm = Application.OpenForms(0)
        Loop
    End Sub

    Private Sub CloseMessageBoxes(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Dim text = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
                SyncLock Shown
                    Shown.Add(f.Text & ": " & text)
                End SyncLock
                f.DialogResult = Answer
            End If
        Next
    End Sub

    ' Puts a table on the clipboard as Excel copies it (TAB between cells, CRLF after each row)
    ' and presses 貼り付け on the data tab; returns the messages shown.
    Public Function PasteTable(ParamArray rows() As String) As List(Of String)
        Return Run(Sub()
                       Forms.frm_Main.Tab_Main.SelectedIndex = 0   ' the data tab, where 貼り付け is
                       Clipboard.SetText(String.Join(vbCrLf, rows).Replace(","c, vbTab) & vbCrLf)
                       Forms.frm_Main.btn_Paste.PerformClick()
                   End Sub)
    End Function

    ' Clicks while a timer on the UI thread waits for the modal dialog, runs inDialog in it and closes it;
    ' returns the messages shown.
    Public Function ClickWithDialog(click As Action, dialog As Func(Of Form), inDialog As Action) As List(Of String)
        Dim failed As Exception = Nothing
        Dim shown = App.Run(Sub()
                                Dim t As New System.Windows.Forms.Timer With {.Interval = 50}
                                AddHandler t.Tick, Sub()
                                                       ' Not while a message box is up: a form's Load can show one before the form's own loop runs.
                                                       If Not dialog().Visible OrElse Application.OpenForms.Cast(Of Form).Any(Function(f) f.GetType().Name = "MessageBoxForm") Then Return
                                                       t.Stop()
                                                       Try
                                                           inDialog()
                                                       Catch ex As Exception
                                                           failed = ex
                                                       End Try
                                                       If dialog().Visible Then dialog().Close()
                                                   End Sub
                                t.Start()
                                click()
                                t.Dispose()
                            End Sub)
        If failed IsNot Nothing Then Throw failed
        Return shown
    End Function

    ' Mono's message loop can miss a message posted while the thread is busy: each wait posts another.
    Private Sub OnUI(stepOnUI As Action)
        Dim done = MainForm.BeginInvoke(stepOnUI)
        Do Until done.IsCompleted
            done.AsyncWaitHandle.WaitOne(200)
            MainForm.BeginInvoke(New Action(Sub() Return))
        Loop
        MainForm.EndInvoke(done)
    End Sub

    ' Runs the step on the program's UI thread; returns the messages shown meanwhile.
    Public Function Run(stepOnUI As Action) As List(Of String)
        SyncLock Shown
            Shown.Clear()
        End SyncLock
        OnUI(stepOnUI)
        OnUI(AddressOf Application.DoEvents)
        SyncLock Shown
            Return New List(Of String)(Shown)
        End SyncLock
    End Function
End Module
