Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>Sign-in, the page's start and its rendered markup.</summary>
Public Class SiteTests

    <Fact>
    Public Sub SignInIsAskedForThenThePageOpensWithItsDefaults()
        Dim b As New Browser()
        ' With no session, the page redirects to sign-in and passes its own path, URL-encoded, as
        ' ReturnUrl.
        Dim response As HttpResponseMessage = b.Send(HttpMethod.Get, Browser.PagePath)
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal("/Login.aspx?ReturnUrl=%2fInsurance%2fBillView.aspx", response.Headers.Location.OriginalString)

        ' A blank name trims to empty and is refused with a message, and the page still redirects.
        response = b.SignIn("  ")
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Assert.Contains("Enter a user name.", Browser.Body(response))
        Assert.Equal(HttpStatusCode.Found, b.Send(HttpMethod.Get, Browser.PagePath).StatusCode)

        ' A real name stores the session and redirects back to ReturnUrl.
        response = b.SignIn("alice")
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal(Browser.PagePath, response.Headers.Location.OriginalString)
        b.Open(Browser.PagePath)
        Dim f As Dictionary(Of String, String) = b.Fields()
        ' The page defaults to yesterday through today, with no patient and all four modules
        ' checked.
        Assert.Equal(Browser.Day(Date.Today.AddDays(-1)), f("txtFDate"))
        Assert.Equal(Browser.Day(Date.Today), f("txtTDate"))
        Assert.Equal("", f("txtSearchPatientID"))
        For Each box As String In {"chkOP", "chkIP", "chkPhar", "chkBill"}
            Assert.Equal("on", f(box))
        Next
    End Sub

    <Fact>
    Public Sub TheMarkupHasOneHeadAndBodyWithTheControlsInTableCellsAndTheClientFunctions()
        Dim html As String = Browser.SignedIn(Browser.PagePath & "?CallFrom=x'y").Html
        ' Lazy matching takes the first script after the head up to the body tag.
        Dim headScript As Match = Regex.Match(html, "<head>.*?<script type=""text/javascript"">(.*?)</script>\s*<body>", RegexOptions.Singleline)
        Assert.True(headScript.Success)
        Assert.Contains("var CalFrom = 'x\u0027y';", headScript.Groups(1).Value)
        For Each f As String In {"function Datepicker()", "function ShowError(type, message)", "function LoadCheckBox(", "function Clear()", "function ValidAlphabet(event)", "function adjustResolution()", "BillView.aspx/PatientNumberConvert", "function PrintGrid()"}
            Assert.Contains(f, headScript.Groups(1).Value)
        Next
        Assert.Contains("src=""../lib/jquery/dist/jquery.min.js""", html)
        Assert.Contains("<div id=""divMessage""", html)

        ' Scripts are stripped so tags written inside them are not counted.
        Dim markup As String = Regex.Replace(html, "<script.*?</script>", "", RegexOptions.Singleline)
        For Each tag As String In {"<html", "<head>", "<body>", "</body>", "</html>", "<form "}
            Assert.Equal(1, Regex.Matches(markup, tag).Count)
        Next
        For Each id As String In {"txtSearchPatientID", "txtFDate", "txtTDate", "chkOP", "chkIP", "chkPhar", "chkBill", "imgbtnword", "btnXls", "btnSearch", "btnClear", "hdnBanner"}
            ' Each control must sit inside an open cell and table: the last td before it is
            ' unclosed, its closing td comes before any next td, and the last table opened before
            ' it is unclosed.
            Dim at As Integer = markup.IndexOf("id=""" & id & """")
            Dim before As String = markup.Substring(0, at)
            Dim after As String = markup.Substring(at)
            Assert.True(before.LastIndexOf("<td>") > before.LastIndexOf("</td>"), id)
            Assert.True(after.IndexOf("</td>") < after.IndexOf("<td>") OrElse after.IndexOf("<td>") < 0, id)
            Assert.True(before.LastIndexOf("<table") > before.LastIndexOf("</table>"), id)
        Next
    End Sub

End Class
