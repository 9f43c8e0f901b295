Namespace HanNomVietDict
Friend Module Program
    ''' <summary>
    ''' The main entry point for the application.
    ''' </summary>
    <STAThread()> _
    Public Sub Main()
        Application.EnableVisualStyles()
        ' This must run before any window is created, or WinForms throws.
        Application.SetCompatibleTextRenderingDefault(False)
        Application.Run(New frmDict())
    End Sub
End Module
End Namespace
