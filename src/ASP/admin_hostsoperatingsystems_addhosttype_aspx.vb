' Builds the control tree for the admin page that adds a new host type. The tree has a head with a
' stylesheet, scripts and a title, and a form holding a script manager and an AJAX panel. The
' panel holds a required Host Type text box, Save and Cancel links, a validator and a validation
' summary shown as a message box. FrameworkInitialize drives the build: __BuildControlTree adds
' literal markup and server controls to the page in render order, and each container builder nests
' its own children the same way. Every builder stores its control in the matching page field and
' reports it to an optional tracing helper. That helper is found once by reflection and skipped
' when absent.
Imports System.Reflection
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Telerik.Web.UI

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Partial Public Class admin_hostsoperatingsystems_addhosttype_aspx
        Inherits Global.admin_hostsoperatingsystems_addhosttype
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared across all instances; the first constructed page sets it so the dependency list
        ''' is built only once per type.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the wrapped dependency list built in the constructor and reused by
        ''' FrameworkInitialize for every later instance.
        ''' </summary>
        Private Shared __fileDependencies As Object
        ''' <summary>
        ''' Resolved once when the type is first used; stays Nothing when the tracing helper type
        ''' cannot be loaded, which turns every trace call into a no-op.
        ''' </summary>
        Private Shared __PageInspector_SetTraceDataMethod As MethodInfo = __PageInspector_LoadHelper("SetTraceData")

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' The app-relative path ties this instance to its markup file, and the dependency list
            ' below uses the same path.
            Me.AppRelativeVirtualPath = "~/admin/hostsoperatingsystems/addhosttype.aspx"
            ' Only the first instance fills the shared dependency fields; later instances skip
            ' this block and reuse them.
            If Not __initialized Then
                ' Dim (1) gives two slots: the markup file and its code-behind file.
                Dim dependencies(1) As String
                dependencies(0) = "~/admin/hostsoperatingsystems/addhosttype.aspx"
                dependencies(1) = "~/admin/hostsoperatingsystems/addhosttype.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ScriptTimeout is in seconds, so this value gives requests for this page a very long
            ' time limit.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False stops the framework from binding handlers by name, such as Page_Load, so
        ''' page events must be attached some other way.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As LiteralControl
            ' Opening markup before the head, emitted as plain text with no server processing.
            Dim literal As New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf)
            ' Every builder ends with this call, passing the new control to the tracing helper;
            ' nothing happens when the helper is not loaded.
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 223, 68, True})
            Return literal
        End Function

        Private Shared Function __PageInspector_LoadHelper(ByVal helperName As String) As MethodInfo
            ' With throwOnError False, a missing assembly or type gives Nothing instead of an
            ' exception.
            Dim helperType As Type = Type.GetType("Microsoft.WebTools.BrowserLink.Runtime.WebForms.TraceHelpers, Microsoft.WebTools.BrowserLink.Tracing, Version=16.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", False, False)
            If helperType IsNot Nothing Then
                ' GetMethod also returns Nothing when no public method has this name, and the
                ' caller treats that the same as a missing type.
                Return helperType.GetMethod(helperName)
            Else
                Return Nothing
            End If
        End Function

        Private Sub __PageInspector_SetTraceData(ByVal parameters As Object())
            If __PageInspector_SetTraceDataMethod IsNot Nothing Then
                ' The target is Nothing because the helper method is shared; the parameter array
                ' is passed as the method's argument list.
                __PageInspector_SetTraceDataMethod.Invoke(Nothing, parameters)
            End If
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlLink
            Dim link As New HtmlLink()
            ' The ~ prefix is resolved to the application root when the link renders.
            link.Href = "~/App_Themes/stylesheet-8000.css"
            ' HtmlLink has no typed rel or type properties, so they are set through the attribute
            ' accessor.
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Me.__PageInspector_SetTraceData(New Object() {link, Nothing, 327, 81, False})
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "<script type=""text/javascript"" src=""/App_JScript/jquery-3.4.1.min.js""></script>" & vbCrLf & "<script type=""text/javascript"" src=""/App_JScript/cs_library-8692.min.js""></script>" & vbCrLf & "    ")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 408, 171, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlTitle
            ' The title is left empty here, so any title text comes from page code at run time.
            Dim title As New HtmlTitle()
            Me.__PageInspector_SetTraceData(New Object() {title, Nothing, 579, 15, False})
            Return title
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllitHead() As Literal
            Dim control As New Literal()
            ' Saves the control in the page field so page code can write extra head markup into
            ' it.
            litHead = control
            control.ID = "litHead"
            Me.__PageInspector_SetTraceData(New Object() {control, Nothing, 596, 43, False})
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHead1() As HtmlHead
            ' The string passed in is the tag name the head renders with.
            Dim head As New HtmlHead("head")
            Head1 = head
            head.ID = "Head1"
            ' Children added through the parser accessor render in the order they are added:
            ' stylesheet link, scripts, title, then litHead.
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(Me.__BuildControl__control3())
            parser.AddParsedSubObject(Me.__BuildControl__control4())
            parser.AddParsedSubObject(Me.__BuildControl__control5())
            parser.AddParsedSubObject(Me.__BuildControllitHead())
            Me.__PageInspector_SetTraceData(New Object() {head, Nothing, 291, 357, False})
            Return head
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    ")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 648, 14, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "    ")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 694, 6, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadScriptManager1() As RadScriptManager
            Dim manager As New RadScriptManager()
            ' The script manager is added to the form ahead of the AJAX panel, because AJAX
            ' controls need a script manager already on the page.
            RadScriptManager1 = manager
            manager.ID = "RadScriptManager1"
            ' Measured in seconds, so asynchronous postbacks may run for up to an hour before the
            ' client gives up.
            manager.AsyncPostBackTimeout = 3600
            Me.__PageInspector_SetTraceData(New Object() {manager, Nothing, 700, 125, False})
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "    <div id=""outerPageContainer"" class=""outerPageContainer"">" & vbCrLf & "        ")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 825, 72, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "        <div id=""innerPageContainer"" class=""innerPageContainer"" style=""overflow: visible;"">" & vbCrLf & "            <div id=""paddingContainer"" class=""paddingContainer"">" & vbCrLf & "         <div class=""title"">")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 997, 189, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlImage2() As Image
            Dim control As New Image()
            Image2 = control
            ' Applying the theme's stylesheet skin before the explicit properties means the values
            ' set below override any skin values.
            control.ApplyStyleSheetSkin(Me)
            control.ID = "Image2"
            control.ImageUrl = "~/images/black-hosts-os-16.png"
            control.ImageAlign = ImageAlign.Baseline
            Me.__PageInspector_SetTraceData(New Object() {control, Nothing, 1186, 104, False})
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As LiteralControl
            ' Static markup for the panel heading and the table layout, which opens the cell where
            ' Label5 renders.
            Dim literal As New LiteralControl("&nbsp;Add New Host Type</div> " & vbCrLf & "    <div class=""line"" style=""width: 200px;""></div>  " & vbCrLf & "        <table>" & vbCrLf & "             <tr>" & vbCrLf & "                <td>To add a new Host Type, please fill in the details below.<br /><br /><br />" & vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "            <tr>" & vbCrLf & "                <td>" & vbCrLf & "                <table>" & vbCrLf & "                <tr><td>" & vbCrLf & "                    <table>" & vbCrLf & "                        <tr>" & vbCrLf & "                            <td style=""height: 25px; width: 125px;"">")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 1290, 479, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLabel5() As Label
            Dim control As New Label()
            Label5 = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "Label5"
            control.Text = "Host Type"
            Me.__PageInspector_SetTraceData(New Object() {control, Nothing, 1769, 67, False})
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As LiteralControl
            ' The asterisk marks Host Type as required. The markup closes the label cell and opens
            ' the cell for the text box.
            Dim literal As New LiteralControl("<span class=""requiredField"">*</span>" & vbCrLf & "                            </td>" & vbCrLf & "                            <td style=""height: 25px;"">")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 1836, 127, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHostType() As TextBox
            Dim control As New TextBox()
            HostType = control
            control.ApplyStyleSheetSkin(Me)
            ' This ID must stay equal to RequiredFieldValidator1.ControlToValidate, or the
            ' validator cannot find its target.
            control.ID = "HostType"
            control.Width = New Unit(218.0R, UnitType.Pixel)
            ' MaxLength is rendered as the input's maxlength attribute, so the browser stops
            ' typing at 50 characters.
            control.MaxLength = 50
            Me.__PageInspector_SetTraceData(New Object() {control, Nothing, 1963, 85, False})
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    </table>" & vbCrLf & "                </td>" & vbCrLf & "                </tr>" & vbCrLf & "                <tr><td><div class=""line"" style=""margin-bottom: 5px !important;""></div></td></tr>" & vbCrLf & "                <tr><td align=""right"">" & vbCrLf & "                ")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 2048, 299, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As LiteralControl
            ' Becomes the link text because it is added as the LinkButton's only child.
            Dim literal As New LiteralControl("Save")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 2413, 4, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSaveButton() As LinkButton
            ' CausesValidation is left at its default of True, so a Save click runs
            ' RequiredFieldValidator1 before the postback.
            Dim control As New LinkButton()
            SaveButton = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "SaveButton"
            control.CssClass = "stLink2"
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(Me.__BuildControl__control13())
            Me.__PageInspector_SetTraceData(New Object() {control, Nothing, 2347, 87, False})
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "                    ")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 2434, 22, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As LiteralControl
            Dim literal As New LiteralControl("Cancel")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 2549, 6, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCancelButton() As LinkButton
            Dim control As New LinkButton()
            CancelButton = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CancelButton"
            control.CssClass = "stLink2"
            ' Turned off so Cancel can post back even while the Host Type box is empty.
            control.CausesValidation = False
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(Me.__BuildControl__control15())
            Me.__PageInspector_SetTraceData(New Object() {control, Nothing, 2456, 116, False})
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "                    </td></tr>" & vbCrLf & "                </table>" & vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "        </table>" & vbCrLf & "        ")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 2572, 128, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRequiredFieldValidator1() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            RequiredFieldValidator1 = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "RequiredFieldValidator1"
            ' Refers to the text box by its ID string; renaming HostType without changing this
            ' breaks validation.
            control.ControlToValidate = "HostType"
            ' Display None keeps the message out of the page body. It reaches the user only
            ' through ValidationSummary1.
            control.Display = ValidatorDisplay.None
            ' This text is what the summary shows when the box is empty or holds only whitespace.
            control.ErrorMessage = "Host Type is a required field"
            Me.__PageInspector_SetTraceData(New Object() {control, Nothing, 2700, 190, False})
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "        ")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 2890, 10, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlValidationSummary1() As ValidationSummary
            Dim control As New ValidationSummary()
            ValidationSummary1 = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "ValidationSummary1"
            control.Height = New Unit(67.0R, UnitType.Pixel)
            ' With ShowMessageBox True and ShowSummary False, errors appear in a browser alert box
            ' rather than as inline text.
            control.ShowMessageBox = True
            control.ShowSummary = False
            Me.__PageInspector_SetTraceData(New Object() {control, Nothing, 2900, 120, False})
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "            </div>" & vbCrLf & "        ")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 3020, 46, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlMainPanel() As RadAjaxPanel
            ' Everything added to this panel takes part in its asynchronous postbacks, so Save and
            ' Cancel clicks refresh the panel content.
            Dim panel As New RadAjaxPanel()
            MainPanel = panel
            panel.ApplyStyleSheetSkin(Me)
            panel.ID = "MainPanel"
            panel.Width = New Unit(100.0R, UnitType.Percentage)
            panel.Height = New Unit(100.0R, UnitType.Percentage)
            panel.CssClass = "mainPanel"
            ' The add order below is the render order. Literals open and close the table and div
            ' markup around each server control, so moving one call breaks the nesting of the
            ' HTML.
            Dim parser As IParserAccessor = panel
            parser.AddParsedSubObject(Me.__BuildControl__control9())
            parser.AddParsedSubObject(Me.__BuildControlImage2())
            parser.AddParsedSubObject(Me.__BuildControl__control10())
            parser.AddParsedSubObject(Me.__BuildControlLabel5())
            parser.AddParsedSubObject(Me.__BuildControl__control11())
            parser.AddParsedSubObject(Me.__BuildControlHostType())
            parser.AddParsedSubObject(Me.__BuildControl__control12())
            parser.AddParsedSubObject(Me.__BuildControlSaveButton())
            parser.AddParsedSubObject(Me.__BuildControl__control14())
            parser.AddParsedSubObject(Me.__BuildControlCancelButton())
            parser.AddParsedSubObject(Me.__BuildControl__control16())
            ' The validator and summary are added after the table, so they sit inside the panel
            ' and take part in its postbacks.
            parser.AddParsedSubObject(Me.__BuildControlRequiredFieldValidator1())
            parser.AddParsedSubObject(Me.__BuildControl__control17())
            parser.AddParsedSubObject(Me.__BuildControlValidationSummary1())
            parser.AddParsedSubObject(Me.__BuildControl__control18())
            Me.__PageInspector_SetTraceData(New Object() {panel, Nothing, 897, 2192, False})
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    ")
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 3089, 22, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            ' Every postback control on the page lives inside this form, because server controls
            ' that post back must be inside a server form.
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim parser As IParserAccessor = form
            ' The script manager is added before the main panel, which is the order the AJAX panel
            ' needs.
            parser.AddParsedSubObject(Me.__BuildControl__control7())
            parser.AddParsedSubObject(Me.__BuildControlRadScriptManager1())
            parser.AddParsedSubObject(Me.__BuildControl__control8())
            parser.AddParsedSubObject(Me.__BuildControlMainPanel())
            parser.AddParsedSubObject(Me.__BuildControl__control19())
            Me.__PageInspector_SetTraceData(New Object() {form, Nothing, 662, 2456, False})
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 3118, 20, True})
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As admin_hostsoperatingsystems_addhosttype_aspx)
            ' Set before any controls are built, so this page's view state is always encrypted.
            __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Always
            ' Called before the tree is built, so culture settings are in place before any control
            ' is created.
            Me.InitializeCulture()
            Dim parser As IParserAccessor = __ctrl
            ' Top-level order gives doctype and html opening, head, body opening, form, then
            ' closing body and html.
            parser.AddParsedSubObject(Me.__BuildControl__control2())
            parser.AddParsedSubObject(Me.__BuildControlHead1())
            parser.AddParsedSubObject(Me.__BuildControl__control6())
            parser.AddParsedSubObject(Me.__BuildControlform1())
            parser.AddParsedSubObject(Me.__BuildControl__control20())
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base class is initialized first so the page is ready before the control tree is
            ' attached to it.
            MyBase.FrameworkInitialize()
            Me.__BuildControlTree(Me)
            ' Attaches the shared dependency list built in the constructor to this instance.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so later reads of form values, query strings and
            ' cookies are checked for potentially dangerous input.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' A fixed value the framework uses when checking that posted view state belongs to
            ' this page type, so it must not change while view state from older requests may still
            ' arrive.
            Return 247603845
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' Hands the request straight to the base page pipeline, which runs initialization,
            ' events and rendering.
            MyBase.ProcessRequest(context)
        End Sub
    End Class

End Namespace
