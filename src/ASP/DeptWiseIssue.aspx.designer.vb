Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class indent_deptwiseissue_aspx
        Inherits Global.Indent_DeptWiseIssue
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Indent/DeptWiseIssue.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/Indent/DeptWiseIssue.aspx"
                dependencies(1) = "~/Indent/DeptWiseIssue.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlTitle
            Dim ctrl As New HtmlTitle()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Department Issue "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRPatientRecord.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/NSStyle.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRStyle.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../CSS/jquery-DT-pagination.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHead1() As HtmlHead
            Dim ctrl As New HtmlHead("head")
            Me.Head1 = ctrl
            ctrl.ID = "Head1"
            Dim title As HtmlTitle = Me.__BuildControl__control2()
            Dim link1, link2, link3, link4, link5 As HtmlLink
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(title)
            link1 = Me.__BuildControl__control3()
            parser.AddParsedSubObject(link1)
            link2 = Me.__BuildControl__control4()
            parser.AddParsedSubObject(link2)
            link3 = Me.__BuildControl__control5()
            parser.AddParsedSubObject(link3)
            link4 = Me.__BuildControl__control6()
            parser.AddParsedSubObject(link4)
            link5 = Me.__BuildControl__control7()
            parser.AddParsedSubObject(link5)
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderHead1))
            Return ctrl
        End Function

        Private Sub __RenderHead1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            parameterContainer.Controls(5).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 0, 887, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("srcslno")))
            Me.WriteUTF8ResourceString(__w, 887, 29922, True)
            __w.Write(Session("IndentOutletCode"))
            Me.WriteUTF8ResourceString(__w, 30809, 26722, True)
            __w.Write(MsgButton.ClientID)
            Me.WriteUTF8ResourceString(__w, 57531, 20245, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divLoadStatus"">" & vbCrLf & "                Processing.. Please Wait...</div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            Me.divLoadMessage = ctrl
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control8))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As New ScriptManager()
            Me.ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnSrcSlno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnSrcSlno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnSrcSlno"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltitledisplay() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.titledisplay = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "TitleDisplay")
            ctrl.ID = "titledisplay"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <b>Department Issue</b>" & vbCrLf & "                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPageState() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnPageState = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnPageState"
            ctrl.Value = "I"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnEdtDbSerialNo() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnEdtDbSerialNo = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnEdtDbSerialNo"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnRequsetFrom() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnRequsetFrom = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnRequsetFrom"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnOutletCode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnOutletCode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnOutletCode"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnReqDocId() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnReqDocId = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnReqDocId"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnReqType() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnReqType = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnReqType"
            ctrl.Value = "P"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnReqtBy() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnReqtBy = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnReqtBy"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPriority() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnPriority = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnPriority"
            ctrl.Value = "H"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnReqTo() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnReqTo = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnReqTo"
            ctrl.Value = "S"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnReqFrom() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnReqFrom = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnReqFrom"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPharCode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnPharCode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnPharCode"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnStoreCode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnStoreCode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnStoreCode"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnActionState() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnActionState = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnActionState"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_date() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.div_date = ctrl
            ctrl.ID = "div_date"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "color: black")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_Clinic() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.div_Clinic = ctrl
            ctrl.ID = "div_Clinic"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "color: black")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_Issuedby() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.div_Issuedby = ctrl
            ctrl.ID = "div_Issuedby"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "color: black")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlClinic() As DropDownList
            Dim ctrl As New DropDownList()
            Me.ddlClinic = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ddlClinic"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 51%;")
            ctrl.AutoPostBack = True
            CType(ctrl, IAttributeAccessor).SetAttribute("class", " jumpFocusToNext")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_FromOutlet() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.div_FromOutlet = ctrl
            ctrl.ID = "div_FromOutlet"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "color: black")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlOutlet() As DropDownList
            Dim ctrl As New DropDownList()
            Me.ddlOutlet = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ddlOutlet"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 51%;")
            ctrl.AutoPostBack = True
            CType(ctrl, IAttributeAccessor).SetAttribute("class", " jumpFocusToNext Mandatory ")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_ReceivedBy() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txt_ReceivedBy = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txt_ReceivedBy"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2 ")
            ctrl.MaxLength = 30
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_amount() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.div_amount = ctrl
            ctrl.ID = "div_amount"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "color: black;" & vbCrLf & "                                        width: 150px; text-align: right;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(77776, 2516, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnItemId"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control12
            Return ctrl
        End Function

        Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("ItemSlno"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnDBSerialNo"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control13
            Return ctrl
        End Function

        Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("DbSerialNo"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnMedCode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control14
            Return ctrl
        End Function

        Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("MedCode"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnItem"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control15
            Return ctrl
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("item"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnbatch"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control16
            Return ctrl
        End Function

        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("batch"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnqoh"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control17
            Return ctrl
        End Function

        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("qoh"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnqohLoose"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control18
            Return ctrl
        End Function

        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("qohloose"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnrate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control19
            Return ctrl
        End Function

        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("rate"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnissueqty"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control20
            Return ctrl
        End Function

        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("issueqty"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnlooseqty"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control21
            Return ctrl
        End Function

        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("looseqty"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidbreakable"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control22
            Return ctrl
        End Function

        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("breakable"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidbreakqty"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control23
            Return ctrl
        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("breakqty"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidstrip"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control24
            Return ctrl
        End Function

        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("itnstrip"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidpack"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control25
            Return ctrl
        End Function

        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("itnpack"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidItcDoctype"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control26
            Return ctrl
        End Function

        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("doctype"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hiditcDocno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control27
            Return ctrl
        End Function

        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("docno"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hiditcItcSlno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control28
            Return ctrl
        End Function

        Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("itcslno"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidItcMrptype"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control29
            Return ctrl
        End Function

        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("mrptype"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidItnMrp"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control30
            Return ctrl
        End Function

        Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("itnmrp"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidMcCode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control31
            Return ctrl
        End Function

        Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("mccode"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidTxCode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control32
            Return ctrl
        End Function

        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("txcode"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hiditemcode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control33
            Return ctrl
        End Function

        Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("itemcode"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidCSSD"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control34
            Return ctrl
        End Function

        Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("cssd"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidamount"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control35
            Return ctrl
        End Function

        Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("Itamount"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "test"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control36
            Return ctrl
        End Function

        Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("MCC_BATCHRQD"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(4, 3)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                    ")
            ctrl.SetStaticString(1, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: Left;"">" & vbCrLf & "                                    ")
            ctrl.SetStaticString(2, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: Left; white-space: normal;"">" & vbCrLf & "                                    ")
            ctrl.SetStaticString(3, vbCrLf & "                                </td>" & vbCrLf & "                                ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control37
            Return ctrl
        End Function

        Public Sub __DataBind__control37(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(Container.DataItem("slno"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(Container.DataItem("itemcode"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, Convert.ToString(Container.DataItem("item"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsentrkey")
            ctrl.ID = "chkAlternativeItem"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "EnableAlternativeItem(this);")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "vertical-align: inherit; padding: 8px 8px 5px 5px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtAlternativeItem"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "txtaltItem")
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 65%;")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control40
            Return ctrl
        End Function

        Public Sub __DataBinding__control40(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("Issitem"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidaltqoh"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "hidaltitcode")
            ctrl.ID = "hidaltitcode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control42
            Return ctrl
        End Function

        Public Sub __DataBinding__control42(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("Issitem"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidaltpackqty"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidaltstripqty"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidaltbatchrqd"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "ClsDescr")
            ctrl.ID = "tdalternative"
            Dim alternativeCheck As HtmlInputCheckBox
            Dim alternativeText As HtmlInputText
            Dim altQoh, altItemCode, altPackQty, altStripQty, altBatchRequired As HtmlInputHidden
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            alternativeCheck = Me.__BuildControl__control39()
            parser.AddParsedSubObject(alternativeCheck)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            alternativeText = Me.__BuildControl__control40()
            parser.AddParsedSubObject(alternativeText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            altQoh = Me.__BuildControl__control41()
            parser.AddParsedSubObject(altQoh)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            altItemCode = Me.__BuildControl__control42()
            parser.AddParsedSubObject(altItemCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            altPackQty = Me.__BuildControl__control43()
            parser.AddParsedSubObject(altPackQty)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            altStripQty = Me.__BuildControl__control44()
            parser.AddParsedSubObject(altStripQty)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            altBatchRequired = Me.__BuildControl__control45()
            parser.AddParsedSubObject(altBatchRequired)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblSlno"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "ClsNonReq")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control46
            Return ctrl
        End Function

        Public Sub __DataBinding__control46(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(IIf(Container.DataItem("MCC_BATCHRQD") = "Y", Container.DataItem("batch"), ""), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "ClsReq Mandatory clsDictList jumpFocusToNext")
            ctrl.ID = "txtBatchItem"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; width: 85%;")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control47
            Return ctrl
        End Function

        Public Sub __DataBinding__control47(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("batch"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(3, 2)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: right;"">" & vbCrLf & "                                    <label class='lblQoh'>" & vbCrLf & "                                        ")
            ctrl.SetStaticString(1, "</label>" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: right;"">" & vbCrLf & "                                    <label class='lblLooseQoh'>" & vbCrLf & "                                        ")
            ctrl.SetStaticString(2, "</label>" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: right;"">" & vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control48
            Return ctrl
        End Function

        Public Sub __DataBind__control48(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(Container.DataItem("qoh"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(Container.DataItem("qohloose"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "rate"
            ctrl.CssClass = "lblRate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control49
            Return ctrl
        End Function

        Public Sub __DataBinding__control49(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(Container.DataItem("rate"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control50() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblReqQty"
            ctrl.CssClass = "lblReqQty"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control50
            Return ctrl
        End Function

        Public Sub __DataBinding__control50(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(Container.DataItem("ItemQty"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: right;"">" & vbCrLf & "                                    <label class=""ClsNonReq"">" & vbCrLf & "                                        ")
            ctrl.SetStaticString(1, "</label>" & vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control51
            Return ctrl
        End Function

        Public Sub __DataBind__control51(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(Container.DataItem("issueqty"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control52() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            ctrl.ID = "txtIssueQty"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "ClsReq Mandatory clsDictList jumpFocusToNext")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; width: 85%;" & vbCrLf & "                                        text-align: right;")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control52
            Return ctrl
        End Function

        Public Sub __DataBinding__control52(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("issueqty"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: right;"">" & vbCrLf & "                                    <label class=""ClsNonReq"">" & vbCrLf & "                                        ")
            ctrl.SetStaticString(1, "</label>" & vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control53
            Return ctrl
        End Function

        Public Sub __DataBind__control53(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(Container.DataItem("looseqty"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control54() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            ctrl.ID = "txtLooseQty"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; width: 85%; text-align: right;")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control54
            Return ctrl
        End Function

        Public Sub __DataBinding__control54(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            CType(target, IAttributeAccessor).SetAttribute("class", Convert.ToString(IIf(Container.DataItem("breakable").ToString() = "N", "ClsReq", "ClsReq Mandatory"), CultureInfo.CurrentCulture))
            target.Disabled = CBool(IIf(Container.DataItem("breakable").ToString() = "N", "true", "false"))
            target.Value = Convert.ToString(Container.DataItem("looseqty"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control55() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Itamount"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsItamount")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control55
            Return ctrl
        End Function

        Public Sub __DataBinding__control55(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(Container.DataItem("Itamount"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control56() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../Img/Edit.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
            ctrl.CommandName = "EditRow"
            ctrl.CssClass = "NewButton hide ClsNonReq"
            ctrl.ID = "DietListingimgEdit"
            ctrl.ToolTip = "Edit Item"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control56
            Return ctrl
        End Function

        Public Sub __DataBinding__control56(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = Convert.ToString(Container.DataItem("ItemSlno"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control57() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DietListingimgDelete"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Clear")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 0px;" & vbCrLf & "                                        cursor: pointer;")
            ctrl.CssClass = "NewButton hide"
            ctrl.ImageUrl = "../Img/Clear.png"
            ctrl.ToolTip = "Delete Row"
            ctrl.CommandName = "DeleteRow"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control57
            Return ctrl
        End Function

        Public Sub __DataBinding__control57(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = Convert.ToString(Container.DataItem("ItemSlno"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <tr>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    "))
            Dim hdnItemId As HtmlInputHidden = Me.__BuildControl__control12()
            parser.AddParsedSubObject(hdnItemId)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hdnDBSerialNo As HtmlInputHidden = Me.__BuildControl__control13()
            parser.AddParsedSubObject(hdnDBSerialNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hdnMedCode As HtmlInputHidden = Me.__BuildControl__control14()
            parser.AddParsedSubObject(hdnMedCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hdnItem As HtmlInputHidden = Me.__BuildControl__control15()
            parser.AddParsedSubObject(hdnItem)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hdnBatch As HtmlInputHidden = Me.__BuildControl__control16()
            parser.AddParsedSubObject(hdnBatch)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hdnQoh As HtmlInputHidden = Me.__BuildControl__control17()
            parser.AddParsedSubObject(hdnQoh)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hdnQohLoose As HtmlInputHidden = Me.__BuildControl__control18()
            parser.AddParsedSubObject(hdnQohLoose)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hdnRate As HtmlInputHidden = Me.__BuildControl__control19()
            parser.AddParsedSubObject(hdnRate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hdnIssueQty As HtmlInputHidden = Me.__BuildControl__control20()
            parser.AddParsedSubObject(hdnIssueQty)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hdnLooseQty As HtmlInputHidden = Me.__BuildControl__control21()
            parser.AddParsedSubObject(hdnLooseQty)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidBreakable As HtmlInputHidden = Me.__BuildControl__control22()
            parser.AddParsedSubObject(hidBreakable)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidBreakQty As HtmlInputHidden = Me.__BuildControl__control23()
            parser.AddParsedSubObject(hidBreakQty)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidStrip As HtmlInputHidden = Me.__BuildControl__control24()
            parser.AddParsedSubObject(hidStrip)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidPack As HtmlInputHidden = Me.__BuildControl__control25()
            parser.AddParsedSubObject(hidPack)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidDocType As HtmlInputHidden = Me.__BuildControl__control26()
            parser.AddParsedSubObject(hidDocType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidDocNo As HtmlInputHidden = Me.__BuildControl__control27()
            parser.AddParsedSubObject(hidDocNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidItcSlno As HtmlInputHidden = Me.__BuildControl__control28()
            parser.AddParsedSubObject(hidItcSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidMrpType As HtmlInputHidden = Me.__BuildControl__control29()
            parser.AddParsedSubObject(hidMrpType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidItnMrp As HtmlInputHidden = Me.__BuildControl__control30()
            parser.AddParsedSubObject(hidItnMrp)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidMcCode As HtmlInputHidden = Me.__BuildControl__control31()
            parser.AddParsedSubObject(hidMcCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidTxCode As HtmlInputHidden = Me.__BuildControl__control32()
            parser.AddParsedSubObject(hidTxCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidItemCode As HtmlInputHidden = Me.__BuildControl__control33()
            parser.AddParsedSubObject(hidItemCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidCssd As HtmlInputHidden = Me.__BuildControl__control34()
            parser.AddParsedSubObject(hidCssd)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidAmount As HtmlInputHidden = Me.__BuildControl__control35()
            parser.AddParsedSubObject(hidAmount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim batchRequiredHidden As HtmlInputHidden = Me.__BuildControl__control36()
            parser.AddParsedSubObject(batchRequiredHidden)
            Dim codeLiteral As DataBoundLiteralControl = Me.__BuildControl__control37()
            parser.AddParsedSubObject(codeLiteral)
            Dim alternativeCell As HtmlTableCell = Me.__BuildControl__control38()
            parser.AddParsedSubObject(alternativeCell)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <td class='' style=""text-align: Left;"">" & vbCrLf & "                                    "))
            Dim lblSlno As Label = Me.__BuildControl__control46()
            parser.AddParsedSubObject(lblSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim txtBatchItem As HtmlInputText = Me.__BuildControl__control47()
            parser.AddParsedSubObject(txtBatchItem)
            Dim qohLiteral As DataBoundLiteralControl = Me.__BuildControl__control48()
            parser.AddParsedSubObject(qohLiteral)
            Dim lblRate As Label = Me.__BuildControl__control49()
            parser.AddParsedSubObject(lblRate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: right;"" class=""ClsReq"">" & vbCrLf & "                                    "))
            Dim lblReqQty As Label = Me.__BuildControl__control50()
            parser.AddParsedSubObject(lblReqQty)
            Dim issueQtyLiteral As DataBoundLiteralControl = Me.__BuildControl__control51()
            parser.AddParsedSubObject(issueQtyLiteral)
            Dim txtIssueQty As HtmlInputText = Me.__BuildControl__control52()
            parser.AddParsedSubObject(txtIssueQty)
            Dim looseQtyLiteral As DataBoundLiteralControl = Me.__BuildControl__control53()
            parser.AddParsedSubObject(looseQtyLiteral)
            Dim txtLooseQty As HtmlInputText = Me.__BuildControl__control54()
            parser.AddParsedSubObject(txtLooseQty)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: right;"">" & vbCrLf & "                                    " & vbCrLf & "                                    "))
            Dim lblAmount As Label = Me.__BuildControl__control55()
            parser.AddParsedSubObject(lblAmount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    "))
            Dim imgEdit As ImageButton = Me.__BuildControl__control56()
            parser.AddParsedSubObject(imgEdit)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    "))
            Dim imgDelete As ImageButton = Me.__BuildControl__control57()
            parser.AddParsedSubObject(imgDelete)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control59() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidFootItemSlno"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidFooterDbSerialNo"
            ctrl.Value = "NIL"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control61() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdn_ItnLoose"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control62() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdn_ItnPack"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control63() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdn_ItnStrip"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control64() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdn_Breakable"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control65() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdn_BreakQty"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control66() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hid_Doctype"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control67() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hid_docno"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control68() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hid_itcSlno"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control69() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hid_MrpType"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control70() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidMrp"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control71() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hid_mccode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control72() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hid_txcode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control73() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hid_CSSD"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control74() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdn_batch"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control75() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txt_ItemAlias"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory clsDictList jumpFocusToNext")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "7")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control76() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "Hidden1"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control77() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txt_MedList"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory clsDictList jumpFocusToNext")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "7")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control78() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnFooterMedCode"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control79() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txt_batch"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%; text-align: left;" & vbCrLf & "                                        background-color: white;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory clsDictList jumpFocusToNext")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "0")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control80() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnbatchMandatory"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control81() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txt_QOH"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%; text-align: right;" & vbCrLf & "                                        background-color: white;")
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumOnly(event)")
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control82() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txt_qohloose"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%; text-align: right;" & vbCrLf & "                                        background-color: white;")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "8")
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumOnly(event)")
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control84() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txt_Rate"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory jumpFocusToNext")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%; text-align: right;")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "8")
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numDotOnly(event)")
            ctrl.Disabled = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control83() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right;")
            ctrl.ID = "tdtxtRate"
            Dim rateText As HtmlInputText
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            rateText = Me.__BuildControl__control84()
            parser.AddParsedSubObject(rateText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control86() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtReqQty"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", " jumpFocusToNext")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%;" & vbCrLf & "                                        text-align: right;")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "8")
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numDotOnly(event)")
            ctrl.Disabled = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control85() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right;")
            ctrl.ID = "tdReqQty"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "ClsReq")
            Dim reqQtyText As HtmlInputText
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            reqQtyText = Me.__BuildControl__control86()
            parser.AddParsedSubObject(reqQtyText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control87() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txt_IssueQty"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "jumpFocusToNext Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 82%; text-align: right;")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "8")
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumOnly(event)")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control88() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txt_looseqty"
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumOnly(event)")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDictList jumpFocusToNext")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 82%; text-align: right;")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "8")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control89() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txt_Itamount"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "jumpFocusToNext")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%;" & vbCrLf & "                                        text-align: right;")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "8")
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numDotOnly(event)")
            ctrl.Disabled = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control90() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../Img/OK.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
            ctrl.CommandName = "AddRow"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "StoreReqImagebtnAdd"
            ctrl.ToolTip = "Add Item"
            ctrl.TabIndex = 9
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control91() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../Img/Clear.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
            ctrl.CommandName = "ClearTxt"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "StoreReqImagebtnClear"
            ctrl.ToolTip = "Clear"
            ctrl.TabIndex = 10
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control58(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <tr class='hide ClsNonReq'>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    "))
            Dim footItemSlno As HtmlInputHidden = Me.__BuildControl__control59()
            parser.AddParsedSubObject(footItemSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim footerDbSerialNo As HtmlInputHidden = Me.__BuildControl__control60()
            parser.AddParsedSubObject(footerDbSerialNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim itnLoose As HtmlInputHidden = Me.__BuildControl__control61()
            parser.AddParsedSubObject(itnLoose)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim itnPack As HtmlInputHidden = Me.__BuildControl__control62()
            parser.AddParsedSubObject(itnPack)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim itnStrip As HtmlInputHidden = Me.__BuildControl__control63()
            parser.AddParsedSubObject(itnStrip)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim breakable As HtmlInputHidden = Me.__BuildControl__control64()
            parser.AddParsedSubObject(breakable)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim breakQty As HtmlInputHidden = Me.__BuildControl__control65()
            parser.AddParsedSubObject(breakQty)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim docType As HtmlInputHidden = Me.__BuildControl__control66()
            parser.AddParsedSubObject(docType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim docNo As HtmlInputHidden = Me.__BuildControl__control67()
            parser.AddParsedSubObject(docNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim itcSlno As HtmlInputHidden = Me.__BuildControl__control68()
            parser.AddParsedSubObject(itcSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim mrpType As HtmlInputHidden = Me.__BuildControl__control69()
            parser.AddParsedSubObject(mrpType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim mrp As HtmlInputHidden = Me.__BuildControl__control70()
            parser.AddParsedSubObject(mrp)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim mcCode As HtmlInputHidden = Me.__BuildControl__control71()
            parser.AddParsedSubObject(mcCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim txCode As HtmlInputHidden = Me.__BuildControl__control72()
            parser.AddParsedSubObject(txCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim cssd As HtmlInputHidden = Me.__BuildControl__control73()
            parser.AddParsedSubObject(cssd)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim batch As HtmlInputHidden = Me.__BuildControl__control74()
            parser.AddParsedSubObject(batch)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    "))
            Dim itemAliasText As HtmlInputText = Me.__BuildControl__control75()
            parser.AddParsedSubObject(itemAliasText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim hidden1 As HtmlInputHidden = Me.__BuildControl__control76()
            parser.AddParsedSubObject(hidden1)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    "))
            Dim medListText As HtmlInputText = Me.__BuildControl__control77()
            parser.AddParsedSubObject(medListText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim footerMedCode As HtmlInputHidden = Me.__BuildControl__control78()
            parser.AddParsedSubObject(footerMedCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""ClsDescr"">" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    "))
            Dim batchText As HtmlInputText = Me.__BuildControl__control79()
            parser.AddParsedSubObject(batchText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim batchMandatory As HtmlInputHidden = Me.__BuildControl__control80()
            parser.AddParsedSubObject(batchMandatory)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: right;"">" & vbCrLf & "                                    "))
            Dim qohText As HtmlInputText = Me.__BuildControl__control81()
            parser.AddParsedSubObject(qohText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: right;"">" & vbCrLf & "                                    "))
            Dim qohLooseText As HtmlInputText = Me.__BuildControl__control82()
            parser.AddParsedSubObject(qohLooseText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                "))
            Dim rateCell As HtmlTableCell = Me.__BuildControl__control83()
            parser.AddParsedSubObject(rateCell)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim reqQtyCell As HtmlTableCell = Me.__BuildControl__control85()
            parser.AddParsedSubObject(reqQtyCell)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <td style=""text-align: right;"">" & vbCrLf & "                                    "))
            Dim issueQtyText As HtmlInputText = Me.__BuildControl__control87()
            parser.AddParsedSubObject(issueQtyText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: right;"">" & vbCrLf & "                                    "))
            Dim looseQtyText As HtmlInputText = Me.__BuildControl__control88()
            parser.AddParsedSubObject(looseQtyText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: right;"">" & vbCrLf & "                                    "))
            Dim amountText As HtmlInputText = Me.__BuildControl__control89()
            parser.AddParsedSubObject(amountText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    "))
            Dim addButton As ImageButton = Me.__BuildControl__control90()
            parser.AddParsedSubObject(addButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    "))
            Dim clearButton As ImageButton = Me.__BuildControl__control91()
            parser.AddParsedSubObject(clearButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            </table>" & vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRptrDeptIssueTable() As Repeater
            Dim ctrl As New Repeater()
            Me.RptrDeptIssueTable = ctrl
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control58))
            ctrl.ID = "RptrDeptIssueTable"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivItemList() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divItemList = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; height: 100%; box-sizing: border-box;")
            ctrl.ID = "divItemList"
            Dim dateDiv, clinicDiv, issuedByDiv As HtmlGenericControl
            Dim clinicList As DropDownList
            Dim fromOutletDiv As HtmlGenericControl
            Dim outletList As DropDownList
            Dim receivedByText As HtmlInputText
            Dim amountDiv As HtmlGenericControl
            Dim issueRepeater As Repeater
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(80292, 506, True))
            dateDiv = Me.__BuildControldiv_date()
            parser.AddParsedSubObject(dateDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    From Clinic" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            clinicDiv = Me.__BuildControldiv_Clinic()
            parser.AddParsedSubObject(clinicDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(80798, 308, True))
            issuedByDiv = Me.__BuildControldiv_Issuedby()
            parser.AddParsedSubObject(issuedByDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    To Clinic" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            clinicList = Me.__BuildControlddlClinic()
            parser.AddParsedSubObject(clinicList)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(81106, 310, True))
            fromOutletDiv = Me.__BuildControldiv_FromOutlet()
            parser.AddParsedSubObject(fromOutletDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    To Outlet" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            outletList = Me.__BuildControlddlOutlet()
            parser.AddParsedSubObject(outletList)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(81416, 310, True))
            receivedByText = Me.__BuildControltxt_ReceivedBy()
            parser.AddParsedSubObject(receivedByText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    Total Amount" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            amountDiv = Me.__BuildControldiv_amount()
            parser.AddParsedSubObject(amountDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                    "))
            issueRepeater = Me.__BuildControlRptrDeptIssueTable()
            parser.AddParsedSubObject(issueRepeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    " & vbCrLf & "                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtFDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtFDate = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "serchdateclass")
            ctrl.ID = "txtFDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50%")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "From Date")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "From Date")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtTDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtTDate = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "serchdateclass")
            ctrl.ID = "txtTDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "To Date")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "To Date")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlSearchClinic() As DropDownList
            Dim ctrl As New DropDownList()
            Me.ddlSearchClinic = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ddlSearchClinic"
            ctrl.AutoPostBack = True
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 95%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlSearchOutlet() As DropDownList
            Dim ctrl As New DropDownList()
            Me.ddlSearchOutlet = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ddlSearchOutlet"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 95%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", " jumpFocusToNext  ")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDocId() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtDocId = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "serchdateclass")
            ctrl.ID = "txtDocId"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "position: relative;")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "DocId")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "DocId")
            ctrl.MaxLength = 6
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlImgPendingSearch() As ImageButton
            Dim ctrl As New ImageButton()
            Me.ImgPendingSearch = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ImgPendingSearch"
            ctrl.CssClass = "NewButton"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Search")
            ctrl.ImageUrl = "../img/search.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "top: 1px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control92(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(81726, 1613, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control94() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(9, 8)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                            <tr>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    ")
            ctrl.SetStaticString(1, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    ")
            ctrl.SetStaticString(2, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    ")
            ctrl.SetStaticString(3, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    ")
            ctrl.SetStaticString(4, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    ")
            ctrl.SetStaticString(5, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    ")
            ctrl.SetStaticString(6, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    ")
            ctrl.SetStaticString(7, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    ")
            ctrl.SetStaticString(8, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left;"">" & vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control94
            Return ctrl
        End Function

        Public Sub __DataBind__control94(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(Container.DataItem("slno"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(Container.DataItem("im_no"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, Convert.ToString(Container.DataItem("imd_date"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(3, Convert.ToString(Container.DataItem("imc_recv"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(4, Convert.ToString(Container.DataItem("MHC_DESC"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(5, Convert.ToString(Container.DataItem("ouc_desc"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(6, Convert.ToString(Container.DataItem("usc_name"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(7, Convert.ToString(IIf(Container.DataItem("CANCEL") = "Y", "<span class='Legend LGShadow Cancelled' title='Cancelled' ><b>Cancelled</b></span>", ""), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control95() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../img/search.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
            ctrl.CommandName = "view"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "ListingimgEdit"
            ctrl.ToolTip = "View"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control95
            Return ctrl
        End Function

        Public Sub __DataBinding__control95(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = Convert.ToString(Container.DataItem("imc_slno"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control93(ByVal __ctrl As Control)
            Dim rowLiteral As DataBoundLiteralControl = Me.__BuildControl__control94()
            Dim viewButton As ImageButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(rowLiteral)
            viewButton = Me.__BuildControl__control95()
            parser.AddParsedSubObject(viewButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control96(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </table>" & vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRptrStoreReqHistory() As Repeater
            Dim ctrl As New Repeater()
            Me.RptrStoreReqHistory = ctrl
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control92))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control93))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control96))
            ctrl.ID = "RptrStoreReqHistory"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivItemSearh() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divItemSearh = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; height: 100%; box-sizing: border-box; display: none;")
            ctrl.ID = "divItemSearh"
            Dim fromDateText, toDateText As HtmlInputText
            Dim searchClinicList, searchOutletList As DropDownList
            Dim docIdText As HtmlInputText
            Dim searchButton As ImageButton
            Dim historyRepeater As Repeater
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(83339, 521, True))
            fromDateText = Me.__BuildControltxtFDate()
            parser.AddParsedSubObject(fromDateText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    To" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            toDateText = Me.__BuildControltxtTDate()
            parser.AddParsedSubObject(toDateText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(83860, 258, True))
            searchClinicList = Me.__BuildControlddlSearchClinic()
            parser.AddParsedSubObject(searchClinicList)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(84118, 258, True))
            searchOutletList = Me.__BuildControlddlSearchOutlet()
            parser.AddParsedSubObject(searchOutletList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 5%;"">" & vbCrLf & "                                    Doc #" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            docIdText = Me.__BuildControltxtDocId()
            parser.AddParsedSubObject(docIdText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            searchButton = Me.__BuildControlImgPendingSearch()
            parser.AddParsedSubObject(searchButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                    "))
            historyRepeater = Me.__BuildControlRptrStoreReqHistory()
            parser.AddParsedSubObject(historyRepeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    " & vbCrLf & "                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnPrint() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnPrint = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnPrint"
            ctrl.Value = "Print[Alt+P]"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "P")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding: 5px; height: 30px; width: 100px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnDelivery() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnDelivery = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnDelivery"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "d")
            ctrl.Value = "Delivery Challan [Alt+D]"
            CType(ctrl, IAttributeAccessor).SetAttribute("tooltip", "Print Delivery Challan")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 30px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlviewList() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.viewList = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.ID = "viewList"
            ctrl.Value = "View Previous"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding: 5px; height: 30px; width: 100px;")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "ChagePageView()")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSaveButton() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.SaveButton = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.ID = "SaveButton"
            ctrl.Value = "Save [Alt+S]"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding: 5px; height: 30px; width: 100px; display: none;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As Button
            Dim ctrl As New Button()
            Me.btnSave = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnSave"
            ctrl.Text = "Save [Alt+S]"
            ctrl.CssClass = "NewButton"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 5px; height: 30px; width: 100px; top: 0px; left: 0px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBackButton() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.BackButton = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "BackButton"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.ID = "BackButton"
            ctrl.Value = "New"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding: 5px; height: 30px; width: 100px; display: none")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnCancel() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.BtnCancel = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "delete"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.ID = "BtnCancel"
            ctrl.Value = "Delete [Alt+L]"
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "l")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding: 5px; height: 30px; width: 100px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnReset() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnReset = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "cancel"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.ID = "btnReset"
            ctrl.Value = "Clear [Alt+C]"
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "c")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding: 5px; height: 30px; width: 100px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSplitByBatch() As Button
            Dim ctrl As New Button()
            Me.btSplitByBatch = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btSplitByBatch"
            ctrl.CssClass = "NewButton"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-right: 5px;" & vbCrLf & "                                    width: 8%; display: none")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlMsgButton() As Button
            Dim ctrl As New Button()
            Me.MsgButton = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "MsgButton"
            ctrl.Text = ""
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 5px;" & vbCrLf & "                                    height: 37px; width: 100px; top: 0px; left: 0px; display: none")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnSerial() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnSerial = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnSerial"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdntype() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdntype = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdntype"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdn_imcSlno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdn_imcSlno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdn_imcSlno"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdn_delete() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.hdn_delete = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "hdn_delete"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnOutType() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnOutType = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnOutType"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidetamount() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidetamount = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidetamount"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivDisplay() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divDisplay = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divDisplay"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim srcSlnoHidden As HtmlInputHidden = Me.__BuildControlhdnSrcSlno()
            parser.AddParsedSubObject(srcSlnoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""SummaryDiv"" style=""width: 100%; height: 500px; box-sizing: border-box; margin-top: 40px;"">" & vbCrLf & "                "))
            Dim titleDiv As HtmlGenericControl = Me.__BuildControltitledisplay()
            parser.AddParsedSubObject(titleDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(84376, 446, True))
            Dim pageStateHidden As HtmlInputHidden = Me.__BuildControlhdnPageState()
            parser.AddParsedSubObject(pageStateHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim editSerialHidden As HtmlInputHidden = Me.__BuildControlhdnEdtDbSerialNo()
            parser.AddParsedSubObject(editSerialHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim requestFromHidden As HtmlInputHidden = Me.__BuildControlhdnRequsetFrom()
            parser.AddParsedSubObject(requestFromHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim outletCodeHidden As HtmlInputHidden = Me.__BuildControlhdnOutletCode()
            parser.AddParsedSubObject(outletCodeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim reqDocIdHidden As HtmlInputHidden = Me.__BuildControlhdnReqDocId()
            parser.AddParsedSubObject(reqDocIdHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim reqTypeHidden As HtmlInputHidden = Me.__BuildControlhdnReqType()
            parser.AddParsedSubObject(reqTypeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim reqByHidden As HtmlInputHidden = Me.__BuildControlhdnReqtBy()
            parser.AddParsedSubObject(reqByHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim priorityHidden As HtmlInputHidden = Me.__BuildControlhdnPriority()
            parser.AddParsedSubObject(priorityHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim reqToHidden As HtmlInputHidden = Me.__BuildControlhdnReqTo()
            parser.AddParsedSubObject(reqToHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim reqFromHidden As HtmlInputHidden = Me.__BuildControlhdnReqFrom()
            parser.AddParsedSubObject(reqFromHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim pharCodeHidden As HtmlInputHidden = Me.__BuildControlhdnPharCode()
            parser.AddParsedSubObject(pharCodeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim storeCodeHidden As HtmlInputHidden = Me.__BuildControlhdnStoreCode()
            parser.AddParsedSubObject(storeCodeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim actionStateHidden As HtmlInputHidden = Me.__BuildControlhdnActionState()
            parser.AddParsedSubObject(actionStateHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                "))
            Dim itemListDiv As HtmlGenericControl = Me.__BuildControldivItemList()
            parser.AddParsedSubObject(itemListDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim itemSearchDiv As HtmlGenericControl = Me.__BuildControldivItemSearh()
            parser.AddParsedSubObject(itemSearchDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(84822, 311, True))
            Dim printButton As HtmlInputButton = Me.__BuildControlbtnPrint()
            parser.AddParsedSubObject(printButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim deliveryButton As HtmlInputButton = Me.__BuildControlbtnDelivery()
            parser.AddParsedSubObject(deliveryButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim viewListButton As HtmlInputButton = Me.__BuildControlviewList()
            parser.AddParsedSubObject(viewListButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim saveInputButton As HtmlInputButton = Me.__BuildControlSaveButton()
            parser.AddParsedSubObject(saveInputButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim saveWebButton As Button = Me.__BuildControlbtnSave()
            parser.AddParsedSubObject(saveWebButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim newButton As HtmlInputButton = Me.__BuildControlBackButton()
            parser.AddParsedSubObject(newButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim deleteInputButton As HtmlInputButton = Me.__BuildControlBtnCancel()
            parser.AddParsedSubObject(deleteInputButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim resetButton As HtmlInputButton = Me.__BuildControlbtnReset()
            parser.AddParsedSubObject(resetButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(85133, 268, True))
            Dim splitButton As Button = Me.__BuildControlbtSplitByBatch()
            parser.AddParsedSubObject(splitButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim messageButton As Button = Me.__BuildControlMsgButton()
            parser.AddParsedSubObject(messageButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim serialHidden As HtmlInputHidden = Me.__BuildControlhdnSerial()
            parser.AddParsedSubObject(serialHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim typeHidden As HtmlInputHidden = Me.__BuildControlhdntype()
            parser.AddParsedSubObject(typeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim imcSlnoHidden As HtmlInputHidden = Me.__BuildControlhdn_imcSlno()
            parser.AddParsedSubObject(imcSlnoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim hiddenDeleteButton As HtmlInputButton = Me.__BuildControlhdn_delete()
            parser.AddParsedSubObject(hiddenDeleteButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim outTypeHidden As HtmlInputHidden = Me.__BuildControlhdnOutType()
            parser.AddParsedSubObject(outTypeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim totalAmountHidden As HtmlInputHidden = Me.__BuildControlhidetamount()
            parser.AddParsedSubObject(totalAmountHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    </table>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            <div id=""divDisplayHead"" style=""display: none;"">" & vbCrLf & "                "))
            Dim displayDiv As HtmlGenericControl = Me.__BuildControldivDisplay()
            parser.AddParsedSubObject(displayDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            Me.UpdatePanel1 = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control9))
            ctrl.ID = "UpdatePanel1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivDeliveryChallan() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divDeliveryChallan = ctrl
            ctrl.ID = "divDeliveryChallan"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Confirmation")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 300px;" & vbCrLf & "        text-align: left; padding-top: 3%; padding-bottom: 2%; font-size: 12px; font-weight: bold;" & vbCrLf & "        display: none;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(85401, 970, True))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlStoreRequisition() As HtmlForm
            Dim ctrl As New HtmlForm()
            Me.StoreRequisition = ctrl
            ctrl.ID = "StoreRequisition"
            Dim loadProgress As UpdateProgress
            Dim manager As ScriptManager
            Dim panel As UpdatePanel
            Dim deliveryChallanDiv As HtmlGenericControl
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            loadProgress = Me.__BuildControldivLoadMessage()
            parser.AddParsedSubObject(loadProgress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divErrorMessage"">" & vbCrLf & "    </div>" & vbCrLf & "    <div id=""div_userMsg"" style=""display: none"">" & vbCrLf & "        <div class=""Clear"">" & vbCrLf & "        </div>" & vbCrLf & "        <div id=""MsgToUserText"">" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    "))
            manager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            panel = Me.__BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            deliveryChallanDiv = Me.__BuildControldivDeliveryChallan()
            parser.AddParsedSubObject(deliveryChallanDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As indent_deptwiseissue_aspx)
            __ctrl.EnableEventValidation = False
            Me.InitializeCulture()
            Dim pageHead As HtmlHead
            Dim pageForm As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            pageHead = Me.__BuildControlHead1()
            parser.AddParsedSubObject(pageHead)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            pageForm = Me.__BuildControlStoreRequisition()
            parser.AddParsedSubObject(pageForm)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -120637694
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
