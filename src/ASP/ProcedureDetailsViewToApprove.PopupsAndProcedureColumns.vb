Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class insurance_proceduredetailsviewtoapprove_aspx
    Inherits Global.NS_DischargeRequest

    ''' <summary>
    ''' Builds the divPopUpSlide container, hidden at first through its inline style. Its children
    ''' are appended in render order, alternating static markup with the toMailId, ccMailIds,
    ''' subMail and txtBoby inputs, so the inputs land inside the table cells that the markup opens
    ''' around them.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivPopUpSlide() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        ' The page field is assigned before any children are added, so page code reaches this same
        ' div instance through divPopUpSlide.
        divPopUpSlide = ctrl
        ctrl.ID = "divPopUpSlide"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;  background-color: white;")
        Dim toMailIdBox As TextBox
        Dim ccMailIdsInput, subMailInput As HtmlInputText
        Dim bodyBox As TextBox
        Dim parser As IParserAccessor = ctrl
        ' The resource slices are read back to back from one page resource. 0 + 319 = 319 and 319
        ' + 273 = 592, and divSmSPop later continues at 592 + 278 = 870, so each offset depends on
        ' the lengths before it.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 319, True))
        toMailIdBox = __BuildControltoMailId()
        parser.AddParsedSubObject(toMailIdBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(319, 273, True))
        ccMailIdsInput = __BuildControlccMailIds()
        parser.AddParsedSubObject(ccMailIdsInput)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(592, 278, True))
        subMailInput = __BuildControlsubMail()
        parser.AddParsedSubObject(subMailInput)
        ' This literal closes the subMail row and opens the Body row. The txtBoby box added next
        ' sits in that row's second cell, so reordering these adds would break the table markup.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                    <tr>" & vbCrLf & "                        <td style=""width: 5%; text-align: center;"">Body" & vbCrLf & "                        </td>" & vbCrLf & "                        <td>" & vbCrLf & "                            "))
        bodyBox = __BuildControltxtBoby()
        parser.AddParsedSubObject(bodyBox)
        ' This closes the Body row and the table that the resource markup opened. The tags balance
        ' only when every literal and control is added in exactly this order.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                </table>" & vbCrLf & "               " & vbCrLf & "            "))
        Return ctrl
    End Function

    ''' <summary>
    ''' txtDocMob is a plain HTML text input capped at 25 characters and tagged with the class
    ''' "Mandatory ". The browser calls the client-side MatchingNum() whenever the input raises
    ''' change.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtDocMob() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtDocMob = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtDocMob"
        ctrl.Value = ""
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory ")
        ctrl.MaxLength = 25
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 246px;")
        CType(ctrl, IAttributeAccessor).SetAttribute("onchange", "MatchingNum();")
        Return ctrl
    End Function

    ''' <summary>
    ''' textMax is a multi-line server TextBox. ApplyStyleSheetSkin runs first, so the properties
    ''' set after it override any values from the page's stylesheet theme skin.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltextMax() As TextBox
        Dim ctrl As New TextBox()
        textMax = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "textMax"
        CType(ctrl, IAttributeAccessor).SetAttribute("value", "")
        ctrl.TextMode = TextBoxMode.MultiLine
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 246px; height: 133px")
        ctrl.MaxLength = 250
        Return ctrl
    End Function

    ''' <summary>
    ''' txtRemarks is a single-line input capped at 100 characters. Unlike txtDocMob, it has no
    ''' Mandatory class and no change handler.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtRemarks() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtRemarks = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtRemarks"
        ctrl.Value = ""
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 246px;")
        ctrl.MaxLength = 100
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the divSmSPop container, which is visible by default (display: block), unlike the
    ''' hidden divPopUpSlide. It interleaves markup with txtDocMob, textMax under a Message label,
    ''' and txtRemarks, in the order they render.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivSmSPop() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divSmSPop = ctrl
        ctrl.ID = "divSmSPop"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: pointer; display: block; background-color:white; ")
        Dim docMobInput As HtmlInputText
        Dim messageBox As TextBox
        Dim remarksInput As HtmlInputText
        Dim parser As IParserAccessor = ctrl
        ' The slice chain continues from the email popup: this one starts at 870 and 870 + 309 =
        ' 1179, which is exactly where the later slice begins, ending at 1179 + 276 = 1455.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(870, 309, True))
        docMobInput = __BuildControltxtDocMob()
        parser.AddParsedSubObject(docMobInput)
        ' This closes the txtDocMob row and opens the Message row. Its label is left-aligned,
        ' whereas the Body label in divPopUpSlide is centered.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                    <tr>" & vbCrLf & "                        <td style=""width: 5%; text-align: left;"">Message" & vbCrLf & "                        </td>" & vbCrLf & "                        <td>" & vbCrLf & "                            "))
        messageBox = __BuildControltextMax()
        parser.AddParsedSubObject(messageBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1179, 276, True))
        remarksInput = __BuildControltxtRemarks()
        parser.AddParsedSubObject(remarksInput)
        ' This closes the last row and the table. As in divPopUpSlide, the tags balance only when
        ' the literals and inputs are added in this order.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                </table>" & vbCrLf & "        " & vbCrLf & "            "))
        Return ctrl
    End Function

    ''' <summary>
    ''' chkSign is an HTML checkbox with no data binding. Its checked state comes back from the
    ''' posted form and is reached through the chkSign field.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlchkSign() As HtmlInputCheckBox
        Dim ctrl As New HtmlInputCheckBox()
        chkSign = ctrl
        ctrl.ID = "chkSign"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "float:left;margin-top:3px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Label1 shows fixed text about the patient-signed disclaimer form. The skin is applied first,
    ''' then the inline Style makes it bold, floated left and half width.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel1() As Label
        Dim ctrl As New Label()
        Label1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label1"
        ctrl.Text = "Disclaimer form is signed by the patient for pre-approval request"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "font-weight: bold; font-size: 1em; float: left; width: 50%; color:#076BAD;margin: 2px 0px 0px 0px; padding: 2px; min-height: 15px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Styles passed in by the caller are changed in place, so nothing is returned. This one and
    ''' __control11 both set only the grdItemStyle class.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control10(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "grdItemStyle"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control11(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "grdItemStyle"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control12(ByVal __ctrl As TableItemStyle)
    End Sub

    ''' <summary>
    ''' NumericFirstLast mode renders numbered page links plus First and Last links, and it uses the
    ''' texts set here for those two ends.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control13(ByVal __ctrl As PagerSettings)
        __ctrl.FirstPageText = "First"
        __ctrl.LastPageText = "Last"
        __ctrl.Mode = PagerButtons.NumericFirstLast
        __ctrl.NextPageText = "Next"
        __ctrl.PreviousPageText = "Prev."
    End Sub

    ''' <summary>
    ''' This gives the pager row the pgr class and leaves alignment untouched.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control14(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "pgr"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control17(ByVal __ctrl As TableItemStyle)
    End Sub

    ''' <summary>
    ''' The Sl# column shows the SiNo value as plain encoded text. __control17 leaves its header
    ''' style at the defaults.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control16() As BoundField
        Dim field As New BoundField()
        field.DataField = "SiNo"
        field.HeaderText = "Sl#"
        __BuildControl__control17(field.HeaderStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control19(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.CssClass = "ProcedTd"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control20(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.CssClass = "ProcedTd"
    End Sub

    ''' <summary>
    ''' The CPT Code column binds CPT_CODE. Left alignment is set directly on the styles and then
    ''' set again by __control19 and __control20 together with the ProcedTd class, so the end result
    ''' is left either way.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control18() As BoundField
        Dim field As New BoundField()
        field.DataField = "CPT_CODE"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.HeaderText = "CPT Code"
        ' With HtmlEncode off, the CPT_CODE value is written into the cell as-is, so any markup in
        ' it is rendered as HTML rather than shown as text.
        field.HtmlEncode = False
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        __BuildControl__control19(field.HeaderStyle)
        __BuildControl__control20(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control22(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.CssClass = "ProcedTd"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control23(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.CssClass = "ProcedTd"
    End Sub

    ''' <summary>
    ''' The Category column binds PCC_DESC and keeps the default HTML encoding, so its values always
    ''' appear as literal text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control21() As BoundField
        Dim field As New BoundField()
        field.DataField = "PCC_DESC"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.HeaderText = "Category"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        __BuildControl__control22(field.HeaderStyle)
        __BuildControl__control23(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control25(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.CssClass = "ProcedTd"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control26(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.CssClass = "ProcedTd"
    End Sub

    ''' <summary>
    ''' The Procedure Code column binds PDC_ALIAS. Like CPT Code, it turns off HTML encoding, so
    ''' markup in the alias renders in the cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control24() As BoundField
        Dim field As New BoundField()
        field.DataField = "PDC_ALIAS"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.HeaderText = "Procedure Code"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        field.HtmlEncode = False
        __BuildControl__control25(field.HeaderStyle)
        __BuildControl__control26(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control28(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.CssClass = "ProcedTd"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control29(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.CssClass = "ProcedTd"
    End Sub

    ''' <summary>
    ''' The Procedure column binds PDC_DESC with the same left-aligned ProcedTd styling as the other
    ''' text columns, and it keeps encoding on.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control27() As BoundField
        Dim field As New BoundField()
        field.DataField = "PDC_DESC"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.HeaderText = "Procedure"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        __BuildControl__control28(field.HeaderStyle)
        __BuildControl__control29(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control31(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control32(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    ''' <summary>
    ''' The Qty column binds PRN_QTY and right-aligns both the header and the cells, with no CSS
    ''' class, so the numbers line up on their right edge.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control30() As BoundField
        Dim field As New BoundField()
        field.DataField = "PRN_QTY"
        field.HeaderText = "Qty"
        __BuildControl__control31(field.HeaderStyle)
        __BuildControl__control32(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control34(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "HedrRight"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control35(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Right
        __ctrl.CssClass = "HedrRight"
    End Sub

    ''' <summary>
    ''' In the Rate column, the header gets only the HedrRight class, while each cell gets both the
    ''' class and explicit right alignment.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control33() As BoundField
        Dim field As New BoundField()
        field.DataField = "SCN_OPRATE"
        field.HeaderText = "Rate"
        __BuildControl__control34(field.HeaderStyle)
        __BuildControl__control35(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control37(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.CssClass = "ProcedTd"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control38(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Right
        __ctrl.CssClass = "ProcedTd"
    End Sub

    ''' <summary>
    ''' In the Discount% column, the header is left-aligned and the values are right-aligned, and
    ''' both use ProcedTd. Net Amt below follows the same split.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control36() As BoundField
        Dim field As New BoundField()
        field.DataField = "SCN_DISCOUNTPER"
        field.HeaderText = "Discount%"
        __BuildControl__control37(field.HeaderStyle)
        __BuildControl__control38(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control40(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.CssClass = "ProcedTd"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control41(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Right
        __ctrl.CssClass = "ProcedTd"
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control39() As BoundField
        Dim field As New BoundField()
        field.DataField = "NetAmnt"
        field.HeaderText = " Net Amt"
        __BuildControl__control40(field.HeaderStyle)
        __BuildControl__control41(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control43(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control44(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control42() As BoundField
        Dim field As New BoundField()
        __BuildControl__control43(field.HeaderStyle)
        __BuildControl__control44(field.ItemStyle)
        Return field
    End Function

    ''' <summary>
    ''' chkSelectAlldrops goes in the Status header with empty text, so only the box renders. The
    ''' checksttatus class is its only distinguishing mark besides the ID.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control47() As CheckBox
        Dim ctrl As New CheckBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkSelectAlldrops"
        ctrl.Text = ""
        ctrl.CssClass = "checksttatus"
        Return ctrl
    End Function

    ''' <summary>
    ''' The template builder calls this each time the Status header is instantiated. It fills the
    ''' given container with the label "Status" followed by the checkbox.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control46(ByVal __ctrl As Control)
        Dim selectAll As CheckBox
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Status " & vbCrLf & "                                "))
        selectAll = __BuildControl__control47()
        parser.AddParsedSubObject(selectAll)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' Value and Text match only for Pending. Picking "Approved" posts the value "Approve" and
    ''' picking "Rejected" posts "Reject", so code that reads SelectedValue must compare against
    ''' those shorter strings.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control51() As ListItem
        Dim item As New ListItem()
        item.Value = "Pending"
        item.Text = "Pending"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control52() As ListItem
        Dim item As New ListItem()
        item.Value = "Approve"
        item.Text = "Approved"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control53() As ListItem
        Dim item As New ListItem()
        item.Value = "Reject"
        item.Text = "Rejected"
        Return item
    End Function

    ''' <summary>
    ''' The items are added in this order, and none is marked Selected. A DropDownList with no
    ''' selection renders its first item as chosen, so a fresh row shows Pending.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control50(ByVal __ctrl As ListItemCollection)
        Dim pendingItem As ListItem = __BuildControl__control51()
        __ctrl.Add(pendingItem)
        Dim approveItem As ListItem = __BuildControl__control52()
        __ctrl.Add(approveItem)
        Dim rejectItem As ListItem = __BuildControl__control53()
        __ctrl.Add(rejectItem)
    End Sub

    ''' <summary>
    ''' A new ddlStatus is built each time the item template is instantiated, so every data row gets
    ''' its own list. The list is 98 percent of the cell width and carries the chk class.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control49() As DropDownList
        Dim ctrl As New DropDownList()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ddlStatus"
        ctrl.Width = New Unit(98.0R, UnitType.Percentage)
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "chk")
        __BuildControl__control50(ctrl.Items)
        Return ctrl
    End Function

    ''' <summary>
    ''' This is the Status item template body. It is called once per data row with that row's
    ''' container and wraps the dropdown in whitespace literals.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control48(ByVal __ctrl As Control)
        Dim statusList As DropDownList
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        statusList = __BuildControl__control49()
        parser.AddParsedSubObject(statusList)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "                            "))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control54(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    ''' <summary>
    ''' Because HeaderTemplate is set, the template's "Status" text and checkbox render instead of
    ''' HeaderText. The Nothing extract method means no bound values are pulled back from the row
    ''' automatically, so the chosen status has to be read from the ddlStatus control itself.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control45() As TemplateField
        Dim field As New TemplateField()
        field.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control46))
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control48), Nothing)
        field.HeaderText = "Status"
        field.ShowHeader = True
        __BuildControl__control54(field.HeaderStyle)
        Return field
    End Function

    ''' <summary>
    ''' chkSelectAlltext is the header checkbox of the approval-code column, marked with the
    ''' checkcode class and shown without text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control57() As CheckBox
        Dim ctrl As New CheckBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkSelectAlltext"
        ctrl.Text = ""
        ctrl.CssClass = "checkcode"
        Return ctrl
    End Function

    ''' <summary>
    ''' This is the header template body for the approval-code column. It adds the label "Appr
    ''' Code" and then the checkbox to the header container.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control56(ByVal __ctrl As Control)
        Dim selectAll As CheckBox
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Appr  Code" & vbCrLf & "                                "))
        selectAll = __BuildControl__control57()
        parser.AddParsedSubObject(selectAll)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' txtAppCode renders disabled, and browsers do not submit disabled fields. Its value therefore
    ''' arrives on postback only if client code enables it first. Its text is filled during data
    ''' binding by __DataBinding__control59.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control59() As TextBox
        Dim ctrl As New TextBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "txtAppCode Mandatory"
        ctrl.ID = "txtAppCode"
        ctrl.Width = New Unit(70.0R, UnitType.Percentage)
        ctrl.Enabled = False
        CType(ctrl, IAttributeAccessor).SetAttribute("pasteable", "")
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control59
        Return ctrl
    End Function

    ''' <summary>
    ''' This runs during each row's DataBinding. The text box's BindingContainer is the row, which
    ''' is cast to IDataItemContainer to reach that row's data item, and the cast throws if the box
    ''' ends up outside such a container.
    ''' </summary>
    Public Sub __DataBinding__control59(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As IDataItemContainer
        Dim target As TextBox = CType(sender, TextBox)
        container = CType(CObj(target.BindingContainer), IDataItemContainer)
        ' The name INS_APPROVALCODE is looked up late-bound on the data item, so the bound source
        ' must expose it. Convert.ToString turns Nothing and DBNull into an empty string, which
        ' leaves the box blank.
        target.Text = Convert.ToString(container.DataItem("INS_APPROVALCODE"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' This is the item template body for approval codes. It is called once per data row and places
    ''' one txtAppCode between whitespace literals.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control58(ByVal __ctrl As Control)
        Dim appCodeBox As TextBox
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        appCodeBox = __BuildControl__control59()
        parser.AddParsedSubObject(appCodeBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' Here too the header template replaces HeaderText, so the header shows "Appr  Code" with its
    ''' checkbox rather than "Appr. Code".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control55() As TemplateField
        Dim field As New TemplateField()
        field.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control56))
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control58), Nothing)
        field.HeaderText = "Appr. Code"
        Return field
    End Function

    ''' <summary>
    ''' txtApprDate stays enabled, unlike txtAppCode, so its edited value posts back normally. The
    ''' txtExDate class is its styling hook, and its text comes from ins_APPDATE.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control62() As TextBox
        Dim ctrl As New TextBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtApprDate"
        ctrl.CssClass = "txtExDate"
        ctrl.Width = New Unit(70.0R, UnitType.Percentage)
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control62
        Return ctrl
    End Function

    ''' <summary>
    ''' This uses the same binding steps as __DataBinding__control59 but reads ins_APPDATE.
    ''' </summary>
    Public Sub __DataBinding__control62(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As IDataItemContainer
        Dim target As TextBox = CType(sender, TextBox)
        container = CType(CObj(target.BindingContainer), IDataItemContainer)
        ' The value is formatted with the current culture, so a date value's text, including the
        ' order of day and month, depends on the culture of the request thread when the row binds.
        target.Text = Convert.ToString(container.DataItem("ins_APPDATE"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' This is the item template body for the approval date column. It adds one txtApprDate per
    ''' data row, wrapped in whitespace literals.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control61(ByVal __ctrl As Control)
        Dim apprDateBox As TextBox
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        apprDateBox = __BuildControl__control62()
        parser.AddParsedSubObject(apprDateBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
    End Sub
End Class
End Namespace
