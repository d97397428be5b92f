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
    Private ReadOnly Started As New ManualResetEvent(False)

    ' The program's default instances (My.Forms), as seen from its UI thread.
    Friend ReadOnly Property Forms As CanChart.My.MyProject.MyForms
        Get
            Return CanChart.My.MyProject.Forms
        End Get
    End Property

    Sub New()
        Registry.CurrentUser.DeleteSubKeyTree(RegKey, False)
        Dim ui As New Thread(
            Sub()
                Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
                AddHandler closer.Tick, AddressOf CloseMessageBoxes
                closer.Start()
                AddHandler Application.Idle, Sub() Started.Set()
                CanChart.Startup_Module.Main()
            End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        Started.WaitOne(60000)
        MainForm = Application.OpenForms(0)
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

    ' Runs the step on the program's UI thread; returns the messages shown meanwhile.
    Public Function Run(stepOnUI As Action) As List(Of String)
        SyncLock Shown
            Shown.Clear()
        End SyncLock
        MainForm.Invoke(stepOnUI)
        MainForm.Invoke(New Action(AddressOf Application.DoEvents))
        SyncLock Shown
            Return New List(Of String)(Shown)
        End SyncLock
    End Function
End Module
