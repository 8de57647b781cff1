' Builds the control tree for the patient feedback generation page and serves it through the base
' page PF_PFeedBackGeneration. FrameworkInitialize points the page at a shared string resource and
' then calls __BuildControlTree, which adds the head and then the form. Each builder creates one
' control, stores it in its named field so the base page's code can reach it, and adds it to its
' parent in markup order. Long stretches of static markup are sliced out of the shared resource by
' offset and length instead of being written inline. The resource and the dependency list are
' loaded once, by the first constructor, and shared by every later instance.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class pf_pfeedbackgeneration_aspx
        Inherits Global.PF_PFeedBackGeneration

        ''' <summary>
        ''' Set by the first instance after the resource and dependencies are loaded, so later
        ''' constructors skip that work.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's string resource, read once and handed to SetStringResourcePointer on
        ''' every request so that resource-based literals can slice their markup from it.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped paths of the .aspx file and its code-behind. They are added to each instance so
        ''' a change to either file makes the framework rebuild the page.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            ' Set before ReadStringResource and GetWrappedFileDependencies run, since both resolve
            ' against this page's virtual path.
            Me.AppRelativeVirtualPath = "~/PF/PFeedBackGeneration.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' New String(1) allocates two slots, indexes 0 and 1, one for each path below.
                Dim dependencies As String() = New String(1) {}
                dependencies(0) = "~/PF/PFeedBackGeneration.aspx"
                dependencies(1) = "~/PF/PFeedBackGeneration.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' Sits outside the one-time block, so every construction sets this script timeout, in
            ' seconds, again.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False turns off name-based wiring of handlers such as Page_Load. The base page
        ''' must attach its handlers itself, for example with Handles clauses.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim titleControl As New HtmlTitle()
            Dim parser As IParserAccessor = titleControl
            ' The title text is added as a literal child so it renders between the title tags.
            parser.AddParsedSubObject(New LiteralControl("Patient feed Back Generation"))
            Return titleControl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            ' rel and type go through IAttributeAccessor as plain attributes and are rendered
            ' exactly as given.
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            ' Unlike the two stylesheet links above, this link gets no type attribute.
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim headControl As New HtmlHead("head")
            Dim titleControl As HtmlTitle = __BuildControl__control3()
            Dim styleLink As HtmlLink
            Dim recordLink As HtmlLink
            Dim jqueryLink As HtmlLink
            Dim parser As IParserAccessor = headControl
            parser.AddParsedSubObject(titleControl)
            styleLink = __BuildControl__control4()
            parser.AddParsedSubObject(styleLink)
            recordLink = __BuildControl__control5()
            parser.AddParsedSubObject(recordLink)
            jqueryLink = __BuildControl__control6()
            parser.AddParsedSubObject(jqueryLink)
            ' The rest of the head comes from the resource: offset 0, 16857 characters. The next
            ' slice, in __BuildControl__control8, starts at 16857, so the slices run back to back.
            ' The True flag marks the text as ASCII-only.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 16857, True))
            Return headControl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnType() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' The field is assigned before the ID is set, so the base page refers to this same
            ' instance.
            hdnType = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnType"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnMode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnMode = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnMode"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ' The form adds this manager ahead of the UpdateProgress and UpdatePanel. Those
            ' controls look for a ScriptManager that comes before them on the page.
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' Template body for divLoadMessage. The progress control shows this wait message only
            ' while an asynchronous postback is running.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"">" & vbCrLf & "                    Processing.. Please Wait...</div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim progress As New UpdateProgress()
            divLoadMessage = progress
            ' The delegate defers building the template until the progress control instantiates
            ' it.
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control7))
            progress.ID = "divLoadMessage"
            Return progress
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSpan1() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            Span1 = span
            ' Setting TemplateControl to this page makes the span resolve relative paths and
            ' resources against the page.
            span.TemplateControl = Me
            span.ID = "Span1"
            CType(span, IAttributeAccessor).SetAttribute("class", "UserName")
            CType(span, IAttributeAccessor).SetAttribute("style", "margin-left: 10px; padding-right: 25px;" & vbCrLf & "                                        cursor: default;")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl("Feed Back Type"))
            Return span
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSpan2() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            Span2 = span
            span.TemplateControl = Me
            span.ID = "Span2"
            CType(span, IAttributeAccessor).SetAttribute("class", "UserName")
            CType(span, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 10px;" & vbCrLf & "                                        padding-right: 25px")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl("Date"))
            Return span
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSpan3() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            Span3 = span
            span.TemplateControl = Me
            span.ID = "Span3"
            CType(span, IAttributeAccessor).SetAttribute("class", "UserName")
            CType(span, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 10px;" & vbCrLf & "                                        padding-right: 25px;")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl("Feed Back Form"))
            Return span
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlforms() As DropDownList
            Dim list As New DropDownList()
            ddlforms = list
            list.TemplateControl = Me
            ' The theme's stylesheet skin is applied before the properties below, so those
            ' settings win over the skin.
            list.ApplyStyleSheetSkin(Me)
            list.ID = "ddlforms"
            ' Tab indexes 5 and 6 put the form list ahead of the employee list in keyboard order.
            list.TabIndex = 5S
            CType(list, IAttributeAccessor).SetAttribute("Style", "width: 100%")
            ' Both lists get the Mandatory CSS class.
            list.CssClass = "Mandatory"
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSpan4() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            Span4 = span
            span.TemplateControl = Me
            span.ID = "Span4"
            CType(span, IAttributeAccessor).SetAttribute("class", "UserName")
            CType(span, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 10px;" & vbCrLf & "                                        padding-right: 25px")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl("Assigned To"))
            Return span
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlemployee() As DropDownList
            Dim list As New DropDownList()
            ddlemployee = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "ddlemployee"
            list.TabIndex = 6S
            CType(list, IAttributeAccessor).SetAttribute("Style", "width: 100%")
            list.CssClass = "Mandatory"
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As Control)
            Dim typeSpan As HtmlGenericControl
            Dim dateSpan As HtmlGenericControl
            Dim formSpan As HtmlGenericControl
            Dim formsList As DropDownList
            Dim assignedSpan As HtmlGenericControl
            Dim employeeList As DropDownList
            Dim parser As IParserAccessor = __ctrl
            ' The resource slices here continue the chain: 16857+478=17335, 17335+580=17915,
            ' 17915+1649=19564, 19564+459=20023. Each slice starts where the previous one ends.
            ' Changing one length means shifting every later offset, and the resource text, to
            ' match.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16857, 478, True))
            typeSpan = __BuildControlSpan1()
            parser.AddParsedSubObject(typeSpan)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17335, 580, True))
            dateSpan = __BuildControlSpan2()
            parser.AddParsedSubObject(dateSpan)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17915, 1649, True))
            formSpan = __BuildControlSpan3()
            parser.AddParsedSubObject(formSpan)
            ' These inline literals close the cell before and open the cell that holds each list
            ' or label. Their HTML must stay balanced with the resource slices around them.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 20%; text-align: left;"">" & vbCrLf & "                                    "))
            formsList = __BuildControlddlforms()
            parser.AddParsedSubObject(formsList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 20%; text-align: right;"">" & vbCrLf & "                                    "))
            assignedSpan = __BuildControlSpan4()
            parser.AddParsedSubObject(assignedSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 20%; text-align: left;"">" & vbCrLf & "                                    "))
            employeeList = __BuildControlddlemployee()
            parser.AddParsedSubObject(employeeList)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19564, 459, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel1 = panel
            ' The panel's content comes from __BuildControl__control8. The labels and both
            ' dropdowns therefore live inside the panel and are re-rendered by its partial
            ' postbacks.
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control8))
            panel.ID = "UpdatePanel1"
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim formControl As New HtmlForm()
            form1 = formControl
            formControl.ID = "form1"
            Dim typeHidden As HtmlInputHidden
            Dim modeHidden As HtmlInputHidden
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = formControl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            typeHidden = __BuildControlhdnType()
            parser.AddParsedSubObject(typeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            modeHidden = __BuildControlhdnMode()
            parser.AddParsedSubObject(modeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            manager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            ' SummaryDiv opens here and closes in the literal after the panel, so it wraps the
            ' progress message and the panel.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""SummaryDiv"" style=""min-height: 400px; border: none"">" & vbCrLf & "        "))
            progress = __BuildControldivLoadMessage()
            parser.AddParsedSubObject(progress)
            ' This slice starts at 20023, where the last one in __BuildControl__control8 ended,
            ' and runs 469 characters. It sits between the progress control and the panel.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20023, 469, True))
            panel = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
            Return formControl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As pf_pfeedbackgeneration_aspx)
            ' Culture is set before any control is created, so controls built below see the page's
            ' culture.
            Me.InitializeCulture()
            Dim headControl As HtmlHead
            Dim formControl As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            ' The doctype and opening html tag are plain literals. Only the head and form become
            ' server controls.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            headControl = __BuildControl__control2()
            parser.AddParsedSubObject(headControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            formControl = __BuildControlform1()
            parser.AddParsedSubObject(formControl)
            ' After the form come a non-breaking-space paragraph and the closing body and html
            ' tags.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <p>" & vbCrLf & "        &nbsp;</p>" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Resource-based literals measure their offsets from this pointer, which starts at
            ' offset 0 of the shared resource.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Dependencies are registered after the tree is built, from the list the first
            ' constructor prepared.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so form, query string and cookie values are checked
            ' when the page code reads them.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns a fixed hash that identifies this page type to the framework.
            Return -734196819
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            ' Request handling is left entirely to the base page's lifecycle.
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
