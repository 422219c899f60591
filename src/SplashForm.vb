' Shows a borderless, centered splash window with a logo, a title, a subtitle and the running
' assembly's version, then closes itself. The constructor builds the controls and sets up a timer.
' OnShown starts that timer, and its first tick stops it and closes the form. Closing the form
' ends the modal ShowDialog call that Program makes before it runs the main form.
Imports System
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Public Class SplashForm
    Inherits Form

    Private ReadOnly closeTimer As New Timer()

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(560, 260)
        BackColor = Color.FromArgb(12, 18, 24)
        ShowInTaskbar = False

        Dim iconPath As String = Path.Combine(Application.StartupPath, "Assets", "app-icon.png")
        Dim logo As New PictureBox() With {
            .SizeMode = PictureBoxSizeMode.Zoom,
            .Left = 34,
            .Top = 42,
            .Width = 150,
            .Height = 150
        }
        ' A missing asset leaves the logo empty instead of throwing. Image.FromFile keeps the file
        ' locked while the image lives, and disposing the picture box leaves its image alive (Mono
        ' clears Image first), so the image is held here and disposed with it.
        If File.Exists(iconPath) Then logo.Image = Image.FromFile(iconPath)
        Dim logoImage As Image = logo.Image
        AddHandler logo.Disposed, Sub() logoImage?.Dispose()
        Controls.Add(logo)

        Dim title As New Label() With {
            .Text = "BrataRa",
            .ForeColor = Color.White,
            .Font = New Font("Segoe UI", 24, FontStyle.Bold),
            .Left = 205,
            .Top = 62,
            .Width = 335,
            .Height = 44
        }
        Controls.Add(title)

        Dim subtitle As New Label() With {
            .Text = "Trasferimento programmi Okuma via Moxa",
            .ForeColor = Color.FromArgb(170, 225, 220),
            .Font = New Font("Segoe UI", 10.5F),
            .Left = 208,
            .Top = 112,
            .Width = 330,
            .Height = 28
        }
        Controls.Add(subtitle)

        ' The version is read from the running assembly's metadata, so the label follows the
        ' build's version number without any edit here.
        Dim version As New Label() With {
            .Text = $"Bravera SPA - Ixlevik Alvinor - v{System.Reflection.Assembly.GetExecutingAssembly().GetName().Version}",
            .ForeColor = Color.FromArgb(180, 190, 200),
            .Font = New Font("Segoe UI", 9.0F),
            .Left = 208,
            .Top = 154,
            .Width = 330,
            .Height = 28
        }
        Controls.Add(version)

        ' The 1400 ms counts from when the form is first shown, not from construction, because the
        ' timer is only started in OnShown.
        closeTimer.Interval = 1400
        AddHandler closeTimer.Tick, Sub()
            ' Stopping the timer first keeps a later tick from calling Close again while the form
            ' is already closing.
            closeTimer.Stop()
            Close()
        End Sub
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        ' Starting the timer here rather than in the constructor keeps the delay from running out
        ' before the window is visible.
        closeTimer.Start()
    End Sub
End Class
