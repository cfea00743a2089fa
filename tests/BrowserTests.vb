Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome
Imports Xunit

''' <summary>
''' UCSelect in headless Chromium (Debian's chromium and chromedriver): its buttons and client scripts.
''' </summary>
Public Class BrowserTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance for each test and disposes it afterwards, so each test gets its
    ''' own browser session.
    ''' </summary>
    Private ReadOnly objDriver As ChromeDriver

    Public Sub New()
        ' The browser and driver paths are fixed to where the Debian packages install them.
        Dim objOptions As New ChromeOptions With {.BinaryLocation = "/usr/bin/chromium"}
        ' Headless mode needs no display, and --no-sandbox lets Chromium start where its sandbox
        ' cannot run, such as under root. The remaining flags stop the first-run, update, sync and
        ' background network activity that the tests do not use.
        objOptions.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--disable-quic", "--no-first-run", "--disable-background-networking", "--disable-component-update", "--disable-sync")
        objDriver = New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver"), objOptions)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Quit closes the browser and ends the chromedriver process.
        objDriver.Quit()
    End Sub

    ''' <summary>Selects these options of a list, then clicks a button; returns the chosen list's values.</summary>
    Private Function Click(ByVal strButton As String, ByVal strList As String, ParamArray strValues() As String) As String
        ' Each option whose selected state differs from whether its value is listed gets toggled
        ' through script. Afterwards exactly the listed values are selected, and any earlier
        ' selection is cleared.
        For Each objOption In objDriver.FindElements(By.CssSelector("#UCSelect1_" & strList & " option"))
            If objOption.Selected <> strValues.Contains(objOption.GetAttribute("value")) Then
                CType(objDriver, IJavaScriptExecutor).ExecuteScript("arguments[0].selected = !arguments[0].selected", objOption)
            End If
        Next
        ' The click runs the control's client-side script, which moves or reorders the selected
        ' options.
        objDriver.FindElement(By.Id("UCSelect1_" & strButton)).Click()
        Dim strChosen As String = String.Join(",", objDriver.FindElements(By.CssSelector("#UCSelect1_LBSelect option")).Select(Function(o) o.GetAttribute("value")))
        ' The text box TBSelectFiled must mirror the chosen list in order, because that value is
        ' what a postback sends to the server.
        Assert.Equal(strChosen, objDriver.FindElement(By.Id("UCSelect1_TBSelectFiled")).GetAttribute("value"))
        Return strChosen
    End Function

    ''' <summary>Clicks the submit button and waits for the page it posts back to.</summary>
    Private Function Submit() As WebForm
        Dim objButton As IWebElement = objDriver.FindElement(By.Id("BtnSubmit"))
        objButton.Click()
        ' The loop waits up to 300 × 100 ms, about 30 s. Once the new page replaces the old one,
        ' the old button reference throws a WebDriverException, which ends the wait.
        For intLoop As Integer = 1 To 300
            Try
                If objButton.Enabled Then Threading.Thread.Sleep(100)
            Catch ex As WebDriverException
                Exit For
            End Try
        Next
        ' The loaded page is handed to WebForm so the HTML can be parsed with its regex helpers.
        Return New WebForm With {.Html = objDriver.PageSource}
    End Function

    <Fact>
    Public Sub ButtonsMoveAndReorderAndTheServerKeepsTheOrder()
        objDriver.Navigate().GoToUrl(WebForm.PageUrl)
        ' The start is the first-load choice acmMarkDate,acmWordNum, and the two moved fields are
        ' appended in their list order.
        Assert.Equal("acmMarkDate,acmWordNum,acmMemo,acvAccKind", Click("BtnMoveLeft", "LBUnSelect", "acmMemo", "acvAccKind"))
        Assert.Equal("acvAccKind,acmMarkDate,acmWordNum,acmMemo", Click("BtnMoveTop", "LBSelect", "acvAccKind"))
        ' MoveUp swaps acmMemo with acmWordNum, the item just above it.
        Assert.Equal("acvAccKind,acmMarkDate,acmMemo,acmWordNum", Click("BtnMoveUp", "LBSelect", "acmMemo"))
        ' MoveDwn takes acvAccKind from the first place to the second.
        Assert.Equal("acmMarkDate,acvAccKind,acmMemo,acmWordNum", Click("BtnMoveDwn", "LBSelect", "acvAccKind"))
        Assert.Equal("acvAccKind,acmMemo,acmWordNum,acmMarkDate", Click("BtnMoveBtn", "LBSelect", "acmMarkDate"))
        Assert.Equal("acvAccKind,acmWordNum,acmMarkDate", Click("BtnMoveRight", "LBSelect", "acmMemo"))
        Dim objForm As WebForm = Submit()
        ' After the postback the server keeps the posted order in both LBSelect and the
        ' GetSelectDataSource rows.
        Assert.Equal({"acvAccKind", "acmWordNum", "acmMarkDate"}, objForm.Values("UCSelect1_LBSelect"))
        Assert.Equal({"acvAccKind", "acmWordNum", "acmMarkDate"}, objForm.Rows())
        ' After the postback the unselected list is back in source order, so the last three fields
        ' are appended as acmMemo, acvPlanCode, acvOutlayCode.
        Assert.Equal("acvAccKind,acmWordNum,acmMarkDate,acmMemo,acvPlanCode,acvOutlayCode", Click("BtnMoveAllLeft", "LBSelect"))
        Assert.Equal("", Click("BtnMoveAllRight", "LBSelect"))
        ' Moving all right and posting leaves all six fields unselected.
        Assert.Equal(6, Submit().Values("UCSelect1_LBUnSelect").Length)
    End Sub
End Class
