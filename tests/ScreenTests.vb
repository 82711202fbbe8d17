Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports System.Threading
Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome

''' <summary>
''' The screen's jobs, driven through the site that scripts/test.sh serves, as a user drives them.
''' </summary>
Public Class ScreenTests
    Inherits DatabaseTest

    ''' <summary>
    ''' The PORT environment variable picks the port, falling back to 8080.
    ''' </summary>
    Private Shared ReadOnly SiteUrl As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORT"), "8080") & "/"
    Private Const ScreenPath As String = "MRD/MRDReleasePatient.aspx"
    ''' <summary>
    ''' The cookie container carries the session cookie between Send calls, so one sign-in lasts for
    ''' the whole test.
    ''' </summary>
    Private ReadOnly objClient As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri(SiteUrl)}

    Private Function Send(ByVal strPath As String, Optional ByVal lstFields As List(Of KeyValuePair(Of String, String)) = Nothing) As String
        ' Without fields this sends a GET; with fields it sends a form-encoded POST. Result blocks
        ' until the response arrives, and any redirects are followed.
        Dim objResponse As HttpResponseMessage = If(lstFields Is Nothing, objClient.GetAsync(strPath).Result, objClient.PostAsync(strPath, New FormUrlEncodedContent(lstFields)).Result)
        ' A non-success status throws here, which fails the test at the request that broke.
        Return objResponse.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
    End Function

    Private Function SignIn() As String
        ' Posting a user name with ReturnUrl "/MRD%2FMRDReleasePatient.aspx" makes the sign-in
        ' handler redirect, so this returns the screen's HTML.
        Return Send("Login.aspx?ReturnUrl=%2f" & Uri.EscapeDataString(ScreenPath), New List(Of KeyValuePair(Of String, String)) From {New KeyValuePair(Of String, String)("txtUser", "tester")})
    End Function

    ''' <summary>Posts the page back as a press of Release would, with the rows of lstBlockNos ticked.</summary>
    Private Function Release(ByVal strPage As String, ParamArray lstBlockNos() As String) As String
        Dim lstFields As New List(Of KeyValuePair(Of String, String))
        ' This copies every hidden and text input, such as view state, so the postback is
        ' accepted. A tag with no value attribute is sent as an empty string.
        For Each objTag As Match In Regex.Matches(strPage, "<input [^>]*type=""(hidden|text)""[^>]*>")
            Dim strName As String = Regex.Match(objTag.Value, "name=""([^""]+)""").Groups(1).Value
            If strName <> "__EVENTTARGET" Then lstFields.Add(New KeyValuePair(Of String, String)(strName, WebUtility.HtmlDecode(Regex.Match(objTag.Value, "value=""([^""]*)""").Groups(1).Value)))
        Next
        lstFields.Add(New KeyValuePair(Of String, String)("__EVENTTARGET", "btSave"))
        For Each strBlockNo In lstBlockNos
            ' The row's name prefix comes from its hidBLKNO hidden field whose value is the block
            ' number. For example, "X$hidBLKNO" gives the checkbox name "X$chkRelease", posted as
            ' "on" the way a browser does.
            Dim strRow As String = Regex.Match(strPage, "name=""([^""]+)\$hidBLKNO""[^>]*value=""" & strBlockNo & """").Groups(1).Value
            lstFields.Add(New KeyValuePair(Of String, String)(strRow & "$chkRelease", "on"))
        Next
        Return Send(ScreenPath, lstFields)
    End Function

    <Fact>
    Public Sub SignInThenListsTheUnreleasedRanges()
        AddRange("1")
        AddRange("2")
        ' Range 2 is released, so it must not be listed.
        Sql("UPDATE MRD_BLOCK_PATIENT SET BPC_RELEASED = TRUE WHERE BPC_BLNO = '2'")

        ' An unsigned request is redirected and lands on the sign-in form.
        Assert.Contains("name=""txtUser""", Send(ScreenPath))
        Dim strPage As String = SignIn()

        ' The dates are expected in dd/MM/yyyy form.
        Assert.Contains(">05/03/2013<", strPage)
        Assert.Contains(">P1000<", strPage)
        Assert.Contains(">Test Outlet<", strPage)
        Assert.DoesNotContain("P2000", strPage)
    End Sub

    <Fact>
    Public Sub ReleaseMarksOnlyTheTickedRange()
        AddRange("1")
        AddRange("2")

        Dim strPage As String = Release(SignIn(), "1")

        Assert.True(Released("1"))
        Assert.False(Released("2"))
        ' The page after the postback lists the ranges again, so the released range is gone.
        Assert.DoesNotContain("P1000", strPage)
        Assert.Contains("ShowSuccess('Data Updated successfully')", strPage)
    End Sub

    <Fact>
    Public Sub ReleaseWithNothingTickedWarns()
        AddRange("1")

        Assert.Contains("ShowError('Warning','Patient not selected');", Release(SignIn()))
        Assert.False(Released("1"))
    End Sub

    <Fact>
    Public Sub NoRangesLeftDisablesRelease()
        ' No ranges were added, so the list is empty.
        Dim strPage As String = SignIn()

        Assert.Contains("$('#btSave').attr('disabled',true);", strPage)
        Assert.Contains("ShowError('Info','No more items to be displayed.');", strPage)
    End Sub

    <Fact>
    Public Sub BrowserSearchesMarksAllAndReleases()
        AddRange("1")
        AddRange("2")
        Dim objOptions As New ChromeOptions With {.BinaryLocation = "/usr/bin/chromium"}
        objOptions.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--disable-background-networking", "--disable-component-update", "--disable-sync")
        Using objDriver As New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver"), objOptions)
            objDriver.Navigate().GoToUrl(SiteUrl & ScreenPath)
            objDriver.FindElement(By.Id("txtUser")).SendKeys("tester" & Keys.Enter)

            ' Typing filters the rows in the page, ignoring case, so "p2000" hides the P1000 row.
            objDriver.FindElement(By.Id("txtSearch")).SendKeys("p2000")
            Assert.False(objDriver.FindElement(By.XPath("//tr[contains(., 'P1000')]")).Displayed)
            Assert.True(objDriver.FindElement(By.XPath("//tr[contains(., 'P2000')]")).Displayed)

            objDriver.FindElement(By.Id("chkSelectAll")).Click()
            ' Select-all ticks every box, including the hidden P1000 row, which is why both ranges
            ' end up released.
            Assert.All(objDriver.FindElements(By.CssSelector("input[name$='$chkRelease']")), Sub(objBox) Assert.True(objBox.Selected))

            ' Alt+S presses Release.
            objDriver.FindElement(By.Id("txtSearch")).SendKeys(Keys.Alt & "s" & Keys.Alt)
            Dim objMessage As IWebElement = objDriver.FindElement(By.Id("divMessage"))
            ' This polls for up to 100 × 200 ms, or 20 seconds, for the message to appear.
            For i = 1 To 100
                If objMessage.Text <> "" Then Exit For
                Thread.Sleep(200)
            Next
            Assert.Equal("Success: Data Updated successfully", objMessage.Text)
            Assert.True(Released("1") AndAlso Released("2"))
        End Using
    End Sub
End Class
