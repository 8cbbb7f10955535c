' Drives a page that lists a patient's previous bills for a date range and a set of modules, and
' exports that list to Excel or Word. LoadGrid collects the patient number, a tilde-separated
' module code and two dd/MM/yyyy dates. They come from the query string when the page is opened
' with CallFrom, or from the form fields on a Search click. LoadGrid then asks InsuranceBLL for
' the rows and builds the HTML table itself. The finished HTML goes into divPatientGrid and also
' into ViewState under "divData". The export handlers read it back from ViewState on a later
' postback instead of querying again, so an export holds exactly what the last LoadGrid produced.
' Warnings and client-side setup are sent as script blocks for the browser to run.
Imports System.IO
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Text
Imports System.Globalization
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain


Partial Public Class BillView
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared helper used by LoadGrid and the handlers for logging, warning scripts, date parsing
    ''' and date formatting.
    ''' </summary>
    Private _genFun As New GenFunction()

    ''' <summary>
    ''' On a first request, a CallFrom query value makes the page load its grid at once in
    ''' query-string mode. Without CallFrom, the page only presets the date range, and the grid
    ''' waits for a Search click.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        Dim objGenFun As New GenFunction
        ' Runs on every load, postbacks included, before any other work on the page.
        objGenFun.CheckSession()
        If Not IsPostBack Then

            Dim objAppointmentsBLL As AppointmentBLL
            Dim objCrtia As Criteria
            Dim objDoctorsBLL As New DoctorBLL
            objAppointmentsBLL = New AppointmentBLL
            Dim objScheduleBLL As New ScheduleBLL
            Dim dtSchedules As New DataTable
            Dim dtShift As New DataTable
            Dim objSpecialityBLL As New SpecialityBLL
            objCrtia = New Criteria
            Dim objSalutationBLL As New SalutationBLL

            Try
                If Not IsPostBack Then
                    ' Any non-empty CallFrom takes this branch; LoadGrid then decides whether that
                    ' value is one it can handle.
                    If Not IsNothing(Request("CallFrom")) AndAlso Request("CallFrom").Length > 0 Then
                        LoadGrid("Inner")
                    Else
                        ' Default range runs from yesterday to today, written in the dd/MM/yyyy
                        ' form that LoadGrid later parses back.
                        txtFDate.Value = System.DateTime.Now.AddDays(-1).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                        txtTDate.Value = System.DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                    End If
                End If

            Catch ex As Exception
                ' The log entry carries the method name, the exception message and the raw URL, so
                ' the failing query string can be seen.
                _genFun.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Finally
                ' Runs whether or not the block above threw, so both tables are disposed on every
                ' first-load path.
                dtSchedules.Dispose()
                dtShift.Dispose()
            End Try
        End If

        ' Registered on postbacks too, so the date pickers are set up again after each round trip.
        RunScript("Datepicker();", True)
    End Sub

#Region "Control Events "


    Protected Sub btnSearch_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.ServerClick
        LoadGrid()
    End Sub

    ''' <summary>
    ''' Clear behaves differently for a page opened from patient search, where the patient field is
    ''' locked and fixed by the query string, and for a page opened directly.
    ''' </summary>
    Protected Sub btnClear_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.ServerClick
        If Not IsNothing(Request("CallFrom")) AndAlso Request("CallFrom").Length > 0 Then
            ' For a CallFrom value other than PatientSearch, Clear does nothing.
            If Request("CallFrom") = "PatientSearch" Then
                txtSearchPatientID.Value = ""
                txtSearchPatientID.Focus()
                RunScript("Clear();", True)
                ' The patient-search reset uses a one-year range, unlike the one-day default set
                ' on a direct first load. The grid and the stored export HTML are left as they
                ' were.
                txtFDate.Value = System.DateTime.Now.AddYears(-1).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                txtTDate.Value = System.DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
            End If
        Else
            txtSearchPatientID.Value = ""
            txtSearchPatientID.Focus()
            ' A direct page reset empties the visible grid and re-ticks all four modules.
            ' ViewState "divData" is not touched, so an export right after Clear still returns the
            ' last result.
            divPatientGrid.InnerHtml = ""
            chkOP.Checked = True
            chkIP.Checked = True
            chkPhar.Checked = True
            chkBill.Checked = True
        End If
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' An empty message hides #divMessage. Any other message is placed in it as HTML, and with
    ''' bAutoHide it fades out after 6000 ms. The script key is the current second plus a random
    ''' number, so two messages in one request get different keys and are both emitted.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim sDisplayMessageJS As String
        If sMessage = "" Then
            sDisplayMessageJS = "$('#divMessage').html('').hide();"
        Else
            sDisplayMessageJS = "$('#divMessage').html('" & sMessage & "');$('#divMessage').show();"
            If bAutoHide Then sDisplayMessageJS &= "$('#divMessage').delay(6000).fadeOut('slow');"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(500)), sDisplayMessageJS, True)
    End Sub

    ''' <summary>
    ''' To Generate the Script File Dynamically 
    ''' </summary>
    ''' <param name="Script"></param>
    ''' <param name="addScriptTag"></param>
    ''' <remarks></remarks>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        ' The flag does not add a script tag; it wraps the code in a jQuery document-ready
        ' handler, so it runs only after the page's elements exist.
        If addScriptTag Then
            Script = "$(document).ready(function() {   " + Script + "});"
        End If
        ' ScriptManager skips a block whose type and key were already registered. The
        ' timestamp-plus-Rnd key lets several RunScript calls in one request, such as the
        ' LoadCheckBox calls in LoadGrid, all be emitted.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(1500)), Script, True)
    End Sub

    ''' <summary>
    ''' Any non-empty Mode reads the search from the query string; an empty Mode reads it from the
    ''' form controls. Both paths build sModule as codes joined by "~" (O, I, P, B) or "All". The
    ''' rest of the method validates the dates, queries, and renders the table. Every exit path
    ''' either shows a warning or replaces the grid.
    ''' </summary>
    Private Sub LoadGrid(Optional ByVal Mode As String = "")
        Dim objCrtia As Criteria
        Dim objHospBLL As HospitalBLL
        Dim objHospDto As HospitalDto
        Dim objInsBll As InsuranceBLL
        objInsBll = New InsuranceBLL
        Dim dt As DataTable
        Dim sModules As String()

        objCrtia = New Criteria()
        objHospDto = New HospitalDto()
        objHospBLL = New HospitalBLL()
        ' Takes the first hospital record returned for an empty Criteria; its HospitalDecimal sets
        ' the decimal places used for every amount column.
        objHospDto = objHospBLL.Retrieve(objCrtia)(0)
        ' FormatNumber takes this as its digit count; for example, 3 turns a gross of 1234.5 into
        ' 1,234.500 under a culture with comma grouping and a dot decimal point.
        Dim iHosDec As Decimal = Convert.ToDecimal(objHospDto.HospitalDecimal)
        Dim iSelDate As Integer
        Dim sFromDate As Date
        sFromDate = New Date
        Dim sToDate As Date
        Dim sType As String
        Dim sPtno As String
        Dim sModule As String
        Dim sModuleType As String
        Try
            ' Query-string mode works only when CallFrom is present; any non-empty Mode without it
            ' shows a warning and stops.
            If Mode.Length > 0 Then
                If Not IsNothing(Request("CallFrom")) AndAlso Request("CallFrom").Length > 0 Then
                    If Request("CallFrom") = "PatientSearch" Then
                        sPtno = Request("pt_no").Trim()
                        sType = Request("FilType").Trim()
                        ' A missing or non-integer SrchVal, or a missing pt_no, FilType or
                        ' ModuleType, throws here. The Catch at the end logs it, clears the grid
                        ' and shows an error.
                        iSelDate = CInt(Request("SrchVal").Trim())
                        sModuleType = Request("ModuleType").Trim()
                        Dim obj As PatientBLL
                        obj = New PatientBLL()
                        ' The field shows the converted patient number, while the search itself
                        ' uses sPtno, the raw trimmed pt_no value.
                        txtSearchPatientID.Value = obj.PatientNumberConvert(Request("pt_no"))
                        ' JavaScriptStringEncode keeps the value from breaking out of the
                        ' single-quoted JS literal. The field is made read-only because the
                        ' patient is fixed by the caller.
                        RunScript("$('#txtSearchPatientID').val('" & HttpUtility.JavaScriptStringEncode(txtSearchPatientID.Value) & "');$('#txtSearchPatientID').attr('readonly',true);", True)
                        sModules = sModuleType.Split("~"c)
                        If sModules(0) <> "All" Then
                            sModule = sModuleType
                            If Array.IndexOf(sModules, "O") < 0 Then
                                RunScript("LoadCheckBox('lblOP');", True)
                            End If
                            If Array.IndexOf(sModules, "I") < 0 Then
                                RunScript("LoadCheckBox('lblIP');", True)
                            End If
                            If Array.IndexOf(sModules, "P") < 0 Then
                                RunScript("LoadCheckBox('lblPhar');", True)
                            End If
                            If Array.IndexOf(sModules, "B") < 0 Then
                                RunScript("LoadCheckBox('lblBill');", True)
                            End If

                        Else
                            ' "All" is checked only as the first element and is passed on as the
                            ' literal module code.
                            sModule = "All"
                        End If
                        If txtFDate.Value = "" Or txtFDate.Value = "" Then
                            If Not IsNothing(sType) And Not IsNothing(iSelDate) Then
                                ' The range ends today and starts SrchVal units back: FilType "D"
                                ' counts days, "M" months, "Y" years. For example, "M" with
                                ' SrchVal 3 gives a start three months before today. Any other
                                ' FilType leaves the dates unset, and the From Date check below
                                ' then stops the load.
                                If sType = "D" Then
                                    txtFDate.Value = System.DateTime.Now.AddDays(-iSelDate).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                                    txtTDate.Value = System.DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                                ElseIf sType = "M" Then
                                    txtFDate.Value = System.DateTime.Now.AddMonths(-iSelDate).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                                    txtTDate.Value = System.DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                                ElseIf sType = "Y" Then
                                    txtFDate.Value = System.DateTime.Now.AddYears(-iSelDate).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                                    txtTDate.Value = System.DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                                End If

                            End If
                        End If
                    End If
                Else
                    _genFun.RunScript(Me, "ShowError('Warning','Loading Error in LoadGrid Function');", True)
                    Return
                End If
            Else
                ' Form mode searches by whatever is typed in the patient field, which may be
                ' empty.
                sPtno = txtSearchPatientID.Value
                ' At least one module must be ticked. With OP and Bill ticked, the code below
                ' yields "O~B". The tilde is only added between codes, so the string never starts
                ' with one.
                If chkOP.Checked = True Or chkIP.Checked = True Or chkBill.Checked = True Or chkPhar.Checked = True Then
                    sModule = ""
                    If chkOP.Checked = True Then
                        sModule = "O"
                    End If
                    If chkIP.Checked = True Then
                        If sModule.Length > 0 Then
                            sModule &= "~I"
                        Else
                            sModule = "I"
                        End If
                    End If
                    If chkPhar.Checked = True Then
                        If sModule.Length > 0 Then
                            sModule &= "~P"
                        Else
                            sModule = "P"
                        End If
                    End If
                    If chkBill.Checked = True Then
                        If sModule.Length > 0 Then
                            sModule &= "~B"
                        Else
                            sModule = "B"
                        End If

                    End If

                Else
                    _genFun.RunScript(Me, "ShowError('Warning','Select Any Module');", True)
                    chkOP.Focus()
                    Return
                End If
            End If

            ' From Date is checked before To Date, so only the first missing field is reported and
            ' focused.
            If txtFDate.Value = "" Then
                _genFun.RunScript(Me, "ShowError('Warning','Enter From Date');", True)
                txtFDate.Focus()
                Return
            ElseIf txtTDate.Value = "" Then
                _genFun.RunScript(Me, "ShowError('Warning','Enter To Date');", True)
                txtTDate.Focus()
                Return
            End If
            ' Dates must parse in dd/MM/yyyy form. The parsed values are then read from sFromDate
            ' and sToDate for the banner and the query.
            If _genFun.ConvertToDate(txtFDate.Value, sFromDate, "dd/MM/yyyy") = False Then
                _genFun.RunScript(Me, "ShowError('Warning','Error in From Date');", True)
                txtFDate.Focus()
                Return
            End If
            If _genFun.ConvertToDate(txtTDate.Value, sToDate, "dd/MM/yyyy") = False Then
                _genFun.RunScript(Me, "ShowError('Warning','Error in To Date');", True)
                txtTDate.Focus()
                Return
            End If
            ' Heading text for the exports: the range in dd/MM/yyyy form, plus " of " and the
            ' patient number only when the patient field is not empty.
            hdnBanner.Value = "Previous Bill From " & Format(sFromDate, "dd/MM/yyyy") & " to " & Format(sToDate, "dd/MM/yyyy") & IIf(txtSearchPatientID.Value <> "", " of " & txtSearchPatientID.Value, "")
            Dim sb As New StringBuilder
            ' The last argument is always an empty string here. Rows returned drive either the
            ' full table or the "No Data Found" placeholder.
            dt = objInsBll.GetPreviousBill(sPtno, sModule, sFromDate, sToDate, "")
            If dt.Rows.Count > 0 Then
                sb.AppendLine("<div id='DivOutPatListPending' style='overflow:auto;' > ")
                sb.AppendLine("<table  id='tblPrevBill' width='100%'  border='0' cellspacing='0' cellpadding='0' class='CommonTable' style='margin-top:1px;'>")
                sb.AppendLine("  <tbody>")
                sb.AppendLine("   <tr>")
                sb.AppendLine("     <th>Sl#</th>")
                sb.AppendLine("     <th>Patient ID</th>")
                sb.AppendLine("     <th>Patient Name</th>")
                sb.AppendLine("     <th>Module</th>")
                sb.AppendLine("     <th>Bill #</th>")
                sb.AppendLine("     <th>Bill Date</th>")
                sb.AppendLine("     <th>Doctor</th>")
                sb.AppendLine("     <th>Customer</th>")
                sb.AppendLine("     <th>Insurance</th>")
                sb.AppendLine("     <th style='text-align:right;'   >Gross</th>")
                sb.AppendLine("     <th style='text-align:right;'   >Discount</th>")
                sb.AppendLine("     <th style='text-align:right;'   >Credit</th>")
                sb.AppendLine("     <th style='text-align:right;'   >Patient<br>Payable</th>")
                sb.AppendLine("     <th style='text-align:right;'   >Due</br>Amount</th>")
                sb.AppendLine("     <th style='text-align:right;'   >Recieved</br>Amount</th>")
                sb.AppendLine("    </tr>")
                ' One row per record. Sl# is the 1-based row position, text columns are
                ' HTML-encoded, and names are shown in proper case. A DBNull cell becomes an empty
                ' cell.
                For i = 0 To dt.Rows.Count - 1
                    sb.AppendLine("<tr>")
                    sb.AppendLine("<td>" & CStr(i + 1) & "</td>")
                    sb.AppendLine("<td>" & IIf(IsDBNull(dt.Rows(i).Item("PT_NO")) = True, "", HttpUtility.HtmlEncode(dt.Rows(i).Item("PT_NO").ToString())) & "</td>")
                    sb.AppendLine("<td>" & IIf(IsDBNull(dt.Rows(i).Item("PTC_PTNAME")) = True, "", HttpUtility.HtmlEncode(StrConv(dt.Rows(i).Item("PTC_PTNAME").ToString(), VbStrConv.ProperCase))) & "</td>")
                    sb.AppendLine("<td>" & IIf(IsDBNull(dt.Rows(i).Item("MODULES")) = True, "", HttpUtility.HtmlEncode(StrConv(dt.Rows(i).Item("MODULES").ToString(), VbStrConv.ProperCase))) & "</td>")
                    sb.AppendLine("<td>" & IIf(IsDBNull(dt.Rows(i).Item("OP_NO")) = True, "", HttpUtility.HtmlEncode(dt.Rows(i).Item("OP_NO").ToString())) & "</td>")
                    sb.AppendLine("<td>" & IIf(IsDBNull(dt.Rows(i).Item("OPD_DATE")) = True, "", _genFun.GetDateString(CDate(dt.Rows(i).Item("OPD_DATE").ToString()), "dd/MM/yyyy")) & "</td>")
                    sb.AppendLine("<td>" & IIf(IsDBNull(dt.Rows(i).Item("DOC_NAME")) = True, "", HttpUtility.HtmlEncode(StrConv(dt.Rows(i).Item("DOC_NAME").ToString(), VbStrConv.ProperCase))) & "</td>")
                    sb.AppendLine("<td>" & IIf(IsDBNull(dt.Rows(i).Item("CUC_NAME")) = True, "", HttpUtility.HtmlEncode(StrConv(dt.Rows(i).Item("CUC_NAME").ToString(), VbStrConv.ProperCase))) & "</td>")
                    sb.AppendLine("<td>" & IIf(IsDBNull(dt.Rows(i).Item("INC_DESC")) = True, "", HttpUtility.HtmlEncode(StrConv(dt.Rows(i).Item("INC_DESC").ToString(), VbStrConv.ProperCase))) & "</td>")
                    ' Val reads the text with "." as the decimal point whatever the culture, so the
                    ' amount is written with the invariant culture. FormatNumber then applies
                    ' iHosDec digits.
                    sb.AppendLine("<td  style='text-align:right;' >" & IIf(IsDBNull(dt.Rows(i).Item("OPN_GROSS")) = True, "", FormatNumber(Val(Convert.ToString(dt.Rows(i).Item("OPN_GROSS"), CultureInfo.InvariantCulture)), iHosDec)) & "</td>")
                    ' Discount, credit, patient payable, due and received follow the same
                    ' invariant-text, Val and FormatNumber path as gross.
                    sb.AppendLine("<td  style='text-align:right;'  >" & IIf(IsDBNull(dt.Rows(i).Item("OPN_DISCOUNT")) = True, "", FormatNumber(Val(Convert.ToString(dt.Rows(i).Item("OPN_DISCOUNT"), CultureInfo.InvariantCulture)), iHosDec)) & "</td>")
                    sb.AppendLine("<td  style='text-align:right;'  >" & IIf(IsDBNull(dt.Rows(i).Item("CREDIT")) = True, "", FormatNumber(Val(Convert.ToString(dt.Rows(i).Item("CREDIT"), CultureInfo.InvariantCulture)), iHosDec)) & "</td>")
                    sb.AppendLine("<td  style='text-align:right;'  >" & IIf(IsDBNull(dt.Rows(i).Item("RPN_PTPAYABLE")) = True, "", FormatNumber(Val(Convert.ToString(dt.Rows(i).Item("RPN_PTPAYABLE"), CultureInfo.InvariantCulture)), iHosDec)) & "</td>")
                    sb.AppendLine("<td  style='text-align:right;'  >" & IIf(IsDBNull(dt.Rows(i).Item("DUEAMT")) = True, "", FormatNumber(Val(Convert.ToString(dt.Rows(i).Item("DUEAMT"), CultureInfo.InvariantCulture)), iHosDec)) & "</td>")
                    sb.AppendLine("<td  style='text-align:right;'  >" & IIf(IsDBNull(dt.Rows(i).Item("RECEIVE")) = True, "", FormatNumber(Val(Convert.ToString(dt.Rows(i).Item("RECEIVE"), CultureInfo.InvariantCulture)), iHosDec)) & "</td>")
                    sb.AppendLine("</tr>")
                Next
                sb.AppendLine("    </tbody>")
                sb.AppendLine(" </table>")
                sb.AppendLine("</div>")
                divPatientGrid.InnerHtml = sb.ToString()
                ' Stored so the export handlers can rebuild the same table on a later postback
                ' without running the query again.
                ViewState("divData") = sb.ToString
            Else
                ' The placeholder is stored for export as well, so an export after an empty search
                ' contains "No Data Found." rather than the previous result.
                sb.AppendLine("<div><table><tr><td>No Data Found.</td></tr></table></div>")
                divPatientGrid.InnerHtml = sb.ToString()
                ViewState("divData") = sb.ToString
                _genFun.RunScript(Me, "ShowError('Warning','No Data found');", True)
                txtFDate.Focus()
                Return
            End If
        Catch ex As Exception
            ' On any failure, the grid and the stored export HTML are both cleared, so neither
            ' shows a stale result.
            _genFun.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            divPatientGrid.InnerHtml = ""
            ViewState("divData") = Nothing
            _genFun.RunScript(Me, "ShowError('Warning','Loading Error in LoadGrid Function');", True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an HTML document sent as an .xls attachment, which Excel opens as a sheet. In order
    ''' it writes: hospital header rows, the banner, the grid HTML saved by the last LoadGrid, and a
    ''' footer with the print time and the session user. Every block spans 15 columns, matching the
    ''' grid's 15 headers.
    ''' </summary>
    Protected Sub btnXls_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles btnXls.Click
        Dim objsw As New System.IO.StringWriter
        Dim objhtw As New HtmlTextWriter(objsw)
        Dim objInsuranceBLL As New InsuranceBLL
        Dim dt As New DataTable
        Try

            Dim dv As New WebControls.Literal
            ' If no grid has been built yet, or the last load failed, this is Nothing and the
            ' Literal renders nothing, so only the header and footer rows are sent.
            dv.Text = CType(ViewState("divData"), String)
            dv.RenderControl(objhtw)

            Response.AppendHeader("content-disposition", "attachment;filename=PrevPendingBills.xls")
            dt = objInsuranceBLL.GetHospitalDetails()
            If dt.Rows.Count > 0 Then
                ' The header rows are written only when hospital details exist; each of the three
                ' values gets its own one-row table.
                Response.Write("<table><tr><td colspan='15' align='right'><center><span style='color:Purple'><b>" + dt.Rows(0)("hoc_name").ToString() + "</b></span></center></td></tr></table>")
                Response.Write("<table><tr><td colspan='15' align='right'><center><span style='color:Purple'>" + dt.Rows(0)("Address").ToString() + "</span></center></td></tr></table>")
                Response.Write("<table><tr><td colspan='15' align='right'><center><span style='color:Purple'>" + dt.Rows(0)("hoc_phone").ToString() + "</span></center></td></tr></table>")
            End If

            ' The banner comes from a hidden field posted back by the browser, so it is
            ' HTML-encoded before being written.
            Response.Write("<table><tr><td colspan='15' ><span style='color:Maroon'><b>" + HttpUtility.HtmlEncode(hdnBanner.Value) + "</b><br /></span><br></td></tr></table>")
            Response.Charset = ""
            Response.Cache.SetCacheability(HttpCacheability.NoCache)
            Response.ContentType = "application/vnd.ms-excel"
            Response.Write(objsw.ToString())
            Response.Write("<table><tr><td colspan='15' ><br><span style='color:Purple;'>Date and Time : " + Format(DateTime.Now, "MMM d yyyy dddd HH:mm:ss") + "</span></td></tr></table>")
            Response.Write("<table><tr><td colspan='15' ><span style='color:Purple;'>Printed User : " & Session("UserName") & "</span></td></tr></table>")
            Response.Write("<table><tr><td colspan='15' ><span style='color:Purple;'></span></td></tr></table>")
            ' Response.End() would abort the thread inside this Try, so the file is sent here and
            ' the page markup rendered after it is suppressed.
            Response.Flush()
            Response.SuppressContent = True
            Context.ApplicationInstance.CompleteRequest()

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as the Excel export, but sent as a .doc attachment with a Word content type.
    ''' </summary>
    Protected Sub imgbtnword_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles imgbtnword.Click
        Dim objsw As New System.IO.StringWriter
        Dim objhtw As New HtmlTextWriter(objsw)
        Dim objInsuranceBLL As New InsuranceBLL
        Dim dt As New DataTable
        Try

            Dim dv As New WebControls.Literal
            dv.Text = CType(ViewState("divData"), String)
            dv.RenderControl(objhtw)
            Response.AppendHeader("content-disposition", "attachment;filename=PrevPendingBills.doc")
            dt = objInsuranceBLL.GetHospitalDetails()
            If dt.Rows.Count > 0 Then
                Response.Write("<table><tr><td colspan='15' ><center><span style='color:Purple'><b>" + dt.Rows(0)("hoc_name").ToString() + "</b></span></center></td></tr></table>")
                Response.Write("<table><tr><td colspan='15' ><center><span style='color:Purple'>" + dt.Rows(0)("Address").ToString() + "</span></center></td></tr></table>")
                Response.Write("<table><tr><td colspan='15' ><center><span style='color:Purple'>" + dt.Rows(0)("hoc_phone").ToString() + "</span></center></td></tr></table>")
            End If
            Response.Write("<table><tr><td colspan='15' ><span style='color:Maroon'><b>" + HttpUtility.HtmlEncode(hdnBanner.Value) + "</b><br /></span><br></td></tr></table>")
            Response.Charset = ""
            Response.Cache.SetCacheability(HttpCacheability.NoCache)
            Response.ContentType = "application/vnd.ms-word"
            Response.Write(objsw.ToString())
            Response.Write("<table><tr><td colspan='15' ><br><span style='color:Purple;'>Date and Time : " + Format(DateTime.Now, "MMM d yyyy dddd HH:mm:ss") + "</span></td></tr></table>")
            Response.Write("<table><tr><td colspan='15' ><span style='color:Purple;'>Printed User : " & Session("UserName") & "</span></td></tr></table>")
            Response.Write("<table><tr><td colspan='15' ><span style='color:Purple;'></span></td></tr></table>")
            ' As in the Excel export, the file is flushed and the rest of the page output
            ' suppressed instead of ending the response inside the Try.
            Response.Flush()
            Response.SuppressContent = True
            Context.ApplicationInstance.CompleteRequest()
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Static page method that client script can call without a full postback. The patient number
    ''' is trimmed and upper-cased before conversion. A null ptno throws at Trim.
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function PatientNumberConvert(ByVal ptno As String) As String
        Dim s As String
        Dim obj As PatientBLL
        obj = New PatientBLL()
        s = obj.PatientNumberConvert(ptno.Trim.ToUpper())
        Return s
    End Function

#End Region


End Class
