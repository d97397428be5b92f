Imports System.Windows.Forms

''' <summary>
''' Thin wrappers around MessageBox.Show with fixed Japanese captions, buttons and icons.
''' </summary>
Public Class cls_MsgBox
    Inherits CanChart.frm_Main

    ''' <summary>
    ''' Returns a boxed Boolean that is True only for Yes; rc is passed ByVal and always
    ''' overwritten, so any value passed in is ignored.
    ''' </summary>
    Public Function disp_YesNo_Msg(msg As String, Optional rc As Boolean = False) As Object
        Dim iResult As DialogResult = DialogResult.None
        iResult = MessageBox.Show(msg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If iResult = DialogResult.Yes Then
            rc = True
        Else
            rc = False
        End If

        Return rc
    End Function
    Public Sub disp_Err_Msg(msg As String)
        MessageBox.Show(msg, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    Public Sub disp_Info_Msg(msg As String)
        MessageBox.Show(msg, "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Public Sub disp_Pro_Only_Msg()
        MessageBox.Show("この機能は「プロフェッショナル版」でご利用頂けます。" + vbCr +
                        "あしからずご了承下さい。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
