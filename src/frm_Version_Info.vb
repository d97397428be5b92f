' Version dialog that shows frm_Main's version string in a reformatted way and whose handlers
' point frm_Main's embedded browsers at the purchase guide before closing the dialog.
Option Explicit On

Public Class frm_Version_Info

    Private Sub frm_Version_Info_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' バージョンの関連付け
        Dim str_PC_Version As String
        Dim int_dot_loc As Integer
        ' The last dot splits the version; with no dot the index is -1 and Substring throws, and
        ' at least four characters must follow that dot.
        int_dot_loc = frm_Main.str_PC_Version.LastIndexOf(".")
        str_PC_Version = frm_Main.str_PC_Version.Substring(0, int_dot_loc)
        ' For example 1.2.3.4567 becomes "1.2.3  (4567)", shown as "ver. 1.2.3  (4567)".
        str_PC_Version = str_PC_Version & "  (" & frm_Main.str_PC_Version.Substring(int_dot_loc + 1, 4) & ")"
        Me.lbl_Version.Text = "ver. " & str_PC_Version
    End Sub

    Private Sub LinkLabel_Bravelor_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Me.Close()
        ' Webブラウザへの画面遷移
        frm_Main.WebBrowser_Guide.Navigate(New Uri("https://secure.vendor.example/software/purchase/CanChart/01_CanChart_buy_guide.html"))
        frm_Main.WebBrowser_Guide.Refresh()
    End Sub

    Private Sub btn_Purchase_License_Click(sender As Object, e As EventArgs) Handles btn_Purchase_License.Click
        ' A professional licence only adds this message; the purchase page is still opened below.
        If frm_Main.is_License_Professional Then
            MessageBox.Show("ありがとうございます。" & vbCr & "プロフェッショナル版のライセンスはすでに取得済みです。")
        End If
        ' Event制御
        frm_Main.is_Ignore_Event_Main = True ' 変更前のEvent処理を無効にする。

        ' 新しい内容の反映
        frm_Main.lbl_WebPurchase_Msg.Visible = True
        frm_Main.WebBrowser_Purchase.Navigate(New Uri("http://vendor.example/software/purchase/CanChart/01_CanChart_buy_guide.html"))
        ' Index 4 selects the fifth tab of Tab_Main.
        frm_Main.Tab_Main.SelectedIndex = 4

        ' Event制御
        frm_Main.is_Ignore_Event_Main = False

        Me.Close()
    End Sub
End Class
