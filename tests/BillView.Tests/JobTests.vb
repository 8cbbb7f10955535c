Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>The page's jobs: search, open from Patient Search, clear, exports and the page method.</summary>
Public Class JobTests

    ''' <summary>Bills of 2001 around the range 10/03/2001 to 11/03/2001, both whole days.</summary>
    Private Shared Sub AddSearchBills()
        ' The dates straddle the edges of the range: TS1 at midnight of the first day and TS2 one
        ' second before the last day ends are inside, while TS5 one second before and TS4 at
        ' midnight after fall outside. The two patients and four modules are mixed so each filter
        ' drops something.
        Browser.AddBill("TS1", "ZA00000001", "mary JONES", "O", #3/10/2001#, 1234.5D)
        Browser.AddBill("TS2", "ZA00000002", "tom HILL", "P", #3/11/2001 11:59:59 PM#)
        Browser.AddBill("TS3", "ZA00000001", "mary JONES", "I", #3/11/2001 12:00:00 PM#)
        Browser.AddBill("TS4", "ZA00000002", "tom HILL", "B", #3/12/2001#)
        Browser.AddBill("TS5", "ZA00000001", "mary JONES", "O", #3/9/2001 11:59:59 PM#)
    End Sub

    <Fact>
    Public Sub SearchListsTheBillsInTheRangeOfThePatientAndModules()
        AddSearchBills()
        Dim b As Browser = Browser.SignedIn()
        b.Search("10/03/2001", "11/03/2001")
        ' Rows come in date order: TS1 (10/03 00:00), TS3 (11/03 noon), TS2 (11/03 23:59:59).
        Assert.Equal({"TS1", "TS3", "TS2"}, b.BillNumbers())
        ' Whitespace between tags is removed so a whole row's cells can be matched as one string.
        Dim grid As String = Regex.Replace(b.Html, ">\s+<", "><")
        ' The stored "mary JONES" and "dr ANN lee" come back in title case, module O reads Op, and
        ' the date is dd/MM/yyyy.
        Assert.Contains("<td>1</td><td>ZA00000001</td><td>Mary Jones</td><td>Op</td><td>TS1</td><td>10/03/2001</td><td>Dr Ann Lee</td>", grid)
        Assert.Contains("<td>3</td><td>ZA00000002</td>", grid)
        ' The gross 1234.5 is shown with a dot between thousands and a comma before two decimals.
        Assert.Contains(">1.234,50</td>", b.Html)
        Assert.Equal("Previous Bill From 10/03/2001 to 11/03/2001", b.Fields()("hdnBanner"))

        ' Naming the patient drops TS2 and adds "of" and the number to the banner.
        b.Search("10/03/2001", "11/03/2001", "txtSearchPatientID", "ZA00000001")
        Assert.Equal({"TS1", "TS3"}, b.BillNumbers())
        Assert.Equal("Previous Bill From 10/03/2001 to 11/03/2001 of ZA00000001", b.Fields()("hdnBanner"))

        ' Clearing the patient and unchecking IP and Bill keeps only O and P bills: TS3 (I) goes,
        ' and so does TS4 (B), although the widened range now covers it.
        b.Search("10/03/2001", "12/03/2001", "txtSearchPatientID", "", "chkIP", Nothing, "chkBill", Nothing)
        Assert.Equal({"TS1", "TS2"}, b.BillNumbers())
    End Sub

    <Fact>
    Public Sub SearchRefusesMissingModulesAndDatesAndSaysWhenNothingIsFound()
        Dim b As Browser = Browser.SignedIn()
        ' Each search carries one bad input, and the page reports it through a ShowError call with
        ' its own message.
        b.Search("", "11/03/2001")
        Assert.Contains("ShowError('Warning','Enter From Date');", b.Html)
        b.Search("10/03/2001", "")
        Assert.Contains("ShowError('Warning','Enter To Date');", b.Html)
        ' A date in another pattern counts as an error, not as a missing date.
        b.Search("2001-03-10", "11/03/2001")
        Assert.Contains("ShowError('Warning','Error in From Date');", b.Html)
        ' 32 is no day of March, so the To Date fails to parse.
        b.Search("10/03/2001", "32/03/2001")
        Assert.Contains("ShowError('Warning','Error in To Date');", b.Html)
        ' A range holding no bills renders a one-cell table and a warning.
        b.Search("01/01/1990", "02/01/1990")
        Assert.Contains("<div><table><tr><td>No Data Found.</td></tr></table></div>", b.Html)
        Assert.Contains("ShowError('Warning','No Data found');", b.Html)
        ' All four module boxes are left out of the post, as unchecked boxes are.
        b.Search("10/03/2001", "11/03/2001", "chkOP", Nothing, "chkIP", Nothing, "chkPhar", Nothing, "chkBill", Nothing)
        Assert.Contains("ShowError('Warning','Select Any Module');", b.Html)
    End Sub

    Private Shared Sub AddPatientSearchBills()
        ' The bills are 40 days, one hour, 2 days and 100 days old, plus one of another patient 2
        ' days back, so each range opened from Patient Search picks a different subset.
        Browser.AddBill("TP1", "ZB00000001", "ravi KUMAR", "O", Date.Today.AddDays(-40))
        Browser.AddBill("TP2", "ZB00000001", "ravi KUMAR", "P", Date.Now.AddHours(-1))
        Browser.AddBill("TP3", "ZB00000001", "ravi KUMAR", "I", Date.Today.AddDays(-2))
        Browser.AddBill("TP4", "ZB00000001", "ravi KUMAR", "O", Date.Today.AddDays(-100))
        Browser.AddBill("TP5", "ZB00000002", "anu DAS", "O", Date.Today.AddDays(-2))
    End Sub

    ''' <summary>
    ''' The query string as Patient Search builds it; each test appends the modules, then FilType
    ''' and SrchVal.
    ''' </summary>
    Private Const FromPatientSearch As String = Browser.PagePath & "?CallFrom=PatientSearch&pt_no=ZB00000001&ModuleType="

    <Fact>
    Public Sub OpenFromPatientSearchFillsTheFormAndLoadsThatPatientsModules()
        AddPatientSearchBills()
        Dim b As Browser = Browser.SignedIn(FromPatientSearch & "O~P&FilType=M&SrchVal=3")
        Assert.Equal("ZB00000001", b.Fields()("txtSearchPatientID"))
        ' The patient box is filled and made read-only by client script.
        Assert.Contains("$('#txtSearchPatientID').val('ZB00000001');$('#txtSearchPatientID').attr('readonly',true);", b.Html)
        Assert.Equal(Browser.Day(Date.Now.AddMonths(-3)), b.Fields()("txtFDate"))
        Assert.Equal(Browser.Day(Date.Today), b.Fields()("txtTDate"))
        Assert.Equal({"TP1", "TP2"}, b.BillNumbers())
        ' Only the boxes of modules not passed in are unchecked, each once.
        Assert.Equal({0, 1, 0, 1}, {"lblOP", "lblIP", "lblPhar", "lblBill"}.Select(Function(l) Regex.Matches(b.Html, "LoadCheckBox\('" & l & "'\)").Count).ToArray())
    End Sub

    <Fact>
    Public Sub OpenFromPatientSearchMovesTheRangeByDaysOrYears()
        AddPatientSearchBills()
        ' FilType D moves From back by 50 days: TP4 at 100 days is out, the other three bills of
        ' ZB00000001 are in, and TP5 belongs to another patient.
        Dim b As Browser = Browser.SignedIn(FromPatientSearch & "All&FilType=D&SrchVal=50")
        Assert.Equal(Browser.Day(Date.Now.AddDays(-50)), b.Fields()("txtFDate"))
        Assert.Equal({"TP1", "TP3", "TP2"}, b.BillNumbers())
        ' FilType Y moves it back a year, which takes in TP4 too, oldest first.
        b.Open(FromPatientSearch & "All&FilType=Y&SrchVal=1")
        Assert.Equal(Browser.Day(Date.Now.AddYears(-1)), b.Fields()("txtFDate"))
        Assert.Equal({"TP4", "TP1", "TP3", "TP2"}, b.BillNumbers())
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheFormOrFromPatientSearchSetsAYearBack()
        AddSearchBills()
        Dim b As Browser = Browser.SignedIn()
        b.Search("10/03/2001", "11/03/2001", "txtSearchPatientID", "ZA00000001", "chkOP", Nothing)
        Assert.Equal({"TS3"}, b.BillNumbers())
        ' Clear empties the patient box, drops the grid table and checks every module box again.
        b.PostBack("__EVENTTARGET", "btnClear")
        Dim f As Dictionary(Of String, String) = b.Fields()
        Assert.Equal("", f("txtSearchPatientID"))
        Assert.Empty(b.BillNumbers())
        Assert.DoesNotContain("tblPrevBill", b.Html)
        For Each box As String In {"chkOP", "chkIP", "chkPhar", "chkBill"}
            Assert.Equal("on", f(box))
        Next

        ' Opened from Patient Search, Clear instead sets a year back to today and calls the client
        ' Clear function.
        b.Open(FromPatientSearch & "All&FilType=M&SrchVal=3")
        b.PostBack("__EVENTTARGET", "btnClear")
        Assert.Equal(Browser.Day(Date.Now.AddYears(-1)), b.Fields()("txtFDate"))
        Assert.Equal(Browser.Day(Date.Today), b.Fields()("txtTDate"))
        Assert.Equal("", b.Fields()("txtSearchPatientID"))
        Assert.Contains("$(document).ready(function() {   Clear();});", b.Html)
    End Sub

    <Theory>
    <InlineData("btnXls", "application/vnd.ms-excel", "xls")>
    <InlineData("imgbtnword", "application/vnd.ms-word", "doc")>
    Public Sub ExportSendsTheGridAsLastSearchedWithHeaderAndFooter(ByVal button As String, ByVal contentType As String, ByVal extension As String)
        AddSearchBills()
        Dim b As Browser = Browser.SignedIn()
        b.Search("10/03/2001", "11/03/2001", "txtSearchPatientID", "ZA00000001")
        ' An image button posts its click point as .x and .y; the patient box changes to
        ' ZA00000002 without a search, yet the file holds TS1 and TS3, so the export uses the last
        ' search.
        Dim response As HttpResponseMessage = b.PostBack(button & ".x", "5", button & ".y", "5", "txtSearchPatientID", "ZA00000002")
        Assert.Equal(contentType, response.Content.Headers.ContentType.MediaType)
        Assert.Equal("attachment", response.Content.Headers.ContentDisposition.DispositionType)
        Assert.Equal("PrevPendingBills." & extension, response.Content.Headers.ContentDisposition.FileName)
        Dim file As String = Browser.Body(response)
        ' Each piece's position in the file: hospital name, address and phone, the banner, the
        ' rows, then the footer with time and user.
        Dim order As Integer() = {"<b>City Hospital</b>", "12 Main Road", "+1 555 0100", "<b>Previous Bill From 10/03/2001 to 11/03/2001 of ZA00000001</b>", "<td>TS1</td>", "<td>TS3</td>", "Date and Time : ", "Printed User : alice"}.Select(Function(s) file.IndexOf(s)).ToArray()
        Assert.DoesNotContain(-1, order)
        ' None is missing, and they appear in exactly that order.
        Assert.Equal(order.OrderBy(Function(i) i), order)
        Assert.DoesNotContain("<td>TS2</td>", file)
        Assert.EndsWith("<table><tr><td colspan='15' ><span style='color:Purple;'></span></td></tr></table>", file)
    End Sub

    <Fact>
    Public Sub PageMethodConvertsThePatientNumber()
        ' The page method answers without a sign-in; " ab12" would keep its space in
        ' PatientNumberConvert, so getting AB00000012 here shows the spaces are trimmed first, and
        ' the answer is wrapped in a "d" property.
        Dim response As HttpResponseMessage = New Browser().Send(HttpMethod.Post, Browser.PagePath & "/PatientNumberConvert", New StringContent("{""ptno"":"" ab12 ""}", Encoding.UTF8, "application/json"))
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Assert.Equal("{""d"":""AB00000012""}", Browser.Body(response))
    End Sub

End Class
