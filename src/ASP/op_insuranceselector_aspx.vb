' Builds and renders an insurance selection page. The page has a head with stylesheets and inline
' script, and a form that holds a ScriptManager, an UpdatePanel, and a hidden button outside the
' panel. The panel holds hidden state fields, add and deselect buttons, and a Repeater that lists
' insurance rows. FrameworkInitialize drives the build: it points the page at the shared string
' resource, builds the control tree top-down through the __BuildControl functions, then registers
' file dependencies and turns on request validation. Long markup and script come from consecutive
' slices of that resource, and the head's custom render method interleaves those slices with
' JavaScript-encoded request values. Repeater rows get their text and hidden values in DataBinding
' handlers that read named columns from each item's DataItem.
Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Partial Public Class op_insuranceselector_aspx
        Inherits Global.OP_Default
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared by every instance in the application domain. The first constructor call loads the
        ''' string resource and the dependency list, and this flag lets later instances skip that
        ''' work.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's string resource. Each WriteUTF8ResourceString and
        ''' CreateResourceBasedLiteralControl call reads one slice of it by offset and length.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped dependency list for the .aspx and its code-behind. It is registered again on
        ''' every request in FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/OP/InsuranceSelector.aspx"
            ' Only the first construction fills the shared fields. Later ones reuse them, so the
            ' resource is read once per application domain.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' VB array bounds are upper bounds, so New String(1) gives exactly two slots,
                ' indexes 0 and 1, for the two paths below.
                Dim dependencies As String() = New String(1) {}
                dependencies(0) = "~/OP/InsuranceSelector.aspx"
                dependencies(1) = "~/OP/InsuranceSelector.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' This sits outside the one-time block, so it is applied on every construction.
            ' Server.ScriptTimeout is measured in seconds.
            Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                ' False means handler methods are not wired up by name. Page events reach code
                ' only through explicit Handles or AddHandler.
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlMeta
            ' Becomes child 0 of the head, so __Render__control2 writes it first.
            Dim meta As New HtmlMeta()
            CType(meta, IAttributeAccessor).SetAttribute("http-equiv", "Content-Type")
            meta.Content = "text/html; charset=utf-8"
            Return meta
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlTitle
            Dim title As New HtmlTitle()
            ' The title text is a literal child, so the rendered tag reads "Insurance Selection".
            Dim parser As IParserAccessor = title
            parser.AddParsedSubObject(New LiteralControl("Insurance Selection"))
            Return title
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            ' The browser resolves this relative href against the page URL under OP, so ../
            ' reaches a folder beside OP.
            link.Href = "../css/EMRStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/OPStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            ' The head is built as a server control so its children can be reached by index in the
            ' custom render method.
            Dim head As New HtmlHead("head")
            Dim meta As HtmlMeta = Me.__BuildControl__control3()
            Dim title As HtmlTitle
            Dim styleLink As HtmlLink, recordLink As HtmlLink, opLink As HtmlLink, jqueryLink As HtmlLink
            ' The add order fixes the Controls indexes: meta 0, title 1, the three site
            ' stylesheets 2 to 4, and the jQuery UI stylesheet 5. __Render__control2 renders by
            ' these indexes, so reordering or inserting a child changes what it emits.
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(meta)
            title = Me.__BuildControl__control4()
            parser.AddParsedSubObject(title)
            styleLink = Me.__BuildControl__control5()
            parser.AddParsedSubObject(styleLink)
            recordLink = Me.__BuildControl__control6()
            parser.AddParsedSubObject(recordLink)
            opLink = Me.__BuildControl__control7()
            parser.AddParsedSubObject(opLink)
            jqueryLink = Me.__BuildControl__control8()
            parser.AddParsedSubObject(jqueryLink)
            ' Replaces default child rendering with __Render__control2, which mixes the head's
            ' children with resource text and request values.
            head.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
            Return head
        End Function

        ''' <summary>
        ''' Writes the head contents in a fixed sequence of children, resource slices and encoded
        ''' request values. Control index, resource offset and literal order must all stay in step.
        ''' </summary>
        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            ' The resource slices are consecutive. 0+445=445, 445+3503=3948, 3948+4731=8679,
            ' 8679+4856=13535 and 13535+2804=16339, and the header template and form literal
            ' continue from there. Changing one length shifts every later offset.
            Me.WriteUTF8ResourceString(__w, 0, 445, True)
            ' The jQuery UI stylesheet is written only after the first resource slice, not
            ' together with the other links.
            parameterContainer.Controls(5).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 445, 3503, True)
            ' Request(key) searches the query string, form, cookies and server variables.
            ' JavaScriptStringEncode escapes quotes, backslashes and control characters so the
            ' value stays inside the surrounding quoted script literal. A missing key yields
            ' Nothing, which encodes to an empty string.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("ptno")))
            Me.WriteUTF8ResourceString(__w, 3948, 4731, True)
            ' The module value closes into a comparison with 'IP'. When it matches, the script
            ' copies ptno, mhcode, docode, ipno and Callfrom into hidden inputs looked up by ID.
            ' ptno goes into hidpatno, not hidptno.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("module")))
            ' Each written fragment closes the previous quoted literal and opens the next
            ' assignment. The literal text and the encoded values must alternate exactly as
            ' written here.
            __w.Write("' == 'IP') {" & vbCrLf & "                                                   $('#hidpatno').val('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("ptno")))
            __w.Write("');" & vbCrLf & "                                                   $(""#hidmhcode"").val('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("mhcode")))
            __w.Write("');" & vbCrLf & "                                                   $(""#hiddocode"").val('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("docode")))
            __w.Write("');" & vbCrLf & vbCrLf & "                                                   $('#hidipno').val('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("ipno")))
            __w.Write("');" & vbCrLf & "                                                   $('#hidCallfrom').val('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("Callfrom")))
            ' The same five assignments appear a second time, with different indentation, after
            ' this slice. Changing a request key or a hidden input ID means editing both blocks.
            Me.WriteUTF8ResourceString(__w, 8679, 4856, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("module")))
            __w.Write("' == 'IP') {" & vbCrLf & "                                   $('#hidpatno').val('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("ptno")))
            __w.Write("');" & vbCrLf & "                                   $(""#hidmhcode"").val('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("mhcode")))
            __w.Write("');" & vbCrLf & "                                   $(""#hiddocode"").val('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("docode")))
            __w.Write("');" & vbCrLf & vbCrLf & "                                   $('#hidipno').val('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("ipno")))
            __w.Write("');" & vbCrLf & "                                   $('#hidCallfrom').val('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("Callfrom")))
            ' The last head slice ends at 13535+2804=16339, which is exactly where the Repeater
            ' header slice begins.
            Me.WriteUTF8ResourceString(__w, 13535, 2804, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlscriptmanger() As ScriptManager
            ' The ScriptManager must appear in the tree before any UpdatePanel. form1 keeps that
            ' order by adding it first.
            Dim manager As New ScriptManager()
            scriptmanger = manager
            manager.ID = "scriptmanger"
            Return manager
        End Function

        ''' <summary>
        ''' Each hidden-field builder follows the same pattern. It stores the control in the page
        ''' field of the same name for code-behind use, sets TemplateControl, forces type=hidden and
        ''' fixes the ID. The value then round-trips through posted form data.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidptno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidptno = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidptno"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhiddocode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hiddocode = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hiddocode"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidvscslno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidvscslno = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidvscslno"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidmhcode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidmhcode = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            ' hidmhcode, together with hiddocode, hidipno, hidCallfrom and hidpatno, is a selector
            ' target of the head script. The IDs render unchanged because no naming container sits
            ' between these inputs and the page.
            hidden.ID = "hidmhcode"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidinsslno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidinsslno = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidinsslno"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPrevinsslno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidPrevinsslno = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidPrevinsslno"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidEditInsslno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidEditInsslno = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidEditInsslno"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHidsccode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Hidsccode = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "Hidsccode"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidipno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidipno = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidipno"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidCallfrom() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidCallfrom = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidCallfrom"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidpatno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidpatno = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Renaming this ID breaks both $('#hidpatno') assignments in the head script.
            hidden.ID = "hidpatno"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdincode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdincode = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdincode"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnInsurance() As HtmlButton
            ' Both buttons use type=button, so clicking them never submits the form by browser
            ' default. Any action has to come from client script.
            Dim button As New HtmlButton()
            btnInsurance = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButtonConsoleL")
            button.ID = "btnInsurance"
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            CType(button, IAttributeAccessor).SetAttribute("title", "Add Insurance")
            CType(button, IAttributeAccessor).SetAttribute("style", "cursor: pointer;margin-top:4px;margin-left:1%")
            CType(button, IAttributeAccessor).SetAttribute("accesskey", "G")
            Dim parser As IParserAccessor = button
            ' The image and label are one literal child, not separate controls, so they cannot be
            ' reached from code.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <img class="""" src=""../img/Insurance.png"" style=""width: 14px"" />Add Insurance" & vbCrLf & "                        "))
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnremInsurance() As HtmlButton
            Dim button As New HtmlButton()
            btnremInsurance = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButtonConsoleL")
            button.ID = "btnremInsurance"
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            CType(button, IAttributeAccessor).SetAttribute("title", "Deselect Insurance")
            CType(button, IAttributeAccessor).SetAttribute("style", "cursor: pointer;margin-top:4px")
            CType(button, IAttributeAccessor).SetAttribute("accesskey", "G")
            Dim parser As IParserAccessor = button
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <img class="""" src=""../img/Clear.png"" style=""width: 14px"" />Deselect Insurance" & vbCrLf & "                        "))
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The header template is a single resource slice from 16339 to 18125 (16339+1786). It
            ' is created once per DataBind, before any rows.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16339, 1786, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As DataBoundLiteralControl
            ' (2, 1) means two static strings and one bound slot. They render as static 0, bound
            ' 0, static 1, wrapping the row number into the first cell.
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                <body>" & vbCrLf & "                                    <tr>" & vbCrLf & "                                          <td class=""TAL"">   " & vbCrLf & "                                                  ")
            literal.SetStaticString(1, "                                     " & vbCrLf & "                                          ")
            ' The bound slot is filled only when the Repeater's DataBind raises DataBinding on
            ' this control.
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control12
            Return literal
        End Function

        Public Sub __DataBind__control12(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            ' ItemIndex is zero-based, so the first row shows 1 and the tenth shows 10.
            target.SetDataBoundString(0, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlInputRadioButton
            ' Disabled inputs are left out of form posts, so this radio never submits a value. It
            ' is also hidden through style.
            Dim radio As New HtmlInputRadioButton()
            radio.TemplateControl = Me
            CType(radio, IAttributeAccessor).SetAttribute("class", "radsel")
            CType(radio, IAttributeAccessor).SetAttribute("type", "radio")
            CType(radio, IAttributeAccessor).SetAttribute("style", "visibility:hidden;")
            radio.Disabled = True
            ' RepeaterItem is a naming container, so each row's radselect gets its own prefixed
            ' client id.
            radio.ID = "radselect"
            Return radio
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            ' The label ids in these static strings are plain text and are not rewritten per row,
            ' so every row carries the same ids.
            literal.SetStaticString(0, vbCrLf & "                                     " & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""TAL EnableSelection"">" & vbCrLf & "                                        <label id=""lbltpa"">")
            literal.SetStaticString(1, "</label>" & vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control14
            Return literal
        End Function

        Public Sub __DataBind__control14(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Convert.ToString returns an empty string for Nothing and DBNull, so a missing
            ' TPA_NAME shows an empty label instead of failing.
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("TPA_NAME"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            ' Like the other row hidden inputs, this ID is made unique per row by the RepeaterItem
            ' naming container.
            hidden.ID = "hdninsslno"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            ' The value is set only during data binding. On later postbacks it comes back from the
            ' posted form data.
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control15
            Return hidden
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Each row's hidden input carries that row's INS_SLNO, so client code can find the
            ' record behind a row. SC_CODE, IN_CODE and PO_CODE follow the same way below.
            target.Value = Convert.ToString(container.DataItem("INS_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            hidden.ID = "rpthdnsccode"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control16
            Return hidden
        End Function

        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("SC_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            hidden.ID = "rpthdnincode"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control17
            Return hidden
        End Function

        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("IN_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            hidden.ID = "rpthdnpocode"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control18
            Return hidden
        End Function

        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("PO_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As DataBoundLiteralControl
            ' (6, 5) gives six static strings interleaved with five bound slots: static 0, bound
            ' 0, and so on through bound 4 and static 5. Static 5 closes the row and adds the edit
            ' image.
            Dim literal As New DataBoundLiteralControl(6, 5)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                        </td>                                  " & vbCrLf & "                                        <td class=""TAL EnableSelection"">" & vbCrLf & "                                          <label id=""lblinsurance"" >")
            literal.SetStaticString(1, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""TAL EnableSelection"">" & vbCrLf & "                                         <label id=""lblpolicy"" >")
            literal.SetStaticString(2, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""TAL EnableSelection"">" & vbCrLf & "                                    <label id=""lblpolicyno"" >")
            literal.SetStaticString(3, "</label>" & vbCrLf & "                                        </td>  " & vbCrLf & "                                         <td class=""TAL EnableSelection"">" & vbCrLf & "                                    <label id=""lblexpdate"">")
            literal.SetStaticString(4, "</label>" & vbCrLf & "                                        </td>  " & vbCrLf & "                                         <td class=""TAL EnableSelection"">" & vbCrLf & "                                    <label id=""lblstatus"" >")
            literal.SetStaticString(5, "</label>" & vbCrLf & "                                        </td>  " & vbCrLf & "                                        <td class=""notdocview"">  " & vbCrLf & "                                        <img alt="""" src=""../Img/Edit.png"" title=""Edit"" id=""imgViewIns"" class=""NewButton imgDocView nd""/>                                                                " & vbCrLf & "                                           </td>                       " & vbCrLf & "                                    </tr>" & vbCrLf & "                                </body>" & vbCrLf & "                            ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control19
            Return literal
        End Function

        Public Sub __DataBind__control19(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Slot order matches label order: INC_DESC fills lblinsurance, POC_NAME lblpolicy,
            ' INS_POLICYNO lblpolicyno, IND_PTO lblexpdate and stat lblstatus.
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("INC_DESC"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(container.DataItem("POC_NAME"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, Convert.ToString(container.DataItem("INS_POLICYNO"), CultureInfo.CurrentCulture))
            ' Conversion uses CurrentCulture, so a non-string IND_PTO renders in the culture set
            ' up by InitializeCulture.
            target.SetDataBoundString(3, Convert.ToString(container.DataItem("IND_PTO"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(4, Convert.ToString(container.DataItem("stat"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As Control)
            ' The item template is built once per row. Its add order is the row's markup order:
            ' index cell, radio, TPA label, four hidden inputs, then the remaining cells.
            Dim indexLiteral As DataBoundLiteralControl = Me.__BuildControl__control12()
            Dim selectRadio As HtmlInputRadioButton
            Dim tpaLiteral As DataBoundLiteralControl
            Dim insSlnoHidden As HtmlInputHidden, scCodeHidden As HtmlInputHidden, inCodeHidden As HtmlInputHidden, poCodeHidden As HtmlInputHidden
            Dim detailLiteral As DataBoundLiteralControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(indexLiteral)
            selectRadio = Me.__BuildControl__control13()
            parser.AddParsedSubObject(selectRadio)
            tpaLiteral = Me.__BuildControl__control14()
            parser.AddParsedSubObject(tpaLiteral)
            insSlnoHidden = Me.__BuildControl__control15()
            parser.AddParsedSubObject(insSlnoHidden)
            ' The plain literals between the hidden inputs only add whitespace and do not affect
            ' layout.
            parser.AddParsedSubObject(New LiteralControl("                                        " & vbCrLf & "                                        "))
            scCodeHidden = Me.__BuildControl__control16()
            parser.AddParsedSubObject(scCodeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                          "))
            inCodeHidden = Me.__BuildControl__control17()
            parser.AddParsedSubObject(inCodeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                          "))
            poCodeHidden = Me.__BuildControl__control18()
            parser.AddParsedSubObject(poCodeHidden)
            detailLiteral = Me.__BuildControl__control19()
            parser.AddParsedSubObject(detailLiteral)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The footer writes the closing table tag after every row has rendered.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </table>" & vbCrLf & "                            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrptinsurancelist() As Repeater
            Dim list As New Repeater()
            rptinsurancelist = list
            list.TemplateControl = Me
            ' The templates are invoked for every item on each DataBind, so the builders above run
            ' once per row.
            list.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
            list.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
            list.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control20))
            list.ID = "rptinsurancelist"
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim ptnoHidden As HtmlInputHidden, callfromHidden As HtmlInputHidden, patnoHidden As HtmlInputHidden, incodeHidden As HtmlInputHidden
            Dim addButton As HtmlButton, removeButton As HtmlButton
            Dim list As Repeater
            Dim docodeHidden As HtmlInputHidden, vscslnoHidden As HtmlInputHidden, mhcodeHidden As HtmlInputHidden, insslnoHidden As HtmlInputHidden, prevInsslnoHidden As HtmlInputHidden, editInsslnoHidden As HtmlInputHidden, sccodeHidden As HtmlInputHidden, ipnoHidden As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            ' divErrorMessage is plain markup, not a server control, so only client script can
            ' fill it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "     " & vbCrLf & "    <div>" & vbCrLf & "    <div id=""divErrorMessage""></div>" & vbCrLf & vbCrLf & "    "))
            ptnoHidden = Me.__BuildControlhidptno()
            parser.AddParsedSubObject(ptnoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            docodeHidden = Me.__BuildControlhiddocode()
            parser.AddParsedSubObject(docodeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            vscslnoHidden = Me.__BuildControlhidvscslno()
            parser.AddParsedSubObject(vscslnoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            mhcodeHidden = Me.__BuildControlhidmhcode()
            parser.AddParsedSubObject(mhcodeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "     "))
            insslnoHidden = Me.__BuildControlhidinsslno()
            parser.AddParsedSubObject(insslnoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "      "))
            prevInsslnoHidden = Me.__BuildControlhidPrevinsslno()
            parser.AddParsedSubObject(prevInsslnoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "      "))
            editInsslnoHidden = Me.__BuildControlhidEditInsslno()
            parser.AddParsedSubObject(editInsslnoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "      "))
            sccodeHidden = Me.__BuildControlHidsccode()
            parser.AddParsedSubObject(sccodeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "         "))
            ipnoHidden = Me.__BuildControlhidipno()
            parser.AddParsedSubObject(ipnoHidden)
            parser.AddParsedSubObject(New LiteralControl("  " & vbCrLf & "         "))
            callfromHidden = Me.__BuildControlhidCallfrom()
            parser.AddParsedSubObject(callfromHidden)
            parser.AddParsedSubObject(New LiteralControl("         " & vbCrLf & "         "))
            patnoHidden = Me.__BuildControlhidpatno()
            parser.AddParsedSubObject(patnoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         " & vbCrLf & "         " & vbCrLf & "            "))
            incodeHidden = Me.__BuildControlhdincode()
            parser.AddParsedSubObject(incodeHidden)
            ' This literal opens the grey toolbar div that holds the two buttons. The div is
            ' closed in the literal after the deselect button.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        " & vbCrLf & "        " & vbCrLf & vbCrLf & vbCrLf & "       " & vbCrLf & "                <!--Close Button--->" & vbCrLf & "               " & vbCrLf & "                    <div style=""height:8px; width:100%""></div>" & vbCrLf & "                    <div style=""height:45px; background-color:#ccc"">" & vbCrLf & "                        "))
            addButton = Me.__BuildControlbtnInsurance()
            parser.AddParsedSubObject(addButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            removeButton = Me.__BuildControlbtnremInsurance()
            parser.AddParsedSubObject(removeButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    " & vbCrLf & "                                      " & vbCrLf & "                    </div>" & vbCrLf & "                    <div style=""margin-top:1%"">                              " & vbCrLf & "                        "))
            ' The Repeater sits inside the panel's content template, so an async refresh of upd1
            ' re-renders the list with the hidden fields.
            list = Me.__BuildControlrptinsurancelist()
            parser.AddParsedSubObject(list)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                        </div>" & vbCrLf & "    </div>" & vbCrLf & "    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            ' ControlID is resolved by ID. btnadvsav sits outside upd1 in form1, so this trigger
            ' turns its ServerClick postback into a partial refresh of upd1. Renaming either side
            ' breaks the link.
            trigger.ControlID = "btnadvsav"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim trigger As AsyncPostBackTrigger = Me.__BuildControl__control22()
            __ctrl.Add(trigger)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupd1() As UpdatePanel
            Dim panel As New UpdatePanel()
            upd1 = panel
            ' The UpdatePanel builds its content from this template. The hidden fields, buttons
            ' and Repeater, and the page fields that point to them, exist only once the template
            ' is created.
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control9))
            panel.ID = "upd1"
            ' Triggers are filled while the panel is built, before it joins the form.
            Me.__BuildControl__control21(panel.Triggers)
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnadvsav() As HtmlInputButton
            Dim button As New HtmlInputButton()
            btnadvsav = button
            button.ID = "btnadvsav"
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.Value = "button"
            ' With display:none the button is neither seen nor focusable, so only script can
            ' activate it.
            CType(button, IAttributeAccessor).SetAttribute("style", "display :none ;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim manager As ScriptManager
            Dim panel As UpdatePanel
            Dim saveButton As HtmlInputButton
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            manager = Me.__BuildControlscriptmanger()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            panel = Me.__BuildControlupd1()
            parser.AddParsedSubObject(panel)
            ' The form's resource slice runs from 18125 to 18746 (18125+621) and sits between the
            ' panel and the hidden button.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18125, 621, True))
            saveButton = Me.__BuildControlbtnadvsav()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As op_insuranceselector_aspx)
            ' Culture is set before any control is built, so later CurrentCulture conversions in
            ' the row binding use it.
            InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            ' The doctype and html opening tag are literal text. The head and form controls are
            ' placed between this and the closing literal.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = Me.__BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = Me.__BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The resource pointer must be set before the tree is built, because the
            ' resource-based literals read from it during the build.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Registers the .aspx and code-behind paths for the page's file dependencies.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation for the request collections, so the later Request(...)
            ' reads in the head render are validated when they are accessed.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns a fixed value, so every instance reports the same type hash to the page
            ' framework.
            Return 1101466275
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' Delegates unchanged to the base page pipeline.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
