''' <summary>
''' Starts the program through App and reads, inside App.Run, the main window's title, the licence
''' labels on two forms and the day's tip, then checks the licence value stored in the registry key.
''' </summary>
<Collection("App")>
Public Class StartTests
    <Fact>
    Public Sub Start_shows_title_licence_tip_and_creates_registry_key()
        Dim title = "", status = "", edition = "", tip = ""
        App.Run(Sub()
                    title = Forms.frm_Main.Text
                    status = Forms.frm_License_Regist.lbl_License_Status.Text
                    edition = Forms.frm_Version_Info.lbl_Edition.Text
                    tip = Forms.frm_Main.lbl_TodaysTips.Text
                End Sub)
        ' The title must be the name, four spaces, three dotted numbers, two spaces, then four
        ' digits in parentheses.
        Assert.Matches("^CanChart    ver\. \d+\.\d+\.\d+  \(\d{4}\)$", title)
        Assert.Equal("スタンダード版", status)
        Assert.Equal("［スタンダード版］", edition)
        Assert.NotEmpty(tip)
        Using key = Registry.CurrentUser.OpenSubKey(App.RegKey)
            Assert.Equal("Standard", key.GetValue("LicenseStatus"))
        End Using
    End Sub
End Class
