Imports System.IO
Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome
Imports OpenQA.Selenium.Support.UI
Imports Xunit

' The jobs of the tour page, against the site that test.sh serves, in a window opened by script.
Public Class TourTests
    Implements IDisposable

    Private ReadOnly TourUrl As String = "http://127.0.0.1:" & Environment.GetEnvironmentVariable("PORT") & "/ViewTour.aspx"
    Private ReadOnly AppData As String = Path.Combine(Environment.GetEnvironmentVariable("SRC"), "App_Data")
    Private ReadOnly Driver As ChromeDriver

    Public Sub New()
        ' xUnit builds a new instance for each test, so App_Data under SRC is removed each time
        ' and no dismissal carries over between tests.
        If Directory.Exists(AppData) Then Directory.Delete(AppData, True)
        Dim options As New ChromeOptions With {.BinaryLocation = "/usr/bin/chromium"}
        options.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--disable-background-networking")
        Driver = New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin"), options)
        Driver.Navigate().GoToUrl(TourUrl)
        OpenTour()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Driver.Quit()
    End Sub

    Private Sub OpenTour()
        Driver.SwitchTo().Window(Driver.WindowHandles(0))
        ' Scripts may close only windows they opened, so the tour goes into a second window opened
        ' by script, letting its links close it.
        Driver.ExecuteScript("window.open(arguments[0])", TourUrl)
        Driver.SwitchTo().Window(Driver.WindowHandles(1))
    End Sub

    Private Sub ClickAndWaitForClose(ByVal text As String)
        Driver.FindElement(By.LinkText(text)).Click()
        ' Passes once the tour has closed itself and only the first window remains; otherwise it
        ' throws after ten seconds.
        Call New WebDriverWait(Driver, TimeSpan.FromSeconds(10)).Until(Function(d) d.WindowHandles.Count = 1)
    End Sub

    <Fact>
    Public Sub OpenShowsTheTourInTheSiteStyling()
        Assert.True(Driver.FindElement(By.Id("Image1")).Displayed)
        ' A computed weight of 700 is bold, marking the current step in the menu.
        Assert.Equal("700", Driver.FindElement(By.CssSelector("#VMenu li.current")).GetCssValue("font-weight"))
        For Each label In {"Don't show again", "Remind me later", "Next"}
            Assert.True(Driver.FindElement(By.LinkText(label)).Displayed)
        Next
    End Sub

    <Fact>
    Public Sub NextStepsThroughTheTourAndBackToTheFirst()
        ' After step 3, Next wraps around to step 1.
        For Each tourStep In {2, 3, 1}
            Driver.FindElement(By.LinkText("Next")).Click()
            Assert.EndsWith("/images/step" & tourStep & ".png", Driver.FindElement(By.Id("Image1")).GetAttribute("src"))
            Assert.Equal("Step " & tourStep, Driver.FindElement(By.CssSelector("#VMenu li.current")).Text)
        Next
    End Sub

    <Fact>
    Public Sub RemindMeLaterClosesAndRecordsNothing()
        ClickAndWaitForClose("Remind me later")
        ' Since the constructor deleted App_Data, its absence shows nothing was written.
        Assert.False(Directory.Exists(AppData))
    End Sub

    <Fact>
    Public Sub DontShowAgainClosesAndRecordsForGoodAlsoWhenAlreadyDismissed()
        ClickAndWaitForClose("Don't show again")
        Assert.NotEmpty(Directory.GetFiles(AppData))
        OpenTour()
        ' The dismissal file already exists here, and a second dismissal must still close the
        ' window.
        ClickAndWaitForClose("Don't show again")
    End Sub

End Class
