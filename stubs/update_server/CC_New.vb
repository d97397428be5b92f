' Stands in for the vendor's CanChart installer, CC_New.exe, that frm_LiveUpdate downloads from the
' update server into the install folder and runs: it installs CanChart.exe into that folder again, as a
' new install would, from the program that frm_LiveUpdate.prc_Download set aside there as CanChart_Old.exe.
Module CC_New
    Function Main() As Integer
        ' The program starts this with a Windows path ("...\CC_New.exe"), which Mono keeps as it is.
        Dim folder As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location.Replace("\", "/"))
        Dim program As String = IO.Path.Combine(folder, "CanChart_Old.exe")
        If Not IO.File.Exists(program) Then
            Console.Error.WriteLine("CC_New: nothing to install, " & program & " is missing")
            Return 1
        End If
        IO.File.Copy(program, IO.Path.Combine(folder, "CanChart.exe"), True)
        Console.WriteLine("CC_New: installed CanChart.exe into " & folder)
        Return 0
    End Function
End Module
