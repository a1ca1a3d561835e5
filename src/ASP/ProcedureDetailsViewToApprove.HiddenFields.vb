Option Strict On
Option Explicit On


Namespace ASP
Partial Public Class insurance_proceduredetailsviewtoapprove_aspx
    Inherits Global.NS_DischargeRequest

    ''' <summary>
    ''' Creates the hdnPtNo hidden input and stores it in the page field before returning it.
    ''' UpdatePanel1's content template is the only caller shown here. The field therefore stays
    ''' Nothing until the panel instantiates that template, and points at a new instance each time
    ''' the template runs.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnPtNo() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        ' Assigning the field first lets page code use hdnPtNo as soon as the template has run,
        ' without a FindControl lookup.
        hdnPtNo = ctrl
        ' TemplateControl = Me binds the input to this page, so path resolution done through the
        ' control uses the page as its template.
        ctrl.TemplateControl = Me
        ' HtmlInputHidden already has type "hidden". Setting the attribute through
        ' IAttributeAccessor writes the same value into Attributes, so the rendered type is
        ' unchanged.
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ' On postback the value is matched back to this control by its UniqueID, which is built
        ' from this ID. Renaming it loses the value between round trips.
        ctrl.ID = "hdnPtNo"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hdnvscslno is built exactly like hdnPtNo and is added to the panel right after it. Because
    ''' it sits inside the form, its value is posted on every postback, including partial ones from
    ''' UpdatePanel1.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnvscslno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnvscslno = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnvscslno"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hidattachfname_app and hidattachfname_claim have identical build steps and are added back to
    ''' back. Only the field and the ID tell them apart, so code has to choose between them by name.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidattachfname_app() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidattachfname_app = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidattachfname_app"
        result = ctrl
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidattachfname_claim() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidattachfname_claim = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidattachfname_claim"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hdnpatyp and hdndoc follow the attachment pair in the panel and are built the same way.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnpatyp() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnpatyp = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnpatyp"
        result = ctrl
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdndoc() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdndoc = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdndoc"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hdnSlno and hdn_vslno are separate controls with separate IDs, added one after the other. A
    ''' value written to one is not visible through the other.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnSlno = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnSlno"
        result = ctrl
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdn_vslno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdn_vslno = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_vslno"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' In this builder and several below, the ID is set before the type attribute, the reverse of
    ''' the ones above. The two steps touch independent properties, so the order does not change the
    ''' result.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnCheckFileUploaded1() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnCheckFileUploaded1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCheckFileUploaded1"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hdnCheckFileUploaded2 mirrors hdnCheckFileUploaded1 and is added right after it, before
    ''' hidFolderName.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnCheckFileUploaded2() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnCheckFileUploaded2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCheckFileUploaded2"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hidFolderName is added between the two upload flags and hidphyslno and is built the same
    ''' way.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidFolderName() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidFolderName = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidFolderName"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidphyslno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidphyslno = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidphyslno"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hdnConfirm comes before hdn_opstatus in the panel even though both are plain hidden inputs.
    ''' Their relative position matters only for the rendered markup, not for how values post back.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnConfirm() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnConfirm = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnConfirm"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hdn_opstatus uses the type-then-ID order, unlike the hdnConfirm builders on either side of
    ''' it; the result is the same.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdn_opstatus() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdn_opstatus = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_opstatus"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hdnConfirm_st and hdnConfirm_st_val are built and added consecutively, after hdn_opstatus
    ''' and before lblClaim.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnConfirm_st() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnConfirm_st = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnConfirm_st"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnConfirm_st_val() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnConfirm_st_val = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnConfirm_st_val"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Despite its prefix, lblClaim is a hidden input, not a Label. It shows nothing on the page
    ''' and its data travels in Value, so code that expects a Text property will not compile against
    ''' this field.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblClaim() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        lblClaim = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblClaim"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' lblFile is likewise a hidden input, added right after lblClaim. Its Value is posted with the
    ''' form like the other hidden fields.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblFile() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        lblFile = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblFile"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hdnValueCode is added just before hdnFIleTypes; the ID keeps its mixed casing exactly as
    ''' written.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnValueCode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnValueCode = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnValueCode"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hdnFIleTypes keeps its odd casing in both the field and the ID, so any lookup by ID must use
    ''' the same spelling.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnFIleTypes() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnFIleTypes = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnFIleTypes"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hdndecimal and hdn_incode come next in the panel, separated only by whitespace literals.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdndecimal() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdndecimal = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdndecimal"
        result = ctrl
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdn_incode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdn_incode = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_incode"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hidtxtDocMob, hidtextMax and hidtxtRemarks form a run of three hidden inputs added together,
    ''' with blank-line literals setting them apart from the neighbouring groups.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidtxtDocMob() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidtxtDocMob = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidtxtDocMob"
        result = ctrl
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidtextMax() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidtextMax = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidtextMax"
        result = ctrl
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidtxtRemarks() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidtxtRemarks = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidtxtRemarks"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hidtoMailId, hidccMailIds, hidsubMail and hidtxtBoby are added as one consecutive group of
    ''' four, each with the same build steps.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidtoMailId() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidtoMailId = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidtoMailId"
        result = ctrl
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidccMailIds() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidccMailIds = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidccMailIds"
        result = ctrl
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidsubMail() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidsubMail = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidsubMail"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' The ID hidtxtBoby is spelled exactly as shown; a lookup under any other spelling finds
    ''' nothing.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidtxtBoby() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidtxtBoby = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidtxtBoby"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' hdn_tpacode is the last control added to the panel, and the closing div literal comes right
    ''' after it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdn_tpacode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdn_tpacode = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_tpacode"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Fills UpdatePanel1's content container. The panel's CompiledTemplateBuilder calls this
    ''' method with that container, so every control here becomes a child of the container rather
    ''' than of the form directly. The order of AddParsedSubObject calls is the render order: first
    ''' the claim and file links with their grids and reload buttons, then the discharge details and
    ''' attachment area, then the action buttons, and last a long run of hidden inputs.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlUpdatePanel1Content(ByVal container As Global.System.Web.UI.Control)
        ' The locals hold each control only long enough to add it; each builder also stores the
        ' control in its page field, and that field is the reference that lasts.
        Dim claimAnchor As Global.System.Web.UI.HtmlControls.HtmlAnchor
        Dim dischargeLabelDiv, dischargeReasonLabel As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim selectedDateHidden As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim attachDiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim changeEventHidden As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim saveButton, cancelButton, ceedButton, printButton As Global.System.Web.UI.WebControls.Button
        Dim preReqStatusHidden As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim fileAnchor As Global.System.Web.UI.HtmlControls.HtmlAnchor
        Dim doCodeHidden, ptNoHidden, vscSlnoHidden, attachAppHidden, attachClaimHidden, paTypHidden, docHidden, slnoHidden, vSlnoHidden, fileUploaded1Hidden As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim claimFileGrid As Global.System.Web.UI.WebControls.GridView
        Dim fileUploaded2Hidden, folderNameHidden, phySlnoHidden, confirmHidden, opStatusHidden, confirmStHidden, confirmStValHidden, claimHidden, fileHidden, valueCodeHidden As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim reloadClaimButton As Global.System.Web.UI.HtmlControls.HtmlInputButton
        Dim fileTypesHidden, decimalHidden, inCodeHidden, docMobHidden, textMaxHidden, remarksHidden, toMailIdHidden, ccMailIdsHidden, subMailHidden, bodyHidden As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim gridReloadClaimButton As Global.System.Web.UI.HtmlControls.HtmlInputButton
        Dim tpaCodeHidden As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim fileGrid As Global.System.Web.UI.WebControls.GridView
        Dim reloadButton, gridReloadButton, reloadOpStatusButton As Global.System.Web.UI.HtmlControls.HtmlInputButton
        ' Every Control implements IParserAccessor, so the container accepts children the same way
        ' the form does.
        Dim parser As Global.System.Web.UI.IParserAccessor = container
        ' The opening markup of the panel comes from the string resource and sits in front of the
        ' two anchors.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2467, 321, True))
        ' a_claim and a_file are the only anchors in the panel and are added back to back,
        ' separated by whitespace.
        claimAnchor = __BuildControl_a_claim()
        parser.AddParsedSubObject(claimAnchor)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                    "))
        fileAnchor = __BuildControl_a_file()
        parser.AddParsedSubObject(fileAnchor)
        ' btnRemovCFile is plain HTML inside a literal, not a server control. It has no page
        ' field, raises no server event, and as a type=button input it does not submit the form on
        ' its own.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "                                    <input id=""btnRemovCFile"" type=""button"" value=""button"" />" & vbCrLf & "               " & vbCrLf & "                           </span>" & vbCrLf & "                        <span>" & vbCrLf & "                            "))
        ' The claim-file grid comes with two HtmlInputButtons, btnreload_cl and btngrdreload_cl,
        ' added directly after it.
        claimFileGrid = __BuildControlgridclaimfile_list()
        parser.AddParsedSubObject(claimFileGrid)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                            "))
        reloadClaimButton = __BuildControlbtnreload_cl()
        parser.AddParsedSubObject(reloadClaimButton)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                            "))
        gridReloadClaimButton = __BuildControlbtngrdreload_cl()
        parser.AddParsedSubObject(gridReloadClaimButton)
        ' A slice of the resource closes the claim area and opens the markup around grdfilelist.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2788, 302, True))
        ' grdfilelist is followed by btnreload, btngrdreload and btnreload_opstatus, the same
        ' grid-plus-buttons layout as the claim grid, plus one extra button.
        fileGrid = __BuildControlgrdfilelist()
        parser.AddParsedSubObject(fileGrid)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                            "))
        reloadButton = __BuildControlbtnreload()
        parser.AddParsedSubObject(reloadButton)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                            "))
        gridReloadButton = __BuildControlbtngrdreload()
        parser.AddParsedSubObject(gridReloadButton)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                              "))
        reloadOpStatusButton = __BuildControlbtnreload_opstatus()
        parser.AddParsedSubObject(reloadOpStatusButton)
        ' The literal closes the left side and opens the bedshift_popup_rht div that holds the
        ' discharge label, the reason label and hidSelectedDate.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        </span>" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & vbCrLf & "                    <div class=""bedshift_popup_rht"">" & vbCrLf & "                        "))
        dischargeLabelDiv = __BuildControldivlbl_Discharge()
        parser.AddParsedSubObject(dischargeLabelDiv)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        dischargeReasonLabel = __BuildControllbl_DischargeReason()
        parser.AddParsedSubObject(dischargeReasonLabel)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        selectedDateHidden = __BuildControlhidSelectedDate()
        parser.AddParsedSubObject(selectedDateHidden)
        ' A Clear div ends the floated left and right blocks before divAttach renders.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""Clear"">" & vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                "))
        attachDiv = __BuildControldivAttach()
        parser.AddParsedSubObject(attachDiv)
        ' Static markup from the resource sits between divAttach and txtChangeEvent.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3090, 1115, True))
        ' Despite its prefix, txtChangeEvent is an HtmlInputHidden, so it carries a posted value
        ' but shows no text box.
        changeEventHidden = __BuildControltxtChangeEvent()
        parser.AddParsedSubObject(changeEventHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        ' btSave, btnCancel, btnCeed and btn_Print are server Buttons inside the panel. Their
        ' clicks post back asynchronously and refresh only the panel, unless the panel's trigger
        ' settings are changed elsewhere.
        saveButton = __BuildControlbtSave()
        parser.AddParsedSubObject(saveButton)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                            "))
        cancelButton = __BuildControlbtnCancel()
        parser.AddParsedSubObject(cancelButton)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "                         "))
        ceedButton = __BuildControlbtnCeed()
        parser.AddParsedSubObject(ceedButton)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "                          "))
        printButton = __BuildControlbtn_Print()
        parser.AddParsedSubObject(printButton)
        ' Resource markup separates the buttons from the hidden-field block that starts with
        ' hdnPreReqStatus.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4205, 326, True))
        preReqStatusHidden = __BuildControlhdnPreReqStatus()
        parser.AddParsedSubObject(preReqStatusHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        doCodeHidden = __BuildControlhdnDoCode()
        parser.AddParsedSubObject(doCodeHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        ' From hdnPtNo to hdn_tpacode, each hidden input is built by its own builder in this class
        ' and is followed by a whitespace literal. Reordering these calls changes only the order
        ' of the inputs in the markup.
        ptNoHidden = __BuildControlhdnPtNo()
        parser.AddParsedSubObject(ptNoHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        vscSlnoHidden = __BuildControlhdnvscslno()
        parser.AddParsedSubObject(vscSlnoHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        attachAppHidden = __BuildControlhidattachfname_app()
        parser.AddParsedSubObject(attachAppHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                "))
        attachClaimHidden = __BuildControlhidattachfname_claim()
        parser.AddParsedSubObject(attachClaimHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        " & vbCrLf & "                        "))
        paTypHidden = __BuildControlhdnpatyp()
        parser.AddParsedSubObject(paTypHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        docHidden = __BuildControlhdndoc()
        parser.AddParsedSubObject(docHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        slnoHidden = __BuildControlhdnSlno()
        parser.AddParsedSubObject(slnoHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                         "))
        vSlnoHidden = __BuildControlhdn_vslno()
        parser.AddParsedSubObject(vSlnoHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        fileUploaded1Hidden = __BuildControlhdnCheckFileUploaded1()
        parser.AddParsedSubObject(fileUploaded1Hidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        fileUploaded2Hidden = __BuildControlhdnCheckFileUploaded2()
        parser.AddParsedSubObject(fileUploaded2Hidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        folderNameHidden = __BuildControlhidFolderName()
        parser.AddParsedSubObject(folderNameHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        phySlnoHidden = __BuildControlhidphyslno()
        parser.AddParsedSubObject(phySlnoHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        confirmHidden = __BuildControlhdnConfirm()
        parser.AddParsedSubObject(confirmHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                           "))
        opStatusHidden = __BuildControlhdn_opstatus()
        parser.AddParsedSubObject(opStatusHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                             "))
        confirmStHidden = __BuildControlhdnConfirm_st()
        parser.AddParsedSubObject(confirmStHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                            "))
        confirmStValHidden = __BuildControlhdnConfirm_st_val()
        parser.AddParsedSubObject(confirmStValHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        claimHidden = __BuildControllblClaim()
        parser.AddParsedSubObject(claimHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        fileHidden = __BuildControllblFile()
        parser.AddParsedSubObject(fileHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        valueCodeHidden = __BuildControlhdnValueCode()
        parser.AddParsedSubObject(valueCodeHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        fileTypesHidden = __BuildControlhdnFIleTypes()
        parser.AddParsedSubObject(fileTypesHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        decimalHidden = __BuildControlhdndecimal()
        parser.AddParsedSubObject(decimalHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                         "))
        inCodeHidden = __BuildControlhdn_incode()
        parser.AddParsedSubObject(inCodeHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbCrLf & vbCrLf & "                            "))
        docMobHidden = __BuildControlhidtxtDocMob()
        parser.AddParsedSubObject(docMobHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                           "))
        textMaxHidden = __BuildControlhidtextMax()
        parser.AddParsedSubObject(textMaxHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                           "))
        remarksHidden = __BuildControlhidtxtRemarks()
        parser.AddParsedSubObject(remarksHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbCrLf & vbCrLf & vbCrLf & "                           "))
        toMailIdHidden = __BuildControlhidtoMailId()
        parser.AddParsedSubObject(toMailIdHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                           "))
        ccMailIdsHidden = __BuildControlhidccMailIds()
        parser.AddParsedSubObject(ccMailIdsHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                           "))
        subMailHidden = __BuildControlhidsubMail()
        parser.AddParsedSubObject(subMailHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                         "))
        bodyHidden = __BuildControlhidtxtBoby()
        parser.AddParsedSubObject(bodyHidden)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbCrLf & vbCrLf & vbCrLf & "                    "))
        tpaCodeHidden = __BuildControlhdn_tpacode()
        parser.AddParsedSubObject(tpaCodeHidden)
        ' The closing div ends the container opened earlier in the panel's markup; any control
        ' added after this line would render outside it.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' Creates UpdatePanel1 and stores it in its page field. Its children are not built here: they
    ''' come through ContentTemplate and are created only when the panel instantiates that template.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel1() As Global.System.Web.UI.UpdatePanel
        Dim result As Global.System.Web.UI.UpdatePanel
        Dim ctrl As Global.System.Web.UI.UpdatePanel = New Global.System.Web.UI.UpdatePanel()
        UpdatePanel1 = ctrl
        ' CompiledTemplateBuilder wraps __BuildControlUpdatePanel1Content as the template. The
        ' panel passes it its content container, so the hidden-field page fields are filled only
        ' once that happens.
        ctrl.ContentTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf __BuildControlUpdatePanel1Content))
        ' As with the other controls, FindControl and postback routing use this ID, so it has to
        ' stay in step with any code or trigger that names UpdatePanel1.
        ctrl.ID = "UpdatePanel1"
        result = ctrl
        Return result
    End Function
End Class
End Namespace
