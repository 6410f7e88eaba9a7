' Starts the app: turns on visual styles, makes controls default to GDI text rendering, then runs
' FormMain's message loop until it closes.
Namespace PrintTB
Friend NotInheritable Class Program
    Private Sub New()
    End Sub

    ''' <summary>
    ''' The application's main entry point.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Application.Run(New FormMain())
    End Sub
End Class
End Namespace
