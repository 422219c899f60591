Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' The title repeats the splash's name and subtitle, so the window is known once the splash has
''' gone.
''' </summary>
Public Class Form1
    Inherits Form

    Public Sub New()
        Text = "BrataRa - Trasferimento programmi Okuma via Moxa"
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(900, 600)
    End Sub
End Class
