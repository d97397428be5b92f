''' <summary>
''' Places frm_Chart_Settings and frm_Chart_Data relative to frm_Main and moves frm_Main's
''' right-hand controls to follow its width. prc_Set_Location uses the main window's state and
''' sv_SettingFormPosition to put the two forms inside a maximized window or beside a normal one,
''' and sizes them from its height. prc_Adjust_Main_Buttons offsets each control from
''' frm_Main.Width. Both work on the forms' default instances rather than inherited members.
''' </summary>
Public Class cls_Form_Positioning
    Inherits frm_Main

    Private settingsWidth As Double
    Private dataWidth As Double
    Private posX As Double

    Public Sub prc_Set_Location()

        ' Widths are read before anything moves, so each form keeps its width and only heights
        ' change below.
        settingsWidth = frm_Chart_Settings.Size.Width
        dataWidth = frm_Chart_Data.Size.Width

        ' Inside a maximized window, 30 pixels below its top; e.g. main at X=0, width 1920, data
        ' width 400 with Left gives data X=1520. Any value other than Left takes the Right branch.
        If frm_Main.WindowState = FormWindowState.Maximized Then
            If frm_Main.sv_SettingFormPosition = "Left" Then

                frm_Chart_Settings.Location = New Point(frm_Main.Location.X, frm_Main.Location.Y + 30)
                posX = frm_Main.Location.X + frm_Main.Width - dataWidth
                frm_Chart_Data.Location = New Point(posX, frm_Main.Location.Y + 30)

            Else   'Right

                posX = frm_Main.Location.X + frm_Main.Size.Width - settingsWidth
                frm_Chart_Settings.Location = New Point(posX, frm_Main.Location.Y + 30)

                frm_Chart_Data.Location = New Point(frm_Main.Location.X, frm_Main.Location.Y + 30)

            End If
        Else
            ' Outside a normal window; e.g. main at X=500, width 800, settings width 300 with Left
            ' gives settings X=200 and data X=1300.
            If frm_Main.sv_SettingFormPosition = "Left" Then

                posX = frm_Main.Location.X - settingsWidth
                frm_Chart_Settings.Location = New Point(posX, frm_Main.Location.Y)

                posX = frm_Main.Location.X + frm_Main.Width
                frm_Chart_Data.Location = New Point(posX, frm_Main.Location.Y)

            Else   'Right
                posX = frm_Main.Location.X + frm_Main.Size.Width
                frm_Chart_Settings.Location = New Point(posX, frm_Main.Location.Y)

                posX = frm_Main.Location.X - dataWidth
                frm_Chart_Data.Location = New Point(posX, frm_Main.Location.Y)

            End If
        End If

        'Data Size =  Half the SettingsSize (-30 for Maximize State)
        If frm_Main.WindowState = FormWindowState.Maximized Then
            frm_Chart_Settings.Size = New Size(settingsWidth, frm_Main.Size.Height - 30)
            frm_Chart_Data.Size = New Size(dataWidth, frm_Main.Size.Height / 2 - 30)
        Else
            frm_Chart_Settings.Size = New Size(settingsWidth, frm_Main.Size.Height)
            frm_Chart_Data.Size = New Size(dataWidth, frm_Main.Size.Height / 2)
        End If

        frm_Chart_Data.TopMost = True  'Persistently on the top of the screen
        frm_Chart_Settings.TopMost = True  'Persistently on the top of the screen

    End Sub

    ''' <summary>
    ''' Each control sits at a fixed offset from frm_Main.Width so it tracks the right edge; e.g.
    ''' width 1366 puts btn_Create_Chart at X=1216 and makes txt_InputFileName 1026 wide.
    ''' </summary>
    Public Sub prc_Adjust_Main_Buttons()

        With frm_Main

            '------- All positioning are references to the top left-hand corner -------

            '========================== Main Tab Buttons =====================================
            .btn_DGV_Editor.Location = New Point(frm_Main.Width - 280, 7)
            .btn_Create_Chart.Location = New Point(frm_Main.Width - 150, 7)

            .txt_InputFileName.Size = New Size(frm_Main.Width - 340, 27)
            .lbl_SheetName.Location = New Point(frm_Main.Width - 245, 49)
            .cmb_SheetName.Location = New Point(frm_Main.Width - 205, 45)

            '======================== Chart Tab Buttons ======================================
            .btn_Export_Excel.Location = New Point(frm_Main.Width - 150, 7)

            .txt_InputFileName_Chart.Size = New Size(frm_Main.Width - 280, 27)
            .lbl_SheetName_Chart.Location = New Point(frm_Main.Width - 255, 6)
            .txt_SheetName_Chart.Location = New Point(frm_Main.Width - 210, 3)

            '====================== The below is to align the buttons in the Panel on the right_bottom corner ========================
            .Panel_Chart_Bottom_Buttons.Parent = .Panel_Chart_Bottom
            .Panel_Chart_Bottom_Buttons.Dock = DockStyle.Right

        End With

    End Sub

End Class
