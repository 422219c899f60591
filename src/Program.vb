''' <summary>
''' Sets up rendering, shows the splash screen modally until it closes itself, then runs Form1 as
''' the main window.
''' </summary>
Module Program
    <STAThread()>
    Friend Sub Main(args As String())
#If NET Then
        Application.SetHighDpiMode(HighDpiMode.SystemAware)
#End If
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Using splash As New SplashForm()
            splash.ShowDialog()
        End Using
        Application.Run(New Form1())
    End Sub
End Module
