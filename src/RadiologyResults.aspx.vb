' Builds the control tree and the response markup for a radiology results page, and sets render
' code that wraps that tree in script driven by request parameters. FrameworkInitialize points the
' page at a shared string resource, builds form1 and registers __Render__control1 to draw the
' page. form1 holds, in order, a script manager, a title, a top bar, a tool header, an UpdatePanel
' and a footer. The UpdatePanel holds result containers and hidden inputs, and an asynchronous
' trigger on the hidden btSort button refreshes only that panel. The first constructor call fills
' the shared resource and dependency fields, and every later instance reuses them.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP

    ''' <summary>
    ''' Page type whose builder methods create each control, store it in the same-named member
    ''' inherited from EMR_ReadiologyResult and nest it under its parent. Base-class code can
    ''' therefore reach these controls through those members once FrameworkInitialize has run.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class emr_radiologyresults_aspx
        Inherits Global.EMR_ReadiologyResult

        ''' <summary>
        ''' Set by the first constructor call so that later instances skip reading the resource and
        ''' building the dependency list. These fields are shared by every instance.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the whole string resource. The resource-based literals and WriteUTF8ResourceString
        ''' calls read contiguous slices of it by offset and length. The slices run 0+1210=1210,
        ''' 1210+354=1564, 1564+287=1851 and so on up to 15838+3016=18854, so the offsets depend on
        ''' each other.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped form of the .aspx and code-behind paths, added to every instance in
        ''' FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            ' Gives the page its virtual path under ~/EMR, which is not the src path this class
            ' sits in.
            Me.AppRelativeVirtualPath = "~/EMR/RadiologyResults.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' An array declared with upper bound 1 holds two entries, the markup file and its
                ' code-behind.
                Dim dependencies(1) As String
                dependencies(0) = "~/EMR/RadiologyResults.aspx"
                dependencies(1) = "~/EMR/RadiologyResults.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ScriptTimeout is in seconds, so 30000000 allows about 347 days. It is assigned on
            ' every construction, not only the first.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False stops the framework from binding handlers such as Page_Load by method
        ''' name. Any page event handling has to be attached explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The script manager is added to form1 before the UpdatePanel. UpdatePanel needs a
        ''' ScriptManager earlier in the page to take part in partial postbacks.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim control As New ScriptManager()
            ScriptManager1 = control
            control.ID = "ScriptManager1"
            Return control
        End Function

        ''' <summary>
        ''' The title is a static literal child, so changing it here changes the heading for every
        ''' caller.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltitleDisplay() As HtmlGenericControl
            Dim control As New HtmlGenericControl("div")
            titleDisplay = control
            CType(control, IAttributeAccessor).SetAttribute("class", "TitleDisplay")
            control.ID = "titleDisplay"
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            Radiology Results"))
            Return control
        End Function

        ''' <summary>
        ''' Created empty apart from inline styling. The white text suits the dark top bar it is
        ''' placed in.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlspnDate() As HtmlGenericControl
            Dim control As New HtmlGenericControl("span")
            spnDate = control
            CType(control, IAttributeAccessor).SetAttribute("style", "padding-left: 5px;" & vbCrLf & "                        color: white;")
            control.ID = "spnDate"
            Return control
        End Function

        ''' <summary>
        ''' Same pattern as spnDate: an empty, styled span inside the top bar.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlspnDoctor() As HtmlGenericControl
            Dim control As New HtmlGenericControl("span")
            spnDoctor = control
            CType(control, IAttributeAccessor).SetAttribute("style", "padding-left: 5px; color: white;")
            control.ID = "spnDoctor"
            Return control
        End Function

        ''' <summary>
        ''' Positioned absolutely and hidden with display none, so it takes no space in the top bar
        ''' until it is shown.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivViewVisitDatesRadiology() As HtmlGenericControl
            Dim control As New HtmlGenericControl("div")
            divViewVisitDatesRadiology = control
            control.ID = "divViewVisitDatesRadiology"
            CType(control, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder")
            CType(control, IAttributeAccessor).SetAttribute("style", vbCrLf & "                position: absolute; display: none;")
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Return control
        End Function

        ''' <summary>
        ''' Builds the top bar's children in render order: a literal with the date label, spnDate,
        ''' the doctor label, spnDoctor, resource slice 0..1210, the visit-dates div, then trailing
        ''' whitespace.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivTopBar() As HtmlGenericControl
            Dim control As New HtmlGenericControl("div")
            divTopBar = control
            control.ID = "divTopBar"
            CType(control, IAttributeAccessor).SetAttribute("class", "LeftRedBox RadTopBar")
            CType(control, IAttributeAccessor).SetAttribute("style", "margin-top: -4px; position: relative;" & vbCrLf & "            background-color: rgb(88, 88, 88);")
            Dim dateSpan, doctorSpan, visitDatesDiv As HtmlGenericControl
            Dim parser As IParserAccessor = control
            ' The divTools and divTopBarList elements opened here are plain literal text, not
            ' server controls. Server code cannot reach them by ID.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""divTools"">" & vbCrLf & "                <div id=""divTopBarList"" style=""float: left; cursor: pointer; white-space: nowrap;"">" & vbCrLf & "                    <span style=""color: #E0E0E0; font-weight: normal;"">Date :</span>"))
            dateSpan = __BuildControlspnDate()
            parser.AddParsedSubObject(dateSpan)
            parser.AddParsedSubObject(New LiteralControl(" <span style=""color: #E0E0E0; font-weight: normal;"">" & vbCrLf & "                            Doctor :</span>"))
            doctorSpan = __BuildControlspnDoctor()
            parser.AddParsedSubObject(doctorSpan)
            ' Resource slice starting at offset 0 with length 1210, written between the doctor
            ' span and the visit-dates div.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 1210, True))
            visitDatesDiv = __BuildControldivViewVisitDatesRadiology()
            parser.AddParsedSubObject(visitDatesDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Return control
        End Function

        ''' <summary>
        ''' Floated right inside the tool header and holds only whitespace when built.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivPacs() As HtmlGenericControl
            Dim control As New HtmlGenericControl("div")
            divPacs = control
            control.ID = "divPacs"
            CType(control, IAttributeAccessor).SetAttribute("style", "float: right;")
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Return control
        End Function

        ''' <summary>
        ''' The negative top margin pulls this right-floated block up within the tool header.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivAttachedresult() As HtmlGenericControl
            Dim control As New HtmlGenericControl("div")
            divAttachedresult = control
            control.ID = "divAttachedresult"
            CType(control, IAttributeAccessor).SetAttribute("style", "float: right;margin-right:5px;padding:3px;margin-top: -10px;")
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(New LiteralControl("               " & vbCrLf & "            "))
            Return control
        End Function

        ''' <summary>
        ''' Children are resource slice 1210..1564, then divPacs, then divAttachedresult. Both divs
        ''' float right, so their on-screen order can differ from their order in the markup.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivToolHead() As HtmlGenericControl
            Dim control As New HtmlGenericControl("div")
            divToolHead = control
            control.ID = "divToolHead"
            CType(control, IAttributeAccessor).SetAttribute("class", "RadToolHead")
            CType(control, IAttributeAccessor).SetAttribute("style", "height: 22px; margin-top: 8px; box-shadow: 1px 1px 1px 0px #d6d2d2;")
            Dim pacsDiv, attachedDiv As HtmlGenericControl
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1210, 354, True))
            pacsDiv = __BuildControldivPacs()
            parser.AddParsedSubObject(pacsDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            attachedDiv = __BuildControldivAttachedresult()
            parser.AddParsedSubObject(attachedDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Return control
        End Function

        ''' <summary>
        ''' Built inside the UpdatePanel template. TemplateControl is set to the page so that the
        ''' control resolves against this page although a template creates it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivImpLabResult() As HtmlGenericControl
            Dim control As New HtmlGenericControl("div")
            divImpLabResult = control
            control.TemplateControl = Me
            control.ID = "divImpLabResult"
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Return control
        End Function

        ''' <summary>
        ''' Scrolls vertically when its content overflows. Its outer height and top margin are
        ''' adjusted by the emitted script depending on CallFrom and Page.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLabResult() As HtmlGenericControl
            Dim control As New HtmlGenericControl("div")
            divLabResult = control
            control.TemplateControl = Me
            control.ID = "divLabResult"
            CType(control, IAttributeAccessor).SetAttribute("class", "clsfonsizerad")
            CType(control, IAttributeAccessor).SetAttribute("style", "overflow-y: auto;margin-top:2px;")
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Return control
        End Function

        ''' <summary>
        ''' Hidden inputs created here and in the next few builders sit inside the UpdatePanel, so
        ''' an asynchronous postback carries their values. The print-preview URL in the render
        ''' script reads hidFdte, hidTdte, hddocode and hdnPdCode through jQuery by ID.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidFdte() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            hidFdte = control
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hidFdte"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidTdte() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            hidTdte = control
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hidTdte"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhddocode() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            hddocode = control
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hddocode"
            Return control
        End Function

        ''' <summary>
        ''' Follows the same pattern as hidFdte. Its value is read by the print-preview URL as
        ''' PdCode.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPdCode() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            hdnPdCode = control
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hdnPdCode"
            Return control
        End Function

        ''' <summary>
        ''' Hidden input like the others, placed after hdnPdCode in the template order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnbmcSlno() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            hdnbmcSlno = control
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hdnbmcSlno"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHdnBmcCnt() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            HdnBmcCnt = control
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "HdnBmcCnt"
            Return control
        End Function

        ''' <summary>
        ''' Starts each newly built template with "G" as its value. After a postback, the posted
        ''' value replaces this initial one.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidSortMode() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            hidSortMode = control
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hidSortMode"
            control.Value = "G"
            Return control
        End Function

        ''' <summary>
        ''' Hidden button that is never meant to be seen. It exists so that a ServerClick on it,
        ''' registered as a trigger, refreshes UpdatePanel1 asynchronously.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSort() As HtmlInputButton
            Dim control As New HtmlInputButton()
            btSort = control
            control.TemplateControl = Me
            control.ID = "btSort"
            CType(control, IAttributeAccessor).SetAttribute("type", "button")
            CType(control, IAttributeAccessor).SetAttribute("style", "display: none")
            Return control
        End Function

        ''' <summary>
        ''' Runs whenever the UpdatePanel instantiates its ContentTemplate, with the panel's content
        ''' container passed in. The GroupClass div and line break are static literals. They are
        ''' followed by the two result divs, the seven hidden inputs and btSort, in that order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal container As Control)
            Dim impLabResultDiv As HtmlGenericControl
            Dim sortButton As HtmlInputButton
            Dim labResultDiv As HtmlGenericControl
            Dim fromDate, toDate, doctorCode, pdCode, bmcSlno, bmcCount, sortMode As HtmlInputHidden
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""GroupClass"">" & vbCrLf & "                </div>" & vbCrLf & "                <br>" & vbCrLf & "                "))
            impLabResultDiv = __BuildControldivImpLabResult()
            parser.AddParsedSubObject(impLabResultDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            labResultDiv = __BuildControldivLabResult()
            parser.AddParsedSubObject(labResultDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            fromDate = __BuildControlhidFdte()
            parser.AddParsedSubObject(fromDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            toDate = __BuildControlhidTdte()
            parser.AddParsedSubObject(toDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            doctorCode = __BuildControlhddocode()
            parser.AddParsedSubObject(doctorCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            pdCode = __BuildControlhdnPdCode()
            parser.AddParsedSubObject(pdCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            bmcSlno = __BuildControlhdnbmcSlno()
            parser.AddParsedSubObject(bmcSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            bmcCount = __BuildControlHdnBmcCnt()
            parser.AddParsedSubObject(bmcCount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            sortMode = __BuildControlhidSortMode()
            parser.AddParsedSubObject(sortMode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            sortButton = __BuildControlbtSort()
            parser.AddParsedSubObject(sortButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        End Sub

        ''' <summary>
        ''' Links the ServerClick event of btSort to the panel as an asynchronous postback trigger.
        ''' The control is matched by the string ID, so renaming btSort without changing ControlID
        ''' breaks the trigger.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btSort"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        ''' <summary>
        ''' Adds the single trigger to the collection the UpdatePanel passes in.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal triggers As UpdatePanelTriggerCollection)
            Dim trigger As AsyncPostBackTrigger = __BuildControl__control4()
            triggers.Add(trigger)
        End Sub

        ''' <summary>
        ''' The content template is a delegate to __BuildControl__control2, so the panel's children
        ''' are created when the panel instantiates the template rather than here. The triggers are
        ''' attached after the ID is set.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim control As New UpdatePanel()
            UpdatePanel1 = control
            control.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
            control.ID = "UpdatePanel1"
            __BuildControl__control3(control.Triggers)
            Return control
        End Function

        ''' <summary>
        ''' Fixed to the bottom of the viewport across its full width. Its content is resource slice
        ''' 1564..1851.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivFooterTools() As HtmlGenericControl
            Dim control As New HtmlGenericControl("div")
            divFooterTools = control
            control.ID = "divFooterTools"
            CType(control, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
            CType(control, IAttributeAccessor).SetAttribute("style", "position: fixed;" & vbCrLf & "            bottom: -4px; left: 0px; background-color: #f1f1f1; width: 100%; padding: 10px;" & vbCrLf & "            text-align: right;")
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1564, 287, True))
            Return control
        End Function

        ''' <summary>
        ''' Builds form1's children in render order: the script manager, then an open SummaryDiv
        ''' literal, title, resource slice 1851..2785, top bar, tool header, UpdatePanel, footer,
        ''' and finally a literal that closes SummaryDiv.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim control As New HtmlForm()
            form1 = control
            control.ID = "form1"
            Dim scriptManager As ScriptManager
            Dim titleDiv, topBarDiv, toolHeadDiv As HtmlGenericControl
            Dim updatePanel As UpdatePanel
            Dim footerDiv As HtmlGenericControl
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            scriptManager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""SummaryDiv"" style=""border: none;box-sizing:border-box;width: 100%;padding: 5px;"">" & vbCrLf & "        "))
            titleDiv = __BuildControltitleDisplay()
            parser.AddParsedSubObject(titleDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1851, 934, True))
            topBarDiv = __BuildControldivTopBar()
            parser.AddParsedSubObject(topBarDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            toolHeadDiv = __BuildControldivToolHead()
            parser.AddParsedSubObject(toolHeadDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            updatePanel = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(updatePanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            footerDiv = __BuildControldivFooterTools()
            parser.AddParsedSubObject(footerDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <!-- DivContent End -->" & vbCrLf & "    </div>" & vbCrLf & "    "))
            Return control
        End Function

        ''' <summary>
        ''' InitializeCulture runs before any control is created, so culture settings are in place
        ''' while the tree is built.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal page As emr_radiologyresults_aspx)
            InitializeCulture()
            Dim pageForm As HtmlForm = __BuildControlform1()
            Dim parser As IParserAccessor = page
            ' form1 is the page's first and only parsed child. The render method relies on this
            ' when it renders Controls(0).
            parser.AddParsedSubObject(pageForm)
            ' Replaces default child rendering with __Render__control1. The page's output is
            ' therefore whatever that method writes.
            page.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control1))
        End Sub

        ''' <summary>
        ''' Writes resource slices 2785..18854 back to back, with request values placed inside
        ''' single-quoted script literals between them. Each value goes through
        ''' JavaScriptStringEncode, which escapes quotes and backslashes so the value cannot end its
        ''' literal early. Request(...) looks in the query string, then form, cookies and server
        ''' variables, and the lookup ignores case, so Pt_No and PT_NO read the same value.
        ''' </summary>
        Private Sub __Render__control1(ByVal writer As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(writer, 2785, 5398, True)
            ' CallFrom and Page are compared with "DIS", "DISCHARGE", "Treatment" and "PNS". When
            ' any comparison matches, the emitted script hides the top bar and tool header. A
            ' value such as CallFrom=PNS takes that branch.
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
            writer.Write("' == ""DIS"" || '")
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
            writer.Write("' == ""DISCHARGE"" || '")
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("Page")))
            writer.Write("' == ""Treatment"" || '")
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
            writer.Write("' == ""PNS"") {" & vbCrLf & "                $("".RadTopBar,.RadToolHead"").hide();" & vbCrLf & "                if ('")
            ' InvgStatus is emitted at the start of the nested if inside that branch. The rest of
            ' its condition comes from resource slice 8183..8560.
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("InvgStatus")))
            Me.WriteUTF8ResourceString(writer, 8183, 377, True)
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
            ' When CallFrom is "PR", the script sizes divLabResult to the window height minus 50
            ' pixels. On a 700-pixel window that gives 650.
            writer.Write("' == ""PR"") {" & vbCrLf & "                sHeight = $(window).height();" & vbCrLf & "                $(""#divLabResult"").outerHeight(sHeight - 50);" & vbCrLf & "            }" & vbCrLf & "        }" & vbCrLf & vbCrLf & "        $(document).ready(function () {" & vbCrLf & "            if ('")
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
            writer.Write("' == ""DIS"" || '")
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
            writer.Write("' == ""DISCHARGE"" || '")
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("Page")))
            writer.Write("' == ""Treatment"" || '")
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
            Me.WriteUTF8ResourceString(writer, 8560, 485, True)
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("Page")))
            ' On document ready, Page equal to "Treatment" also pulls divLabResult up with a -19px
            ' top margin.
            writer.Write("' == ""Treatment"") {" & vbCrLf & "                $(""#divLabResult"").css(""margin-top"", ""-19px"");" & vbCrLf & "            }" & vbCrLf & vbCrLf & "            if ('")
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("Page")))
            Me.WriteUTF8ResourceString(writer, 9045, 4767, True)
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("RadFormat")))
            ' When RadFormat is "FormatI", the script shows a parent-window element and points it
            ' at PrintPreview.aspx. The URL is built from PT_NO and VisitNo taken from the
            ' request, together with the current values of hddocode, hidTdte, hidFdte and
            ' hdnPdCode. hidTdte is sent twice, as both VisitDate and Tdate.
            writer.Write("' == ""FormatI"") {" & vbCrLf & "                    window.parent.$(""#divTreatmentprint"").show();" & vbCrLf & "                    window.parent.$(""#divTreatmentprint"").attr(""src"", ""../EMR/PrintPreview.aspx?Page=RADIOLOGY&PT_NO="" + '")
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("PT_NO")))
            writer.Write("' + ""&DoCode="" + $(""#hddocode"").val() + '&VisitNo=' + '")
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("VisitNo")))
            writer.Write("' + '&VisitDate=' + $(""#hidTdte"").val() + '&Tdate=' + $(""#hidTdte"").val() + '&Fdate=' + $(""#hidFdte"").val() + ""&PdCode="" + $('#hdnPdCode').val() + '&RadFormat=' + '")
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("RadFormat")))
            Me.WriteUTF8ResourceString(writer, 13812, 2026, True)
            ' Pt_No is read case-insensitively, so it gives the same value as PT_NO above.
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("Pt_No")))
            Me.WriteUTF8ResourceString(writer, 15838, 3016, True)
            ' Renders form1, the first child, after all the script. The closing body and html tags
            ' follow it, so this method has to produce the whole document around the form.
            parameterContainer.Controls(0).RenderControl(writer)
            writer.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' SetStringResourcePointer has to come before the tree is built, because the
        ''' resource-based literal controls read from that pointer.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            ' Attaches the shared dependency list created in the first constructor call.
            AddWrappedFileDependencies(__fileDependencies)
            ' Marks the request collections for validation. Later reads, including those in the
            ' render method, are checked as they happen.
            Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Returns a constant that is the same for every instance of this page type.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -544874911
        End Function

        ''' <summary>
        ''' Delegates directly to the base class. There is no extra per-request work here.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class

End Namespace

Namespace __ASP

    ''' <summary>
    ''' A private constructor prevents instances. The shared Create method constructs the page type
    ''' directly with New and returns it as Object.
    ''' </summary>
    Friend Class FastObjectFactory_app_web_radiologyresults_aspx_24f97c27

        Private Sub New()
        End Sub

        Public Shared Function Create_ASP_emr_radiologyresults_aspx() As Object
            Return New Global.ASP.emr_radiologyresults_aspx()
        End Function
    End Class

End Namespace
