Imports System.Reflection

' Create the chart: series from the table, settings and data windows beside the main window.
<Collection("App")>
Public Class ChartTests

    Private Shared ReadOnly Table As String() = {"月,東京,大阪,名古屋", "1月,10,20,-5", "2月,12,22,7", "3月,15,18,9",
        "4月,17,25,11", "5月,20,27,14", "6月,23,30,-3", "7月,26,33,18", "8月,28,35,21"}

    ' On the data tab, pastes the table, lets change run on it, presses チャート作成; returns the messages shown (a fault report
    ' window, closed here, counts as one).
    Private Shared Function CreateChart(rows As String(), Optional change As Action(Of DataTable) = Nothing) As List(Of String)
        App.Run(Sub() Forms.frm_Main.Tab_Main.SelectedIndex = 0)
        App.PasteTable(rows)
        Dim mailed = False
        Dim shown = App.Run(Sub()
                                If change IsNot Nothing Then change(Forms.frm_Main.dTable)
                                Dim t As New Timer With {.Interval = 100}
                                AddHandler t.Tick, Sub()
                                                       Dim mail = Application.OpenForms.OfType(Of CanChart.frm_SendMail)().FirstOrDefault()
                                                       If mail IsNot Nothing Then mailed = True : mail.Close()
                                                   End Sub
                                t.Start()
                                Forms.frm_Main.btn_Create_Chart.PerformClick()
                                t.Dispose()
                            End Sub)
        If mailed Then shown.Add("fault report")
        Return shown
    End Function

    ' The settings window's right edge on the main window's left edge, the data window on its right edge;
    ' the settings window as high as the main window, the data window half as high.
    Private Shared Sub AssertBesideMain()
        Dim main As Rectangle, settings As Rectangle, data As Rectangle
        App.Run(Sub()
                    main = Forms.frm_Main.Bounds
                    Assert.True(Forms.frm_Chart_Settings.Visible AndAlso Forms.frm_Chart_Data.Visible)
                    settings = Forms.frm_Chart_Settings.Bounds
                    data = Forms.frm_Chart_Data.Bounds
                End Sub)
        Assert.Equal(New Rectangle(main.Left - settings.Width, main.Top, settings.Width, main.Height), settings)
        Assert.Equal(New Rectangle(main.Right, main.Top, data.Width, CInt(main.Height / 2)), data)
    End Sub

    <Fact>
    Public Sub Create_chart_draws_the_table_and_opens_settings_and_data_beside_main()
        Assert.Empty(CreateChart(Table))
        App.Run(Sub()
                    With Forms.frm_Main.Chart1
                        .Refresh()
                        Assert.Equal({"東京", "大阪", "名古屋"}, .Series.Select(Function(s) s.Name))
                        Assert.All(.Series, Sub(s) Assert.Equal(8, s.Points.Count))
                        Assert.Equal("8月", .Series(2).Points(7).AxisLabel)
                        Assert.Equal(-3.0, .Series(2).Points(5).YValues(0))
                        Assert.Equal("チャートのタイトル", .Titles(0).Text)
                        Assert.Equal("Ｘ軸のタイトル", .ChartAreas(0).AxisX.Title)
                        Assert.Equal("Ｙ軸のタイトル", .ChartAreas(0).AxisY.Title)
                        Assert.Equal(1, .Legends.Count)
                    End With
                    Assert.Equal("チャート", Forms.frm_Main.Tab_Main.SelectedTab.Text)
                    Assert.False(Forms.frm_Main.btn_Show_ChartSettings.Enabled OrElse Forms.frm_Main.btn_Show_ChartData.Enabled)
                    With Forms.frm_Chart_Data.dgv_Chart_Data
                        Assert.Equal(8, .RowCount)
                        Assert.Equal(Color.Red, .Item(3, 0).Style.ForeColor)
                        Assert.Equal(Color.Black, .Item(3, 1).Style.ForeColor)
                    End With
                End Sub)
        AssertBesideMain()
        ' A blank cell in the middle or at the end: the Y range is still that of the numbers.
        Dim range = Function(rows As String()) As String
                        CreateChart(rows)
                        Dim r = ""
                        App.Run(Sub() r = Forms.frm_Chart_Settings.txt_Axis_Min_Value.Text & "-" & Forms.frm_Chart_Settings.txt_Axis_Max_Value.Text)
                        Return r
                    End Function
        Assert.Equal({"10-20", "10-20"}, {range({"月,東京,大阪", "1月,10,20", "2月,,12", "3月,15,18"}), range({"月,東京,大阪", "1月,10,20", "2月,15,"})})
    End Sub

    <Fact>
    Public Sub AI_warns_of_a_blank_first_column_or_first_row_cell_before_a_filled_one()
        ' Each message shown, as "column" or "row" for the AI's two warnings.
        Dim warned = Function(shown As List(Of String)) String.Join("+", shown.Select(
            Function(m) If(m.Contains("１列目にデータの無いセル"), "column", If(m.Contains("１行目にデータの無いセル"), "row", m))))
        ' A blank cell in the first column with a filled one below it; the same cell left DBNull, as a row
        ' added in the DGV editor leaves it; a blank cell in the first row with a filled one to its right;
        ' both (only the first column is reported); a blank only at the first column's end.
        Assert.Equal({"column", "column", "row", "column", ""}, {
            warned(CreateChart({"月,東京,大阪", "1月,1,2", ",3,4", "3月,5,6"})),
            warned(CreateChart({"月,東京,大阪", "1月,1,2", "2月,3,4", "3月,5,6"}, Sub(t) t.Rows(1)(0) = DBNull.Value)),
            warned(CreateChart({"月,東京,大阪,名古屋", "1月,,2,3", "2月,3,4,5"})),
            warned(CreateChart({"月,東京,大阪", "1月,,2", "2月,3,4", ",5,6", "4月,7,8"})),
            warned(CreateChart({"月,東京,大阪", "1月,1,2", "2月,3,4", ",5,6"}))})
    End Sub

    <Fact>
    Public Sub Closed_windows_reopen_by_their_buttons_and_with_the_chart_tab()
        Assert.Empty(CreateChart(Table))
        App.Run(Sub()
                    Forms.frm_Chart_Settings.Close()
                    Forms.frm_Chart_Data.Close()
                    Assert.True(Forms.frm_Main.btn_Show_ChartSettings.Enabled AndAlso Forms.frm_Main.btn_Show_ChartData.Enabled)
                    Forms.frm_Main.btn_Show_ChartSettings.PerformClick()
                    Forms.frm_Main.btn_Show_ChartData.PerformClick()
                    Assert.False(Forms.frm_Main.btn_Show_ChartSettings.Enabled OrElse Forms.frm_Main.btn_Show_ChartData.Enabled)
                    Assert.Equal(4, Forms.frm_Chart_Settings.Tab_Settings.TabCount)
                End Sub)
        AssertBesideMain()
        Dim visible As Boolean() = Nothing
        App.Run(Sub()
                    Forms.frm_Main.Tab_Main.SelectedIndex = 0
                    visible = {Forms.frm_Chart_Settings.Visible, Forms.frm_Chart_Data.Visible}
                    Forms.frm_Main.Tab_Main.SelectedIndex = 1
                End Sub)
        Assert.Equal({False, False}, visible)
        AssertBesideMain()
    End Sub

    <Fact>
    Public Sub Settings_and_data_windows_follow_the_main_window()
        Assert.Empty(CreateChart(Table))
        Dim was As Rectangle
        Try
            App.Run(Sub()
                        was = Forms.frm_Main.Bounds
                        Forms.frm_Main.Location = was.Location + New Size(40, 30)
                    End Sub)
            AssertBesideMain()
            App.Run(Sub() Forms.frm_Main.Size = was.Size - New Size(100, 80))
            AssertBesideMain()
        Finally
            App.Run(Sub() Forms.frm_Main.Bounds = was)
        End Try
    End Sub

    ' The settings window, opened as チャート作成 opens it, has every declared control and four tabs.
    <Fact>
    Public Sub Settings_window_tabs_have_their_controls_and_restore_runs()
        Assert.Empty(CreateChart(Table))
        Dim tabs As New List(Of String)
        App.Run(Sub()
                    Dim settings = Forms.frm_Chart_Settings
                    Dim declared = GetType(CanChart.frm_Chart_Settings).GetProperties(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).
                        Where(Function(p) GetType(Control).IsAssignableFrom(p.PropertyType)).ToList()
                    Assert.True(declared.Count > 200)
                    Assert.All(declared, Sub(p) Assert.True(p.GetValue(settings) IsNot Nothing, p.Name))
                    For i = 0 To settings.Tab_Settings.TabCount - 1
                        settings.Tab_Settings.SelectedIndex = i
                        Assert.NotEmpty(settings.Tab_Settings.SelectedTab.Controls)
                        tabs.Add(settings.Tab_Settings.SelectedTab.Text)
                    Next
                    Forms.cls_Variables.prc_Parameter_Restore()
                End Sub)
        Assert.Equal({"基本", "系列色", "系列別", "軸"}, tabs)
    End Sub
End Class
