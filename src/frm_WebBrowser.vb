' Browser window that shows a wait label from load until a document completes, offers back
' navigation, and passes a track bar value to the browser's native ExecWB call.
Option Explicit On

Public Class frm_WebBrowser

    Private Sub frm_WebBrowser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Script errors are left unsuppressed, so the browser shows its own error dialogs.
        WebBrowser1.ScriptErrorsSuppressed = False
        lbl_Please_Wait.Visible = True
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        lbl_Please_Wait.Visible = False
    End Sub

    Private Sub btnCanGoBack_Click(sender As Object, e As EventArgs)
        If WebBrowser1.CanGoBack Then
            WebBrowser1.GoBack()
        Else
            MessageBox.Show("前のページはありません", "WULF2")
        End If
    End Sub

    Private Sub TrackBar_Browser_ValueChanged(sender As Object, e As EventArgs) Handles TrackBar_Browser.ValueChanged
        Dim objWebBrowserMain As Object
        Dim objZoom As Object
        ' ActiveXInstance is Nothing until the native control exists, and then the value change is
        ' ignored.
        objWebBrowserMain = WebBrowser1.ActiveXInstance
        objZoom = TrackBar_Browser.Value
        If objWebBrowserMain IsNot Nothing Then
            Dim assemblyInstance As Reflection.Assembly

            'アセンブリの取得
            assemblyInstance = Reflection.Assembly.GetAssembly(GetType(System.Windows.Forms.Form))

            'アセンブリからObjectを取得する
            Dim typeObject As Type

            ' IWebBrowser2 is a non-public nested type inside the Windows Forms assembly, so it is
            ' found by name through reflection and its ExecWB is invoked on the native object.
            typeObject = assemblyInstance.GetType("System.Windows.Forms.UnsafeNativeMethods+IWebBrowser2")
            ' Arguments are the command id, option 0, the track bar value as input, and no output.
            Dim args() As Object = New Object() {63, 0, objZoom, IntPtr.Zero}
            typeObject.GetMethod("ExecWB").Invoke(objWebBrowserMain, Reflection.BindingFlags.InvokeMethod, Nothing, args, Nothing)
            Exit Sub
        End If
    End Sub
End Class
