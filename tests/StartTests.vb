Imports System.Threading

Public Class StartTests
    ''' <summary>
    ''' Every wait is bounded, so a start that hangs or never shows a form fails instead of
    ''' blocking the run.
    ''' </summary>
    Private Shared Function WaitFor(condition As Func(Of Boolean), seconds As Integer) As Boolean
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        ' The condition is checked before the deadline, so it gets one last check after time runs
        ' out; polling is every 50 ms.
        Do Until condition()
            If DateTime.Now > deadline Then Return False
            Thread.Sleep(50)
        Loop
        Return True
    End Function

    Private Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    <Fact>
    Public Sub MainShowsSplashThenMainWindowAndReturnsWhenItCloses()
        Dim entry = GetType(SplashForm).Assembly.EntryPoint
        Dim failure As Exception = Nothing
        ' The entry point runs on its own STA thread, as WinForms needs, and any exception is kept
        ' in failure for the final assertion.
        Dim app As New Thread(Sub()
                                  Try
                                      entry.Invoke(Nothing, {New String() {}})
                                  Catch ex As Exception
                                      failure = ex
                                  End Try
                              End Sub)
        app.SetApartmentState(ApartmentState.STA)
        ' As a background thread, a hung app cannot keep the test process alive.
        app.IsBackground = True
        app.Start()

        Assert.True(WaitFor(Function() OpenForm(Of SplashForm)() IsNot Nothing, 10), "the splash never opened")
        ' The main window must not exist while the splash is showing.
        Assert.Null(OpenForm(Of Form1)())
        Assert.True(WaitFor(Function() OpenForm(Of Form1)() IsNot Nothing, 10), "the main window never opened")
        Assert.Null(OpenForm(Of SplashForm)())

        Dim main = OpenForm(Of Form1)()
        Assert.Equal("BrataRa - Trasferimento programmi Okuma via Moxa", main.Text)
        ' Close runs on the form's own UI thread through Invoke.
        main.Invoke(New Action(AddressOf main.Close))
        ' Main should return once its main window has closed.
        Assert.True(app.Join(TimeSpan.FromSeconds(10)), "Main did not return after the main window closed")
        Assert.Null(failure)
    End Sub
End Class
