Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Web
Imports System.Web.Services


Namespace ASP
Partial Public Class insurance_proceduredetailsviewtoapprove_aspx
    Inherits Global.NS_DischargeRequest

    ''' <summary>
    ''' Builds the server-side form that holds all of the page's visible server controls and returns
    ''' it without a parent. __BuildControlTree adds it to the page. Children are appended in markup
    ''' order, with LiteralControls holding the static HTML between the server controls. That child
    ''' order is also the order they render in.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlDischargeRequest() As Global.System.Web.UI.HtmlControls.HtmlForm
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlForm
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlForm
        ' The form is stored in the page's DischargeRequest field before any child is added, so
        ' the field and the control tree refer to the same instance from the start.
        Me.DischargeRequest = __ctrl
        ' FindControl looks the form up by this ID, so renaming it breaks any lookup by the old
        ' name.
        __ctrl.ID = "DischargeRequest"

        ' AddParsedSubObject appends its argument as the next child of the form. Calling it
        ' repeatedly is how literal HTML and server controls get interleaved in document order.
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)

        ' Whitespace-only literals keep the rendered markup laid out as written and have no other
        ' effect.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        "))

        Dim __ctrl1 As Global.System.Web.UI.ScriptManager
        ' The ScriptManager goes in before UpdateProgess1 and UpdatePanel1 because those controls
        ' look for a ScriptManager that already sits ahead of them in the tree. Moving it after
        ' them makes them fail at initialization.
        __ctrl1 = Me.__BuildControlScriptManager1
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "          "))

        Dim __ctrl2 As Global.System.Web.UI.UpdateProgress
        ' UpdateProgess1 follows the ScriptManager directly; it displays its content while an
        ' asynchronous postback from the page is in progress.
        __ctrl2 = Me.__BuildControlUpdateProgess1
        __parser.AddParsedSubObject(__ctrl2)
        ' The text of a resource-based literal is a slice of the page's string resource, given by
        ' an offset and a length. It is not stored inline, so these two numbers have to stay in
        ' step with that resource.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4531, 840, True))

        Dim __ctrl3 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl3 = Me.__BuildControldivLbl_pId
        __parser.AddParsedSubObject(__ctrl3)
        ' The literal closes the cell before it, writes the "Patient Name" caption cell and opens
        ' the value cell that divLbl_PatientName fills. These fragments are valid table markup
        ' only together with their neighbours, so removing a control also means adjusting the
        ' literals around it.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "                         </td>" & vbCrLf & "                        <td style=""width:10%;"">" & vbCrLf & "                                   Patient Name" & vbCrLf & vbCrLf & "                         </td>" & vbCrLf & "                         <td style=""width:22%;"">  " & vbCrLf & "                              "))

        Dim __ctrl4 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl4 = Me.__BuildControldivLbl_PatientName
        __parser.AddParsedSubObject(__ctrl4)
        ' The caption is Doctor Name, and its value cell is 20% wide where the patient value cell
        ' is 22%. Column widths are fixed in these literals, not in the controls.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("</td>" & vbCrLf & "                       <td style=""width:12%;"">" & vbCrLf & "                               Doctor Name" & vbCrLf & vbCrLf & "                         </td>" & vbCrLf & "                         <td style=""width:20%;"">  " & vbCrLf & "                              "))

        Dim __ctrl5 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl5 = Me.__BuildControldivLbl_DocName
        __parser.AddParsedSubObject(__ctrl5)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5371, 278, True))

        Dim __ctrl6 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl6 = Me.__BuildControldivLbl_priority
        __parser.AddParsedSubObject(__ctrl6)
        ' Insurance Company and TPA Name take the next two caption/value pairs in the same row.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "                         </td>" & vbCrLf & "                       <td style=""width:10%;"">" & vbCrLf & "                             Insurance Company" & vbCrLf & vbCrLf & "                         </td>" & vbCrLf & "                           <td style=""width:20%;"">  " & vbCrLf & "                               "))

        Dim __ctrl7 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl7 = Me.__BuildControldivLbl_InsComp
        __parser.AddParsedSubObject(__ctrl7)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("</td>" & vbCrLf & "                          <td style=""width:10%;"">" & vbCrLf & "                              TPA Name" & vbCrLf & vbCrLf & "                         </td>" & vbCrLf & "                           <td style=""width:20%;"">  " & vbCrLf & "                              "))

        Dim __ctrl8 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl8 = Me.__BuildControldivLbl_TpaName
        __parser.AddParsedSubObject(__ctrl8)
        ' The literal closes the first row and opens a second one: Policy Name, then Policy Type
        ' and Policy/Card No from the literals that follow.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("</td>" & vbCrLf & vbCrLf & vbCrLf & "              </tr>" & vbCrLf & "                <tr>" & vbCrLf & "                    <td style=""width:10%;"">" & vbCrLf & "                         Policy Name" & vbCrLf & vbCrLf & "                  </td>" & vbCrLf & "                         <td style=""width:20%;"">  " & vbCrLf & "                               "))

        Dim __ctrl9 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl9 = Me.__BuildControldivLbl_PolicyName
        __parser.AddParsedSubObject(__ctrl9)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("</td>" & vbCrLf & "                          <td style=""width:10%;""> " & vbCrLf & "                              Policy Type" & vbCrLf & vbCrLf & "                         </td>" & vbCrLf & "                          <td style=""width:20%;"">  " & vbCrLf & "                             "))

        Dim __ctrl10 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl10 = Me.__BuildControldivLbl_PolicyType
        __parser.AddParsedSubObject(__ctrl10)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("</td>" & vbCrLf & "                         <td style=""width:10%;"">" & vbCrLf & "                             Policy/Card No" & vbCrLf & vbCrLf & "                         </td>" & vbCrLf & "                         <td style=""width:20%;"">  " & vbCrLf & "                              "))

        Dim __ctrl11 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl11 = Me.__BuildControldivLbl_PolicyNo
        __parser.AddParsedSubObject(__ctrl11)
        ' The literal starts a third row: Request From, then Requested date and Scheme.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("</td>" & vbCrLf & vbCrLf & vbCrLf & "              </tr>" & vbCrLf & "                <tr>" & vbCrLf & "                <td style=""width:10%;"">" & vbCrLf & "                         Request From" & vbCrLf & vbCrLf & "                  </td>" & vbCrLf & "                           <td style=""width:20%;"">  " & vbCrLf & "                             "))

        Dim __ctrl12 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl12 = Me.__BuildControldivLbl_ReqFrom
        __parser.AddParsedSubObject(__ctrl12)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("</td>" & vbCrLf & "                         <td style=""width:10%;"">" & vbCrLf & "                                 Requested date" & vbCrLf & vbCrLf & "                         </td>" & vbCrLf & "                          <td style=""width:20%;"">  " & vbCrLf & "                               "))

        Dim __ctrl13 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl13 = Me.__BuildControldivLbl_reqDate
        __parser.AddParsedSubObject(__ctrl13)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("</td>" & vbCrLf & "                         <td style=""width:10%;"">" & vbCrLf & "                               Scheme" & vbCrLf & vbCrLf & "                         </td>" & vbCrLf & "                          <td style=""width:20%;"">  " & vbCrLf & "                               "))

        Dim __ctrl14 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl14 = Me.__BuildControldivLbl_Scheme
        __parser.AddParsedSubObject(__ctrl14)
        ' A fourth row opens with the "Claim File Upload" caption. Its value cell holds a group of
        ' four controls, not a single div.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("</td>" & vbCrLf & vbCrLf & vbCrLf & "              </tr>" & vbCrLf & vbCrLf & "              <tr>" & vbCrLf & "                    <td style=""width:10%;"">" & vbCrLf & "                        Claim File Upload" & vbCrLf & vbCrLf & "                    </td>" & vbCrLf & "                      <td style=""width:20%;"">  " & vbCrLf & "                    "))

        Dim __ctrl15 As Global.System.Web.UI.WebControls.FileUpload
        ' The claim group renders as txt_RepFileUpload, btn_RepFileUpload, ImgClaim, a line break
        ' and then lbltypeNames, in exactly this order.
        __ctrl15 = Me.__BuildControltxt_RepFileUpload
        __parser.AddParsedSubObject(__ctrl15)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                    "))

        Dim __ctrl16 As Global.System.Web.UI.WebControls.Button
        __ctrl16 = Me.__BuildControlbtn_RepFileUpload
        __parser.AddParsedSubObject(__ctrl16)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                 " & vbCrLf & " " & vbCrLf & "                          "))

        Dim __ctrl17 As Global.System.Web.UI.HtmlControls.HtmlImage
        __ctrl17 = Me.__BuildControlImgClaim
        __parser.AddParsedSubObject(__ctrl17)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                          <br />" & vbCrLf & "                          " & vbCrLf & "                    "))

        Dim __ctrl18 As Global.System.Web.UI.WebControls.Label
        __ctrl18 = Me.__BuildControllbltypeNames
        __parser.AddParsedSubObject(__ctrl18)
        ' The literal closes the claim cell and opens the "File Attachment" cell, whose group has
        ' the same shape: txt_fileupload, btn_upload, ImageFile, a line break and lblFileNames2.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(" " & vbCrLf & "               </td>" & vbCrLf & "                       <td style=""width:10%;"">" & vbCrLf & "                            File Attachment" & vbCrLf & "                       </td>" & vbCrLf & "                      <td style=""width:20%;"">" & vbCrLf & "                          "))

        Dim __ctrl19 As Global.System.Web.UI.WebControls.FileUpload
        __ctrl19 = Me.__BuildControltxt_fileupload
        __parser.AddParsedSubObject(__ctrl19)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))

        Dim __ctrl20 As Global.System.Web.UI.WebControls.Button
        __ctrl20 = Me.__BuildControlbtn_upload
        __parser.AddParsedSubObject(__ctrl20)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))

        Dim __ctrl21 As Global.System.Web.UI.HtmlControls.HtmlImage
        __ctrl21 = Me.__BuildControlImageFile
        __parser.AddParsedSubObject(__ctrl21)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                             <br />"))

        Dim __ctrl22 As Global.System.Web.UI.WebControls.Label
        __ctrl22 = Me.__BuildControllblFileNames2
        __parser.AddParsedSubObject(__ctrl22)
        ' A longer stretch of static markup, held in the string resource, separates the attachment
        ' group from div1.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5649, 962, True))

        Dim __ctrl23 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl23 = Me.__BuildControldiv1
        __parser.AddParsedSubObject(__ctrl23)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                       </td>" & vbCrLf & "                        <td style=""width:10%;"">" & vbCrLf & "                                   "))

        Dim __ctrl24 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl24 = Me.__BuildControldiv2
        __parser.AddParsedSubObject(__ctrl24)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                         <td style=""width:20%;"">" & vbCrLf & vbCrLf & "                                    "))

        Dim __ctrl25 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl25 = Me.__BuildControldivqryAskTo
        __parser.AddParsedSubObject(__ctrl25)
        ' Static markup from the resource sits between divqryAskTo and the two notification
        ' checkboxes.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6611, 336, True))

        Dim __ctrl26 As Global.System.Web.UI.WebControls.CheckBox
        ' checkboxSendSMS and checkboxSendMail each sit inside their own span. The literals around
        ' them close one span and open the next, so the checkboxes have to stay in this order, or
        ' those span tags need rewriting.
        __ctrl26 = Me.__BuildControlcheckboxSendSMS
        __parser.AddParsedSubObject(__ctrl26)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                    </span>" & vbCrLf & "                           <span class="" "" style=""border-radius: 10px 10px 10px 10px !important;"">" & vbCrLf & "                                        "))

        Dim __ctrl27 As Global.System.Web.UI.WebControls.CheckBox
        __ctrl27 = Me.__BuildControlcheckboxSendMail
        __parser.AddParsedSubObject(__ctrl27)
        ' After the checkbox spans, the literal closes the row and opens a Remarks row whose value
        ' cell holds txtQuery.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                    </span>" & vbCrLf & "                          </td>" & vbCrLf & "              </tr>" & vbCrLf & vbCrLf & "              <tr>" & vbCrLf & "                  <td>Remarks</td>" & vbCrLf & "                   <td>  "))

        Dim __ctrl28 As Global.System.Web.UI.HtmlControls.HtmlTextArea
        ' txtQuery is an HtmlTextArea, so server code reads the posted remarks from its Value
        ' property.
        __ctrl28 = Me.__BuildControltxtQuery
        __parser.AddParsedSubObject(__ctrl28)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6947, 629, True))

        Dim __ctrl29 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' divPopUpSlide and divSmSPop are added one after the other, with only whitespace between
        ' them.
        __ctrl29 = Me.__BuildControldivPopUpSlide
        __parser.AddParsedSubObject(__ctrl29)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "            "))

        Dim __ctrl30 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl30 = Me.__BuildControldivSmSPop
        __parser.AddParsedSubObject(__ctrl30)
        ' The literal opens an inline-styled strip for chkSign and Label1, then closes it before
        ' the grid's container opens.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "            <div style=""padding: 4px;height: 27px;width:100%;background-color: #ededed;box-sizing:border-box;margin-top: 1px;"" class=""LGBorder"">" & vbCrLf & "                 "))

        Dim __ctrl31 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox
        __ctrl31 = Me.__BuildControlchkSign
        __parser.AddParsedSubObject(__ctrl31)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(" " & vbCrLf & "        "))

        Dim __ctrl32 As Global.System.Web.UI.WebControls.Label
        __ctrl32 = Me.__BuildControlLabel1
        __parser.AddParsedSubObject(__ctrl32)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "            </div>" & vbCrLf & "           " & vbCrLf & "            <div style=""float: left; width: 100%"">" & vbCrLf & "         "))

        Dim __ctrl33 As Global.System.Web.UI.WebControls.GridView
        ' grdProcDetls renders inside a full-width left-floated div that the surrounding literals
        ' open and close.
        __ctrl33 = Me.__BuildControlgrdProcDetls
        __parser.AddParsedSubObject(__ctrl33)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            <div class=""bedshift_popup_lft"">" & vbCrLf & "                "))

        Dim __ctrl34 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' __control81 and __control82 share the bedshift_popup_lft div, which the following
        ' literal closes.
        __ctrl34 = Me.__BuildControl__control81
        __parser.AddParsedSubObject(__ctrl34)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))

        Dim __ctrl35 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl35 = Me.__BuildControl__control82
        __parser.AddParsedSubObject(__ctrl35)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "            </div>" & vbCrLf & "          " & vbCrLf & "                " & vbCrLf & "                 "))

        Dim __ctrl36 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl36 = Me.__BuildControldivDetails
        __parser.AddParsedSubObject(__ctrl36)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "           " & vbCrLf & "           " & vbCrLf & "                 " & vbCrLf & "           " & vbCrLf & "                " & vbCrLf & "                " & vbCrLf & "             " & vbCrLf & "             " & vbCrLf & "            "))

        Dim __ctrl37 As Global.System.Web.UI.UpdatePanel
        ' UpdatePanel1 is the last server control in the form. Its children come from its content
        ' template, not from this method, and the resource literal after it ends the form's
        ' content.
        __ctrl37 = Me.__BuildControlUpdatePanel1
        __parser.AddParsedSubObject(__ctrl37)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7576, 611, True))

        ' The caller still has to add the returned form to the page; it has no parent until then.
        Return __ctrl
    End Function

    ''' <summary>
    ''' Builds the page's control tree: the form is the only child this method adds to the page.
    ''' Rendering is then handed to __Render__control1 instead of the default child-by-child render.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControlTree(ByVal __ctrl As Global.ASP.insurance_proceduredetailsviewtoapprove_aspx)
        ' Event validation is switched off for this page before any child exists. Postback and
        ' callback arguments are therefore not checked against values registered during rendering.
        __ctrl.EnableEventValidation = False
        ' Culture is initialized before any control is built, so the rest of the request runs
        ' under the page's culture settings.
        Me.InitializeCulture()
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlForm
        __ctrl1 = Me.__BuildControlDischargeRequest
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)

        ' The form becomes the page's first child, and __Render__control1 relies on it being at
        ' index 0.
        __parser.AddParsedSubObject(__ctrl1)
        ' Once this delegate is set, the page no longer renders its children on its own. The form
        ' appears only where __Render__control1 calls RenderControl on it.
        __ctrl.SetRenderMethodDelegate(New Global.System.Web.UI.RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    ''' <summary>
    ''' Writes the full response: slices of the string resource are interleaved with request values
    ''' placed inside client-script string literals, then the form is rendered and the document is
    ''' closed. parameterContainer is the page passed in by the render delegate.
    ''' </summary>
    Private Sub __Render__control1(ByVal __w As Global.System.Web.UI.HtmlTextWriter, ByVal parameterContainer As Global.System.Web.UI.Control)
        ' WriteUTF8ResourceString copies one offset/length slice of the string resource straight
        ' to the writer, so the text is written without building an intermediate string.
        Me.WriteUTF8ResourceString(__w, 8187, 3134, True)
        ' Request("SlNo") checks the query string, then form fields, cookies and server variables,
        ' so a form field or cookie named SlNo is used if the query string lacks one.
        ' JavaScriptStringEncode escapes quotes, backslashes and control characters, so the value
        ' cannot end the single-quoted script string it sits in.
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("SlNo")))
        ' The literal closes the quoted SlNo, appends &Mode=Q&Type=R, then starts a second URL to
        ' InsPrintPreview.aspx that ends in an open quote. The next write supplies that URL's Slno
        ' value.
        __w.Write("' + ""&Mode=Q&Type=R"";" & vbCrLf & "                url = '../Insurance/InsPrintPreview.aspx?Mode=Q&Type=R&Slno=' + '")
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("SlNo")))
        Me.WriteUTF8ResourceString(__w, 11321, 1709, True)
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("SlNo")))
        ' The same SlNo/print-preview fragment appears twice, for two separate script blocks. A
        ' change to this URL has to be made in both copies.
        __w.Write("' + ""&Mode=Q&Type=R"";" & vbCrLf & "                url = '../Insurance/InsPrintPreview.aspx?Mode=Q&Type=R&Slno=' + '")
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("SlNo")))
        Me.WriteUTF8ResourceString(__w, 13030, 3361, True)
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("SlNo")))
        Me.WriteUTF8ResourceString(__w, 16391, 6595, True)
        ' Pt_No, IpNo, DoCode and AdmitDate are encoded one by one, and the '&Name=' text between
        ' them is fixed, so they end up in the client URL in this order. For example, Pt_No=P1 and
        ' IpNo=7 produce ...P1' + '&IpNo=' + '7' + '&DoCode=' ... in the script.
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("Pt_No")))
        __w.Write("' + '&IpNo=' + '")
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("IpNo")))
        __w.Write("' + '&DoCode=' + '")
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        __w.Write("' + '&AdmitDate=' + '")
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("AdmitDate")))
        Me.WriteUTF8ResourceString(__w, 22986, 37399, True)
        ' Status and FromPage are each written inside their own resource-delimited script context
        ' and encoded the same way as the values above.
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("Status")))
        Me.WriteUTF8ResourceString(__w, 60385, 8003, True)
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("FromPage")))
        Me.WriteUTF8ResourceString(__w, 68388, 4785, True)
        __w.Write(sAllowedTypes)
        Me.WriteUTF8ResourceString(__w, 73173, 11974, True)
        ' Controls(0) is the form added by __BuildControlTree. Adding another page-level child
        ' ahead of it would make this render the wrong control.
        parameterContainer.Controls(0).RenderControl(__w)
        ' The document ends right after the form, so nothing rendered later in the request appears
        ' after the closing html tag.
        __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        ' The resource-based literals built by __BuildControlTree, and the render method, read
        ' slices of __stringResource. The pointer therefore has to be set before either runs.
        Me.SetStringResourcePointer(Global.ASP.insurance_proceduredetailsviewtoapprove_aspx.__stringResource, 0)
        Me.__BuildControlTree(Me)
        ' Registers the files listed in __fileDependencies as dependencies of this page.
        Me.AddWrappedFileDependencies(Global.ASP.insurance_proceduredetailsviewtoapprove_aspx.__fileDependencies)
        ' ValidateInput enables request validation. Later reads of Form, QueryString or Cookies,
        ' including the Request(...) lookups during rendering, throw
        ' HttpRequestValidationException when a value looks like markup.
        Me.Request.ValidateInput()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1718129642
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Overrides Sub ProcessRequest(ByVal context As Global.System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub

End Class
End Namespace
