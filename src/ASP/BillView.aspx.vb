' Builds the server control tree and head markup of the Bill View page under /Insurance. The page
' is a search screen for earlier bills, filtered by patient ID, a from/to date range and OP, IP,
' Pharmacy and Billing checkboxes, with Word and Excel export buttons. The first instance loads a
' shared string resource and a dependency list. For each instance, FrameworkInitialize then points
' the page at that resource and calls __BuildControlTree, which nests the head, form and search
' panel by calling the per-control builder functions. Literal markup comes either from inline
' strings or from offset/length slices of the shared resource. Each builder stores its control in
' the matching inherited member so page code can reach it.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>
    ''' Page class for ~/Insurance/BillView.aspx; implementing IRequiresSessionState gives its
    ''' requests read/write access to session state.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class insurance_billview_aspx
        Inherits Global.BillView
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Set by the first constructed instance and shared by every later instance of this page
        ''' type, so the resource and dependency list are loaded only once.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Shared resource holding the long markup chunks; every CreateResourceBasedLiteralControl
        ''' and WriteUTF8ResourceString call reads an offset/length slice of it once
        ''' FrameworkInitialize has registered it.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the .aspx and .aspx.vb paths, added as file dependencies for each
        ''' request in FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' Fixes the app-relative path this page reports, which the framework uses as the base
            ' when resolving relative control URLs such as the ../ stylesheet links.
            Me.AppRelativeVirtualPath = "~/Insurance/BillView.aspx"
            ' Only the first instance enters this block; later instances reuse the shared resource
            ' and dependency list without reading them again.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' Dim dependencies(1) declares a two-element array (indexes 0 and 1), one entry
                ' per source file listed below.
                Dim dependencies(1) As String
                dependencies(0) = "~/Insurance/BillView.aspx"
                dependencies(1) = "~/Insurance/BillView.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' Sets the request time limit, counted in seconds, on every construction; it applies
            ' to the request served by this instance.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False means handlers are not bound by naming convention (a method called
        ''' Page_Load, for example), so page events must be wired with Handles or AddHandler.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builds the &lt;title&gt; element, whose only child is the literal text Bill View.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim ctrl As New HtmlTitle()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Bill View"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Favicon link; the Href is relative, so the ../ climbs from the Insurance folder to the
        ''' Img folder beside it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim ctrl As New HtmlLink()
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("rel", "shortcut icon")
            ctrl.Href = "../Img/favicon.ico"
            Return ctrl
        End Function

        ''' <summary>
        ''' The stylesheet links built from here on differ only in Href and in which of the rel and
        ''' type attributes they set; the attribute order has no effect on the result.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim ctrl As New HtmlLink()
            Dim attributes As IAttributeAccessor = ctrl
            ctrl.Href = "../css/EMRStyle.css"
            attributes.SetAttribute("rel", "stylesheet")
            attributes.SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim ctrl As New HtmlLink()
            Dim attributes As IAttributeAccessor = ctrl
            ctrl.Href = "../CSS/NSStyle.css"
            attributes.SetAttribute("rel", "stylesheet")
            attributes.SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim ctrl As New HtmlLink()
            Dim attributes As IAttributeAccessor = ctrl
            ctrl.Href = "../CSS/EMRPatientRecord.css"
            attributes.SetAttribute("rel", "stylesheet")
            attributes.SetAttribute("type", "text/css")
            Return ctrl
        End Function

        ''' <summary>
        ''' Links the jQuery UI theme stylesheet and sets only rel, with no type attribute.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim ctrl As New HtmlLink()
            Dim attributes As IAttributeAccessor = ctrl
            ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            attributes.SetAttribute("rel", "stylesheet")
            Return ctrl
        End Function

        ''' <summary>
        ''' EMRStyle.css is linked three times, by control5 (head index 2), this one (index 6) and
        ''' control11 (index 8). All three stay as separate children because __Render__control2
        ''' expects a control at each of those indexes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlLink
            Dim ctrl As New HtmlLink()
            Dim attributes As IAttributeAccessor = ctrl
            ctrl.Href = "../CSS/EMRStyle.css"
            attributes.SetAttribute("rel", "stylesheet")
            attributes.SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As HtmlLink
            Dim ctrl As New HtmlLink()
            Dim attributes As IAttributeAccessor = ctrl
            ctrl.Href = "../CSS/StyleForms.css"
            attributes.SetAttribute("type", "text/css")
            attributes.SetAttribute("rel", "stylesheet")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As HtmlLink
            Dim ctrl As New HtmlLink()
            Dim attributes As IAttributeAccessor = ctrl
            ctrl.Href = "../CSS/EMRStyle.css"
            attributes.SetAttribute("type", "text/css")
            attributes.SetAttribute("rel", "stylesheet")
            Return ctrl
        End Function

        ''' <summary>
        ''' main.css has no ../ prefix, so it resolves inside the page's own folder. It becomes head
        ''' child index 9, the last one, and __Render__control2 writes it only after the inline
        ''' script text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlLink
            Dim ctrl As New HtmlLink()
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("rel", "stylesheet")
            ctrl.Href = "main.css"
            attributes.SetAttribute("type", "text/css")
            Return ctrl
        End Function

        ''' <summary>
        ''' Assembles the &lt;head&gt; with ten children in a fixed order: the title (0), the
        ''' favicon (1), then eight stylesheet links (2 to 9). __Render__control2 renders these
        ''' children by index rather than by looping over them, so inserting, removing or reordering
        ''' a link here shifts every later index there.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim ctrl As New HtmlHead("head")
            Dim title As HtmlTitle = Me.__BuildControl__control3()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(title)
            Dim iconLink As HtmlLink = Me.__BuildControl__control4()
            parser.AddParsedSubObject(iconLink)
            Dim emrStyleLink As HtmlLink = Me.__BuildControl__control5()
            parser.AddParsedSubObject(emrStyleLink)
            Dim nsStyleLink As HtmlLink = Me.__BuildControl__control6()
            parser.AddParsedSubObject(nsStyleLink)
            Dim patientRecordLink As HtmlLink = Me.__BuildControl__control7()
            parser.AddParsedSubObject(patientRecordLink)
            Dim jqueryUiLink As HtmlLink = Me.__BuildControl__control8()
            parser.AddParsedSubObject(jqueryUiLink)
            Dim emrStyleLink2 As HtmlLink = Me.__BuildControl__control9()
            parser.AddParsedSubObject(emrStyleLink2)
            Dim styleFormsLink As HtmlLink = Me.__BuildControl__control10()
            parser.AddParsedSubObject(styleFormsLink)
            Dim emrStyleLink3 As HtmlLink = Me.__BuildControl__control11()
            parser.AddParsedSubObject(emrStyleLink3)
            Dim mainLink As HtmlLink = Me.__BuildControl__control12()
            parser.AddParsedSubObject(mainLink)
            ' Replaces default child rendering with __Render__control2, so the resource markup and
            ' inline script can be written between specific links.
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
            Return ctrl
        End Function

        ''' <summary>
        ''' Writes the head content in order: children 0 to 5, a resource slice, children 6 to 8, an
        ''' inline script with request values spliced in, then child 9. The resource slices follow
        ''' one another without gaps: 0+602 = 602, 602+13034 = 13636 and 13636+1074 = 14710, which
        ''' is where the AppSearch slices start. Changing any slice length therefore moves every
        ''' later offset.
        ''' </summary>
        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            parameterContainer.Controls(5).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 0, 602, True)
            parameterContainer.Controls(6).RenderControl(__w)
            parameterContainer.Controls(7).RenderControl(__w)
            parameterContainer.Controls(8).RenderControl(__w)
            ' Opens the inline script. pageLoad runs adjustResolution on every ASP.NET AJAX page
            ' load, including partial postbacks, and the document-ready handler starts a var
            ' CalFrom assignment whose opening quote is part of this string.
            __w.Write(vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & vbCrLf & "        function pageLoad(event,args)" & vbCrLf & "        {" & vbCrLf & "            adjustResolution();" & vbCrLf & "        }" & vbCrLf & vbCrLf & vbCrLf & "        $(document).ready(function () {" & vbCrLf & vbCrLf & vbCrLf & "            var CalFrom = '")
            ' Request("CallFrom") checks the query string, form, cookies and server variables in
            ' turn. JavaScriptStringEncode escapes quotes, backslashes and control characters, so
            ' the value stays inside the single-quoted literal; for example, O'Neil is written as
            ' O\'Neil.
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("CallFrom")))
            ' Continues the script with the 13034-long slice at offset 602, which runs up to the
            ' point where the pt_no value is inserted.
            Me.WriteUTF8ResourceString(__w, 602, 13034, True)
            ' pt_no goes through the same request lookup and JavaScript escaping as CallFrom.
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("pt_no")))
            Me.WriteUTF8ResourceString(__w, 13636, 1074, True)
            ' Child 9, the main.css link, is written at this point in the output, between the
            ' 1074-long resource slice and the closing text below.
            parameterContainer.Controls(9).RenderControl(__w)
            __w.Write("');" & vbCrLf & "            //mywindow.document.write('")
        End Sub

        ''' <summary>
        ''' ScriptManager1 has to be on the page for the UpdateProgress and any other AJAX controls,
        ''' so __BuildControlform1 adds it as the form's first server control.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As New ScriptManager()
            Me.ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden 700x700 iframe. ClientIDMode.Static keeps its client id exactly CallingPageDivs,
        ''' so script can find it by that id whatever naming containers surround it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCallingPageDivs() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("iframe")
            Me.CallingPageDivs = ctrl
            ctrl.ID = "CallingPageDivs"
            ctrl.ClientIDMode = ClientIDMode.Static
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("style", "display: none;" & vbCrLf & "            width: 700px; height: 700px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Template body for divLoadMessage; it runs each time the progress template is
        ''' instantiated into a container and adds one static Processing.. Please Wait... block.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""divLoadStatus"">" & vbCrLf & "                        Processing.. Please Wait...</div>" & vbCrLf & "                "))
        End Sub

        ''' <summary>
        ''' UpdateProgress shows its template while an asynchronous postback is in progress. The
        ''' template is supplied through CompiledTemplateBuilder, so its content is built only when
        ''' the template is instantiated, not during tree construction.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            Me.divLoadMessage = ctrl
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control13))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        ''' <summary>
        ''' Title bar div whose visible text reads Previous Bill.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivPatientTitle() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divPatientTitle = ctrl
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("class", "TitleDisplay")
            ctrl.ID = "divPatientTitle"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                Previous Bill" & vbCrLf & "            "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Patient ID box that accepts at most 10 characters. Each keypress is passed to the client
        ''' function ValidAlphabet, and a false return from it cancels that keystroke.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtSearchPatientID() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSearchPatientID = ctrl
            ctrl.ID = "txtSearchPatientID"
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("class", "AppSearchText")
            ctrl.MaxLength = 10
            ctrl.Name = "txtPatientID"
            attributes.SetAttribute("onkeypress", "return ValidAlphabet(event);")
            attributes.SetAttribute("placeholder", "PatientID")
            attributes.SetAttribute("type", "text")
            Return ctrl
        End Function

        ''' <summary>
        ''' From-date box, first in tab order. txtTDate follows at tabindex 2, the Word and Excel
        ''' buttons take 3 and 4, and the OP, IP, Pharmacy and Billing checkboxes take 5 to 8.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtFDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtFDate = ctrl
            ctrl.ID = "txtFDate"
            ctrl.Name = "txtFDate"
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("tabindex", "1")
            attributes.SetAttribute("type", "text")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtTDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtTDate = ctrl
            ctrl.ID = "txtTDate"
            ctrl.Name = "txtTDate"
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("tabindex", "2")
            attributes.SetAttribute("type", "text")
            Return ctrl
        End Function

        ''' <summary>
        ''' OP checkbox. It is checked by default, like the IP, Pharmacy and Billing boxes, so the
        ''' page first renders with all four ticked.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkOP() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            Me.chkOP = ctrl
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("class", "chk1 checkboxStyle")
            attributes.SetAttribute("type", "checkbox")
            ctrl.ID = "chkOP"
            attributes.SetAttribute("tabindex", "5")
            attributes.SetAttribute("style", "top: -2px!important")
            ctrl.Checked = True
            Return ctrl
        End Function

        ''' <summary>
        ''' Span wrapping chkOP with the OP caption after it. The text attribute is written as a
        ''' plain HTML attribute on the span; the visible caption comes from the trailing literal.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblOP() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("span")
            Me.lblOP = ctrl
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("class", " ")
            ctrl.ID = "lblOP"
            attributes.SetAttribute("style", "/* margin-right: 3px; */padding: 2px 8px; !important")
            attributes.SetAttribute("text", "OP")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim checkBox As HtmlInputCheckBox = Me.__BuildControlchkOP()
            parser.AddParsedSubObject(checkBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                OP"))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkIP() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            Me.chkIP = ctrl
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("class", "chk2 checkboxStyle")
            attributes.SetAttribute("type", "checkbox")
            ctrl.ID = "chkIP"
            attributes.SetAttribute("tabindex", "6")
            attributes.SetAttribute("style", "top: -2px!important")
            ctrl.Checked = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblIP() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("span")
            Me.lblIP = ctrl
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("class", " ")
            ctrl.ID = "lblIP"
            attributes.SetAttribute("style", "/* margin-right: 3px; */padding: 2px 13px; !important;")
            attributes.SetAttribute("text", "IP")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim checkBox As HtmlInputCheckBox = Me.__BuildControlchkIP()
            parser.AddParsedSubObject(checkBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    IP"))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkPhar() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            Me.chkPhar = ctrl
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("class", "chk3 checkboxStyle")
            attributes.SetAttribute("type", "checkbox")
            ctrl.ID = "chkPhar"
            attributes.SetAttribute("tabindex", "7")
            attributes.SetAttribute("style", "top: -2px!important")
            ctrl.Checked = True
            Return ctrl
        End Function

        ''' <summary>
        ''' Unlike the OP, IP and Billing spans, this one sets no text attribute; its caption comes
        ''' only from the trailing Pharmacy literal.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblPhar() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("span")
            Me.lblPhar = ctrl
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("class", " ")
            ctrl.ID = "lblPhar"
            attributes.SetAttribute("style", " margin-right: 4px; padding: 2px 10px; !important;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim checkBox As HtmlInputCheckBox = Me.__BuildControlchkPhar()
            parser.AddParsedSubObject(checkBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Pharmacy "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkBill() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            Me.chkBill = ctrl
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("class", "chk4 checkboxStyle")
            attributes.SetAttribute("type", "checkbox")
            ctrl.ID = "chkBill"
            attributes.SetAttribute("tabindex", "8")
            attributes.SetAttribute("style", "top: -2px!important")
            ctrl.Checked = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblBill() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("span")
            Me.lblBill = ctrl
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("class", " ")
            ctrl.ID = "lblBill"
            attributes.SetAttribute("style", " margin-right: 5px; padding: 2px 13px; !important;")
            attributes.SetAttribute("text", "Billing")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim checkBox As HtmlInputCheckBox = Me.__BuildControlchkBill()
            parser.AddParsedSubObject(checkBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            Billing"))
            Return ctrl
        End Function

        ''' <summary>
        ''' ApplyStyleSheetSkin runs before the other settings, so any theme skin values for this
        ''' ImageButton are overwritten by the explicit properties that follow. The image path
        ''' starts with ~, so it resolves from the application root.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlimgbtnword() As ImageButton
            Dim ctrl As New ImageButton()
            Me.imgbtnword = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "imgbtnword"
            ctrl.TabIndex = 3S
            ctrl.ImageUrl = "~/img/word32.png"
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("class", "NewButton")
            attributes.SetAttribute("alt", "word")
            ctrl.ToolTip = "Export To Word"
            ctrl.AlternateText = "Word Export"
            attributes.SetAttribute("Style", " width: 18px; height: 18px; ")
            Return ctrl
        End Function

        ''' <summary>
        ''' Same pattern as the Word button. TabIndex 4S is a Short literal, matching the type of
        ''' the TabIndex property.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnXls() As ImageButton
            Dim ctrl As New ImageButton()
            Me.btnXls = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnXls"
            ctrl.TabIndex = 4S
            ctrl.ImageUrl = "~/img/Excel32.png"
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("class", "NewButton")
            attributes.SetAttribute("alt", "excel")
            ctrl.ToolTip = "Export To Excel"
            ctrl.AlternateText = "Excel Export"
            attributes.SetAttribute("Style", " width: 18px; height: 18px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Submit-type button, so clicking it posts form1 back to the server; accesskey R matches
        ''' the Alt+R caption.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnSearch() As HtmlButton
            Dim ctrl As New HtmlButton()
            Me.btnSearch = ctrl
            ctrl.ID = "btnSearch"
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("accesskey", "R")
            attributes.SetAttribute("class", "NewButton")
            attributes.SetAttribute("style", " width: 100px;height:30px;" & vbCrLf & "                                 float: left; ")
            attributes.SetAttribute("type", "submit")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Search[Alt+R]" & vbCrLf & "                            "))
            Return ctrl
        End Function

        ''' <summary>
        ''' A type=button element does not submit form1 by itself; accesskey C matches the Alt+c
        ''' caption.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnClear() As HtmlButton
            Dim ctrl As New HtmlButton()
            Me.btnClear = ctrl
            ctrl.ID = "btnClear"
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("accesskey", "C")
            attributes.SetAttribute("class", "NewButton")
            attributes.SetAttribute("style", "width: 100px;height:30px;" & vbCrLf & "                               float: left;")
            attributes.SetAttribute("type", "button")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Clear[Alt+c]" & vbCrLf & "                            "))
            Return ctrl
        End Function

        ''' <summary>
        ''' The hidden inputs hdnBanner, hdnFDate, hdnTDate, hdnType and hdnPtNo post their values
        ''' with form1, and server code reads them through the matching inherited members.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnBanner() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnBanner = ctrl
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("type", "hidden")
            ctrl.ID = "hdnBanner"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnFDate() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnFDate = ctrl
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("type", "hidden")
            ctrl.ID = "hdnFDate"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnTDate() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnTDate = ctrl
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("type", "hidden")
            ctrl.ID = "hdnTDate"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnType() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnType = ctrl
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("type", "hidden")
            ctrl.ID = "hdnType"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnPtNo() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnPtNo = ctrl
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("type", "hidden")
            ctrl.ID = "hdnPtNo"
            Return ctrl
        End Function

        ''' <summary>
        ''' Search panel, with resource slices and inline literals interleaved with the input
        ''' controls in on-screen order. The slice offsets chain on from 14710: 14710+548 = 15258,
        ''' +294 = 15552, +449 = 16001, +492 = 16493, +546 = 17039 and +440 = 17479. That last value
        ''' is where __BuildControlform1 continues.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlAppSearch() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.AppSearch = ctrl
            ctrl.ID = "AppSearch"
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("style", "width:100%;box-sizing:border-box;background-color:rgb(240,240,240);color:black")
            attributes.SetAttribute("class", "LGBorder")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14710, 548, True))
            Dim searchPatientId As HtmlInputText = Me.__BuildControltxtSearchPatientID()
            parser.AddParsedSubObject(searchPatientId)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15258, 294, True))
            Dim fromDate As HtmlInputText = Me.__BuildControltxtFDate()
            parser.AddParsedSubObject(fromDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                    To" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                          "))
            Dim toDate As HtmlInputText = Me.__BuildControltxtTDate()
            parser.AddParsedSubObject(toDate)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15552, 449, True))
            Dim opLabel As HtmlGenericControl = Me.__BuildControllblOP()
            parser.AddParsedSubObject(opLabel)
            parser.AddParsedSubObject(New LiteralControl(" " & vbCrLf & "                                    " & vbCrLf & "                                         "))
            Dim ipLabel As HtmlGenericControl = Me.__BuildControllblIP()
            parser.AddParsedSubObject(ipLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    " & vbCrLf & "                                         " & vbCrLf & "                                  "))
            Dim pharmacyLabel As HtmlGenericControl = Me.__BuildControllblPhar()
            parser.AddParsedSubObject(pharmacyLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                  " & vbCrLf & "                                          "))
            Dim billLabel As HtmlGenericControl = Me.__BuildControllblBill()
            parser.AddParsedSubObject(billLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16001, 492, True))
            Dim wordButton As ImageButton = Me.__BuildControlimgbtnword()
            parser.AddParsedSubObject(wordButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim excelButton As ImageButton = Me.__BuildControlbtnXls()
            parser.AddParsedSubObject(excelButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16493, 546, True))
            Dim searchButton As HtmlButton = Me.__BuildControlbtnSearch()
            parser.AddParsedSubObject(searchButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                                </td>" & vbCrLf & "                                      <td>" & vbCrLf & "                                                     "))
            Dim clearButton As HtmlButton = Me.__BuildControlbtnClear()
            parser.AddParsedSubObject(clearButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim bannerHidden As HtmlInputHidden = Me.__BuildControlhdnBanner()
            parser.AddParsedSubObject(bannerHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim fromDateHidden As HtmlInputHidden = Me.__BuildControlhdnFDate()
            parser.AddParsedSubObject(fromDateHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim toDateHidden As HtmlInputHidden = Me.__BuildControlhdnTDate()
            parser.AddParsedSubObject(toDateHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim typeHidden As HtmlInputHidden = Me.__BuildControlhdnType()
            parser.AddParsedSubObject(typeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim patientNoHidden As HtmlInputHidden = Me.__BuildControlhdnPtNo()
            parser.AddParsedSubObject(patientNoHidden)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17039, 440, True))
            Return ctrl
        End Function

        ''' <summary>
        ''' Bordered div that, as built here, holds only whitespace; any later content reaches it
        ''' through the divPatientGrid member or client script.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivPatientGrid() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divPatientGrid = ctrl
            ctrl.ID = "divPatientGrid"
            Dim attributes As IAttributeAccessor = ctrl
            attributes.SetAttribute("style", "width:100%;box-sizing:border-box;margin-top:3px;")
            attributes.SetAttribute("class", "LGBorder")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                " & vbCrLf & "            "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Form layout in order: ScriptManager1, the hidden iframe, divLoadMessage, the resource
        ''' slice at 17479, the title bar, then the PatientSearchDiv wrapper holding AppSearch and
        ''' divPatientGrid. The slice is 543 long and ends at 18022, where __BuildControlTree's
        ''' slice begins.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim ctrl As New HtmlForm()
            Me.form1 = ctrl
            ctrl.ID = "form1"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Dim scriptManager As ScriptManager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "  " & vbCrLf & "    <div id=""PGBorder"">" & vbCrLf & "        "))
            Dim callingPage As HtmlGenericControl = Me.__BuildControlCallingPageDivs()
            parser.AddParsedSubObject(callingPage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim loadMessage As UpdateProgress = Me.__BuildControldivLoadMessage()
            parser.AddParsedSubObject(loadMessage)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17479, 543, True))
            Dim patientTitle As HtmlGenericControl = Me.__BuildControldivPatientTitle()
            parser.AddParsedSubObject(patientTitle)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "           " & vbCrLf & "        <div id=""PatientSearchDiv""  style=""padding: 10px;margin-top: 3px;border: 1px rgb(208, 210, 211)  inset;width:100%;box-sizing:border-box;"">" & vbCrLf & "    " & vbCrLf & "       " & vbCrLf & "            " & vbCrLf & "            "))
            Dim appSearchDiv As HtmlGenericControl = Me.__BuildControlAppSearch()
            parser.AddParsedSubObject(appSearchDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim patientGrid As HtmlGenericControl = Me.__BuildControldivPatientGrid()
            parser.AddParsedSubObject(patientGrid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            " & vbCrLf & "            " & vbCrLf & "            " & vbCrLf & "            " & vbCrLf & "        </div>" & vbCrLf & "                       " & vbCrLf & "    </div>" & vbCrLf & "    "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the whole page: it sets page options, then adds the DOCTYPE and html opening, the
        ''' head, a 7538-long resource slice starting at 18022, form1 and the closing body and html
        ''' tags.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As insurance_billview_aspx)
            ' With event validation off, postback and callback arguments are not checked against
            ' the values registered during rendering.
            __ctrl.EnableEventValidation = False
            ' Culture is initialized before any child control is built, so culture settings are
            ' already in place for the rest of the tree construction.
            Me.InitializeCulture()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            Dim head As HtmlHead = Me.__BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18022, 7538, True))
            Dim form As HtmlForm = Me.__BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' Builds the control tree for each instance. The resource pointer must be set before
        ''' __BuildControlTree, because its builders and __Render__control2 read slices from that
        ''' resource. The file dependencies are added once the tree is built.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        ''' <summary>
        ''' Returns a constant, so every instance reports the same type hash to the page framework.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1999436366
        End Function

        ''' <summary>
        ''' Passes the request straight to the base Page processing pipeline, which runs the page
        ''' life cycle including FrameworkInitialize.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
