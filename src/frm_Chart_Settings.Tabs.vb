' Turns the settings tab control into fixed-size, left-aligned tabs that the form paints itself,
' and removes two tab pages each time the form loads. The load handler must set OwnerDrawFixed, or
' the DrawItem handler is never raised and the system draws the tabs instead.
Partial Public Class frm_Chart_Settings
    Inherits System.Windows.Forms.Form

    Private Sub frm_Chart_Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Tab_Settings
        Me.Tab_Settings.SizeMode = TabSizeMode.Fixed
        Me.Tab_Settings.ItemSize = New Size(80, 24)
        Me.Tab_Settings.Alignment = TabAlignment.Left
        Me.Tab_Settings.DrawMode = TabDrawMode.OwnerDrawFixed
        ' The last two tabs go here, not once in frm_Main_Load: a window reopened after closing is a new one
        Me.Tab_Settings.TabPages.RemoveAt(4)
        ' Index 4 again, because the first removal shifts the next page down: pages 0–5 lose the
        ' original 4 and 5. This throws if fewer than six pages exist.
        Me.Tab_Settings.TabPages.RemoveAt(4)
    End Sub

    ''' <summary>
    ''' Tab_Settingsの描画処理
    ''' </summary>
    Private Sub Tab_Settings_DrawItem(ByVal sender As System.Object, _
                ByVal e As System.Windows.Forms.DrawItemEventArgs) _
                Handles Tab_Settings.DrawItem

        Dim tab As System.Windows.Forms.TabControl = CType(sender, TabControl)

        'タブページのテキストを取得する
        Dim tabText As String = tab.TabPages(e.Index).Text
        'フォーカスがあるときの背景色と、ないときの背景色を決定する
        Dim backBrush As Brush
        Dim foreBrush As Brush
        ' State can hold several flags at once, so masking tests Selected even when focus flags
        ' are also set.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            foreBrush = Brushes.Black
            backBrush = Brushes.LightGoldenrodYellow

        Else
            foreBrush = Brushes.DimGray
            backBrush = Brushes.Gainsboro
        End If

        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        ' The background is filled first so the text, centred in the same bounds, draws on top of
        ' it.
        e.Graphics.FillRectangle(backBrush, e.Bounds)
        e.Graphics.DrawString(tabText, e.Font, foreBrush, e.Bounds, sf)
        sf.Dispose()

    End Sub

End Class
