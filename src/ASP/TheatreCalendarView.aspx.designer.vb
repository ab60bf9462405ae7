Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Public Class theatre_theatrecalendarview_aspx
        Inherits Global.Theatre_TheatreCalendarView
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Theatre/TheatreCalendarView.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/Theatre/TheatreCalendarView.aspx"
                dependencies(1) = "~/Theatre/TheatreCalendarView.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim result As HtmlTitle
            Dim title As New HtmlTitle()
            result = title
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim result As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            result = link
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim result As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            result = link
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim result As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/NSStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            result = link
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim result As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "css/TheatreStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            result = link
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim result As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            result = link
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlLink
            Dim result As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/jquery.datetimepicker.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            result = link
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As HtmlLink
            Dim result As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/jquery-DT-pagination.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            result = link
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As HtmlLink
            Dim result As HtmlLink
            Dim link As New HtmlLink()
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            link.Href = "../css/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            result = link
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlLink
            Dim result As HtmlLink
            Dim link As New HtmlLink()
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            link.Href = "../css/EMRPatientRecord.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            result = link
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlLink
            Dim result As HtmlLink
            Dim link As New HtmlLink()
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            link.Href = "../css/NSStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            result = link
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlLink
            Dim result As HtmlLink
            Dim link As New HtmlLink()
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            link.Href = "css/TheatreStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            result = link
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlLink
            Dim result As HtmlLink
            Dim link As New HtmlLink()
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            link.Href = "../css/NSStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            result = link
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim result As HtmlHead
            Dim headControl As New HtmlHead("head")
            Dim title As HtmlTitle = __BuildControl__control3()
            Dim link12, link13, link14, link15, link4, link5, link6, link7, link8, link9, link10, link11 As HtmlLink
            Dim parser As IParserAccessor = headControl
            parser.AddParsedSubObject(title)
            link4 = __BuildControl__control4()
            parser.AddParsedSubObject(link4)
            link5 = __BuildControl__control5()
            parser.AddParsedSubObject(link5)
            link6 = __BuildControl__control6()
            parser.AddParsedSubObject(link6)
            link7 = __BuildControl__control7()
            parser.AddParsedSubObject(link7)
            link8 = __BuildControl__control8()
            parser.AddParsedSubObject(link8)
            link9 = __BuildControl__control9()
            parser.AddParsedSubObject(link9)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(839, 6, True))
            link10 = __BuildControl__control10()
            parser.AddParsedSubObject(link10)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(925, 2116, True))
            link11 = __BuildControl__control11()
            parser.AddParsedSubObject(link11)
            parser.AddParsedSubObject(New LiteralControl("');" & vbCrLf & "            mywindow.document.write('"))
            link12 = __BuildControl__control12()
            parser.AddParsedSubObject(link12)
            parser.AddParsedSubObject(New LiteralControl("');" & vbCrLf & "            mywindow.document.write('"))
            link13 = __BuildControl__control13()
            parser.AddParsedSubObject(link13)
            parser.AddParsedSubObject(New LiteralControl("');" & vbCrLf & "            mywindow.document.write('"))
            link14 = __BuildControl__control14()
            parser.AddParsedSubObject(link14)
            parser.AddParsedSubObject(New LiteralControl("');" & vbCrLf & "            // mywindow.document.write('"))
            link15 = __BuildControl__control15()
            parser.AddParsedSubObject(link15)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3555, 2088, True))
            result = headControl
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlscript1() As ScriptManager
            Dim result As ScriptManager
            Dim manager As New ScriptManager()
            script1 = manager
            manager.ID = "script1"
            result = manager
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div style=""width: 61%; margin-top: -3%;"" class=""divNormalMessage"">" & vbCrLf & "                Processing.. Please Wait...</div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdateProgress1() As UpdateProgress
            Dim result As UpdateProgress
            Dim progress As New UpdateProgress()
            UpdateProgress1 = progress
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control16))
            progress.ID = "UpdateProgress1"
            progress.AssociatedUpdatePanelID = "updMessage"
            result = progress
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidCurDate() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidCurDate = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidCurDate"
            result = hidden
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As ListItem
            Dim result As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            result = item
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As ListItemCollection)
            Dim item As ListItem = __BuildControl__control19()
            __ctrl.Add(item)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlTheatreList() As DropDownList
            Dim result As DropDownList
            Dim dropDown As New DropDownList()
            ddlTheatreList = dropDown
            dropDown.TemplateControl = Me
            dropDown.ApplyStyleSheetSkin(Me)
            dropDown.ID = "ddlTheatreList"
            DirectCast(dropDown, IAttributeAccessor).SetAttribute("Style", "width: 30%;")
            DirectCast(dropDown, IAttributeAccessor).SetAttribute("onchange", "ChangeTables(this);")
            __BuildControl__control18(dropDown.Items)
            result = dropDown
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlheaderhosname() As HtmlGenericControl
            Dim result As HtmlGenericControl
            Dim header As New HtmlGenericControl("h1")
            headerhosname = header
            header.TemplateControl = Me
            DirectCast(header, IAttributeAccessor).SetAttribute("style", "font-size: 20px; padding: 0; line-height: 0px; margin-bottom: 10px;")
            header.ID = "headerhosname"
            Dim parser As IParserAccessor = header
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            result = header
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhosDetails() As HtmlGenericControl
            Dim result As HtmlGenericControl
            Dim details As New HtmlGenericControl("span")
            hosDetails = details
            details.TemplateControl = Me
            DirectCast(details, IAttributeAccessor).SetAttribute("style", "font-size: 14px;")
            details.ID = "hosDetails"
            result = details
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal __ctrl As Control)
            Dim hidden As HtmlInputHidden
            Dim dropDown As DropDownList
            Dim header, details As HtmlGenericControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hidden = __BuildControlhidCurDate()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6226, 13, True))
            dropDown = __BuildControlddlTheatreList()
            parser.AddParsedSubObject(dropDown)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6439, 357, True))
            header = __BuildControlheaderhosname()
            parser.AddParsedSubObject(header)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            details = __BuildControlhosDetails()
            parser.AddParsedSubObject(details)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7054, 70, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdMessage() As UpdatePanel
            Dim result As UpdatePanel
            Dim panel As New UpdatePanel()
            updMessage = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control17))
            panel.ID = "updMessage"
            result = panel
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim result As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            manager = __BuildControlscript1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            progress = __BuildControlUpdateProgress1()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            panel = __BuildControlupdMessage()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            result = form
            Return result
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As theatre_theatrecalendarview_aspx)
            InitializeCulture()
            Dim headControl As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            headControl = __BuildControl__control2()
            parser.AddParsedSubObject(headControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = __BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -566980203
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
