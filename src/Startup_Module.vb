' Starts the application with visual styles enabled, then runs the message loop until frm_Main
' closes.
Option Strict On
Option Explicit On

Module Startup_Module
    <STAThread()>
    Public Sub Main()
        System.Windows.Forms.Application.EnableVisualStyles()
        System.Windows.Forms.Application.SetCompatibleTextRenderingDefault(False)
        System.Windows.Forms.Application.Run(My.Forms.frm_Main)
    End Sub
End Module
