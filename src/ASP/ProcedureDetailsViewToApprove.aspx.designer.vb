Option Strict On
Option Explicit On


Namespace ASP
Partial Public Class insurance_proceduredetailsviewtoapprove_aspx
    Inherits Global.NS_DischargeRequest

    Private Shared __initialized As Boolean

    Private Shared __stringResource As Object

    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/Insurance/ProcedureDetailsViewToApprove.aspx"
        If (insurance_proceduredetailsviewtoapprove_aspx.__initialized = False) Then
            insurance_proceduredetailsviewtoapprove_aspx.__stringResource = Me.ReadStringResource()
            Dim dependencies(1) As String
            dependencies(0) = "~/Insurance/ProcedureDetailsViewToApprove.aspx"
            dependencies(1) = "~/Insurance/ProcedureDetailsViewToApprove.aspx.vb"
            insurance_proceduredetailsviewtoapprove_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            insurance_proceduredetailsviewtoapprove_aspx.__initialized = True
        End If
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlScriptManager1() As Global.System.Web.UI.ScriptManager
        Dim __ctrl As Global.System.Web.UI.ScriptManager = New Global.System.Web.UI.ScriptManager()
        Me.ScriptManager1 = __ctrl
        __ctrl.ID = "ScriptManager1"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control2(ByVal __ctrl As Global.System.Web.UI.Control)
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                <div class=""divLoadStatus"">" & vbCrLf & "                    Processing.. Please Wait...</div>" & vbCrLf & "            "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlUpdateProgess1() As Global.System.Web.UI.UpdateProgress
        Dim __ctrl As Global.System.Web.UI.UpdateProgress = New Global.System.Web.UI.UpdateProgress()
        Me.UpdateProgess1 = __ctrl
        __ctrl.ProgressTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
        __ctrl.ID = "UpdateProgess1"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivLbl_pId() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divLbl_pId = __ctrl
        __ctrl.ID = "divLbl_pId"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivLbl_PatientName() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divLbl_PatientName = __ctrl
        __ctrl.ID = "divLbl_PatientName"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "text-transform:uppercase;")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivLbl_DocName() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divLbl_DocName = __ctrl
        __ctrl.ID = "divLbl_DocName"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivLbl_priority() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divLbl_priority = __ctrl
        __ctrl.ID = "divLbl_priority"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivLbl_InsComp() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divLbl_InsComp = __ctrl
        __ctrl.ID = "divLbl_InsComp"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivLbl_TpaName() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divLbl_TpaName = __ctrl
        __ctrl.ID = "divLbl_TpaName"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivLbl_PolicyName() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divLbl_PolicyName = __ctrl
        __ctrl.ID = "divLbl_PolicyName"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivLbl_PolicyType() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divLbl_PolicyType = __ctrl
        __ctrl.ID = "divLbl_PolicyType"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivLbl_PolicyNo() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divLbl_PolicyNo = __ctrl
        __ctrl.ID = "divLbl_PolicyNo"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivLbl_ReqFrom() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divLbl_ReqFrom = __ctrl
        __ctrl.ID = "divLbl_ReqFrom"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlattach() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.attach = __ctrl
        __ctrl.ID = "attach"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
        __ctrl.Visible = False
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                  " & vbCrLf & "                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivLbl_reqDate() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divLbl_reqDate = __ctrl
        __ctrl.ID = "divLbl_reqDate"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                              "))
        __ctrl1 = Me.__BuildControlattach()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivLbl_Scheme() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divLbl_Scheme = __ctrl
        __ctrl.ID = "divLbl_Scheme"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxt_RepFileUpload() As Global.System.Web.UI.WebControls.FileUpload
        Dim __ctrl As Global.System.Web.UI.WebControls.FileUpload = New Global.System.Web.UI.WebControls.FileUpload()
        Me.txt_RepFileUpload = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "txt_RepFileUpload"
        __ctrl.Width = New Global.System.Web.UI.WebControls.Unit(60.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "border-color: #C3C1C1;")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlbtn_RepFileUpload() As Global.System.Web.UI.WebControls.Button
        Dim __ctrl As Global.System.Web.UI.WebControls.Button = New Global.System.Web.UI.WebControls.Button()
        Me.btn_RepFileUpload = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "btn_RepFileUpload"
        __ctrl.UseSubmitBehavior = False
        __ctrl.Text = "Upload"
        __ctrl.CssClass = "NewButton"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlImgClaim() As Global.System.Web.UI.HtmlControls.HtmlImage
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlImage = New Global.System.Web.UI.HtmlControls.HtmlImage()
        Me.ImgClaim = __ctrl
        __ctrl.Src = "../img/view_attachment.png"
        __ctrl.ID = "ImgClaim"
        __ctrl.Alt = "View Attachment"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("title", "View Claim Form")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "height: 25px;float:right; ")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "viewattach cssBlink")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllbltypeNames() As Global.System.Web.UI.WebControls.Label
        Dim __ctrl As Global.System.Web.UI.WebControls.Label = New Global.System.Web.UI.WebControls.Label()
        Me.lbltypeNames = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lbltypeNames"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "font-size: 11px !important; font-style: italic;")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxt_fileupload() As Global.System.Web.UI.WebControls.FileUpload
        Dim __ctrl As Global.System.Web.UI.WebControls.FileUpload = New Global.System.Web.UI.WebControls.FileUpload()
        Me.txt_fileupload = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "txt_fileupload"
        __ctrl.Width = New Global.System.Web.UI.WebControls.Unit(60.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "border-color: #C3C1C1;")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlbtn_upload() As Global.System.Web.UI.WebControls.Button
        Dim __ctrl As Global.System.Web.UI.WebControls.Button = New Global.System.Web.UI.WebControls.Button()
        Me.btn_upload = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "btn_upload"
        __ctrl.UseSubmitBehavior = False
        __ctrl.Text = "Upload"
        __ctrl.CssClass = "NewButton"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlImageFile() As Global.System.Web.UI.HtmlControls.HtmlImage
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlImage = New Global.System.Web.UI.HtmlControls.HtmlImage()
        Me.ImageFile = __ctrl
        __ctrl.Src = "../img/view_attachment.png"
        __ctrl.ID = "ImageFile"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("target", "_blank")
        __ctrl.Alt = "View Attachment"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("title", "View File")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "float:right; height:24px; position: relative;")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "viewattachappr cssBlink")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllblFileNames2() As Global.System.Web.UI.WebControls.Label
        Dim __ctrl As Global.System.Web.UI.WebControls.Label = New Global.System.Web.UI.WebControls.Label()
        Me.lblFileNames2 = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblFileNames2"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "font-size: 11px !important; font-style: italic;")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control3() As Global.System.Web.UI.WebControls.ListItem
        Dim __ctrl As Global.System.Web.UI.WebControls.ListItem = New Global.System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "S"
        __ctrl.Text = "Select"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control4() As Global.System.Web.UI.WebControls.ListItem
        Dim __ctrl As Global.System.Web.UI.WebControls.ListItem = New Global.System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "Q"
        __ctrl.Text = "Ext. Query Asked"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control5() As Global.System.Web.UI.WebControls.ListItem
        Dim __ctrl As Global.System.Web.UI.WebControls.ListItem = New Global.System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "D"
        __ctrl.Text = "Ext. Query Replied"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control6() As Global.System.Web.UI.WebControls.ListItem
        Dim __ctrl As Global.System.Web.UI.WebControls.ListItem = New Global.System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "W"
        __ctrl.Text = "External Query submitted"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlop_Status() As Global.System.Web.UI.HtmlControls.HtmlSelect
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlSelect = New Global.System.Web.UI.HtmlControls.HtmlSelect()
        Me.op_Status = __ctrl
        __ctrl.ID = "op_Status"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("tabindex", "1")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "input_allocate bedshift_popup_txt2")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100%!important")
        __ctrl.Name = "op_Status"
        Dim __ctrl1 As Global.System.Web.UI.WebControls.ListItem = Me.__BuildControl__control3()
        Dim __ctrl2 As Global.System.Web.UI.WebControls.ListItem
        Dim __ctrl3 As Global.System.Web.UI.WebControls.ListItem
        Dim __ctrl4 As Global.System.Web.UI.WebControls.ListItem
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(__ctrl1)
        __ctrl2 = Me.__BuildControl__control4()
        __parser.AddParsedSubObject(__ctrl2)
        __ctrl3 = Me.__BuildControl__control5()
        __parser.AddParsedSubObject(__ctrl3)
        __ctrl4 = Me.__BuildControl__control6()
        __parser.AddParsedSubObject(__ctrl4)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldiv1() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.div1 = __ctrl
        __ctrl.ID = "div1"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "border: none;")
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlSelect
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        __ctrl1 = Me.__BuildControlop_Status()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                    "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldiv2() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.div2 = __ctrl
        __ctrl.ID = "div2"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", " ")
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        Query Asked To" & vbCrLf & "                    "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control7() As Global.System.Web.UI.WebControls.ListItem
        Dim __ctrl As Global.System.Web.UI.WebControls.ListItem = New Global.System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "I"
        __ctrl.Text = "Insurance"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control8() As Global.System.Web.UI.WebControls.ListItem
        Dim __ctrl As Global.System.Web.UI.WebControls.ListItem = New Global.System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "D"
        __ctrl.Text = "Doctor"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control9() As Global.System.Web.UI.WebControls.ListItem
        Dim __ctrl As Global.System.Web.UI.WebControls.ListItem = New Global.System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "N"
        __ctrl.Text = "Nurse"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlqryAskTo() As Global.System.Web.UI.HtmlControls.HtmlSelect
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlSelect = New Global.System.Web.UI.HtmlControls.HtmlSelect()
        Me.qryAskTo = __ctrl
        __ctrl.ID = "qryAskTo"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "input_allocate bedshift_popup_txt2")
        __ctrl.Name = "D1"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 93%!important")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("tabindex", "2")
        Dim __ctrl1 As Global.System.Web.UI.WebControls.ListItem = Me.__BuildControl__control7()
        Dim __ctrl2 As Global.System.Web.UI.WebControls.ListItem
        Dim __ctrl3 As Global.System.Web.UI.WebControls.ListItem
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(__ctrl1)
        __ctrl2 = Me.__BuildControl__control8()
        __parser.AddParsedSubObject(__ctrl2)
        __ctrl3 = Me.__BuildControl__control9()
        __parser.AddParsedSubObject(__ctrl3)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivqryAskTo() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divqryAskTo = __ctrl
        __ctrl.ID = "divqryAskTo"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", " ")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "border: none;")
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlSelect
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        __ctrl1 = Me.__BuildControlqryAskTo()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                    "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlcheckboxSendSMS() As Global.System.Web.UI.WebControls.CheckBox
        Dim __ctrl As Global.System.Web.UI.WebControls.CheckBox = New Global.System.Web.UI.WebControls.CheckBox()
        Me.checkboxSendSMS = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "checkboxSendSMS"
        __ctrl.TabIndex = 4S
        __ctrl.CssClass = "BlueRoundBox"
        __ctrl.Text = ChrW(160) & "Send SMS"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "shape-outside: padding-box;")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlcheckboxSendMail() As Global.System.Web.UI.WebControls.CheckBox
        Dim __ctrl As Global.System.Web.UI.WebControls.CheckBox = New Global.System.Web.UI.WebControls.CheckBox()
        Me.checkboxSendMail = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "checkboxSendMail"
        __ctrl.TabIndex = 5S
        __ctrl.CssClass = "BlueRoundBox"
        __ctrl.Text = ChrW(160) & "Send Mail"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "shape-outside: polygon()")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtQuery() As Global.System.Web.UI.HtmlControls.HtmlTextArea
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlTextArea = New Global.System.Web.UI.HtmlControls.HtmlTextArea()
        Me.txtQuery = __ctrl
        __ctrl.Rows = 2
        __ctrl.ID = "txtQuery"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:94%;resize:none;")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("tabindex", "6")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("maxlength", "100")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltoMailId() As Global.System.Web.UI.WebControls.TextBox
        Dim __ctrl As Global.System.Web.UI.WebControls.TextBox = New Global.System.Web.UI.WebControls.TextBox()
        Me.toMailId = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "toMailId"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("value", "")
        __ctrl.CssClass = "Mandatory "
        __ctrl.TextMode = Global.System.Web.UI.WebControls.TextBoxMode.MultiLine
        __ctrl.Rows = 1
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("onchange", "validateMultiEmails();")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 246px;")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlccMailIds() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputText = New Global.System.Web.UI.HtmlControls.HtmlInputText()
        Me.ccMailIds = __ctrl
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "ccMailIds"
        __ctrl.Value = ""
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 246px;")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("onchange", "validateCC();")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlsubMail() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputText = New Global.System.Web.UI.HtmlControls.HtmlInputText()
        Me.subMail = __ctrl
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "subMail"
        __ctrl.Value = ""
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "Mandatory ")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 246px;")
        __ctrl.MaxLength = 250
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtBoby() As Global.System.Web.UI.WebControls.TextBox
        Dim __ctrl As Global.System.Web.UI.WebControls.TextBox = New Global.System.Web.UI.WebControls.TextBox()
        Me.txtBoby = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "txtBoby"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("value", "")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "Mandatory ")
        __ctrl.MaxLength = 2500
        __ctrl.TextMode = Global.System.Web.UI.WebControls.TextBoxMode.MultiLine
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 246px; height: 118px;")
        Return __ctrl
    End Function
End Class
End Namespace
