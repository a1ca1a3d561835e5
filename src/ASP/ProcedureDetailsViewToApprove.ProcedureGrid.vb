Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class insurance_proceduredetailsviewtoapprove_aspx
        Inherits Global.NS_DischargeRequest

        ''' <summary>
        ''' Builds the "Appr/ Rej Date" column, whose cell content comes from
        ''' __BuildControl__control61 once per data row. Passing Nothing as the second builder
        ''' argument means no values are extracted from the template for two-way binding, so this
        ''' column gives nothing back to update or insert operations.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control61), Nothing)
            field.HeaderText = "Appr/ Rej Date"
            Return field
        End Function

        ''' <summary>
        ''' Builds the header check box "chkSelectAllDate". The skin is applied before the
        ''' properties are set, so CssClass, Text and Enabled given here override any value from the
        ''' page theme. Because Text is empty, only the box itself shows, and the header literal in
        ''' __BuildControl__control64 acts as its caption.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control65() As CheckBox
            Dim checkBox As New CheckBox()
            checkBox.TemplateControl = Me
            checkBox.ApplyStyleSheetSkin(Me)
            checkBox.ID = "chkSelectAllDate"
            checkBox.Text = ""
            checkBox.CssClass = "checkcode"
            checkBox.Enabled = True
            Return checkBox
        End Function

        ''' <summary>
        ''' Fills the header cell of the approval-expiry column: the caption "Appr Exp   Date"
        ''' followed by the check box. Items appear in the order they are added, so the check box
        ''' always comes after the caption text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control64(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Appr Exp   Date" & vbCrLf & "                               " & vbCrLf & "                                "))
            Dim checkBox As CheckBox = __BuildControl__control65()
            parser.AddParsedSubObject(checkBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        End Sub

        ''' <summary>
        ''' Builds the per-row expiry date box. It is disabled and has the CSS classes "txtExDate"
        ''' and "Mandatory". A browser leaves disabled inputs out of a form post, so while this box
        ''' stays disabled its text does not come back on postback. The DataBinding handler fills
        ''' the box each time its row is data-bound.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control67() As TextBox
            Dim textBox As New TextBox()
            textBox.TemplateControl = Me
            textBox.ApplyStyleSheetSkin(Me)
            textBox.ID = "txtExDate"
            textBox.CssClass = "txtExDate Mandatory"
            textBox.Width = New Unit(70.0, UnitType.Percentage)
            textBox.Enabled = False
            CType(textBox, IAttributeAccessor).SetAttribute("pasteable", "")
            AddHandler textBox.DataBinding, AddressOf __DataBinding__control67
            Return textBox
        End Function

        ''' <summary>
        ''' Runs when the row binds. BindingContainer is the GridViewRow, which implements
        ''' IDataItemContainer, and DataItem is that row's source object. The column lookup is
        ''' resolved at run time through the item's default indexer, so a source without
        ''' "PRD_APPEXPDATE" throws at bind time. A null or DBNull value becomes an empty string.
        ''' Any other value is formatted with the current culture, so a DateTime includes its time
        ''' part in that culture's general format.
        ''' </summary>
        Public Sub __DataBinding__control67(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As TextBox = CType(sender, TextBox)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = Convert.ToString(container.DataItem("PRD_APPEXPDATE"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Item template of the approval-expiry column. Each call receives a fresh cell container,
        ''' so every row gets its own "txtExDate" box, placed between whitespace literals.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control66(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim textBox As TextBox = __BuildControl__control67()
            parser.AddParsedSubObject(textBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                              " & vbCrLf & "                            "))
        End Sub

        ''' <summary>
        ''' Combines the two templates above into one column. The header uses a plain
        ''' CompiledTemplateBuilder because a header cell has no data item to bind. When a
        ''' HeaderTemplate is present, the header cell shows the template's content, so "Appr. Exp
        ''' Date" in HeaderText does not appear there.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control63() As TemplateField
            Dim field As New TemplateField()
            field.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control64))
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control66), Nothing)
            field.HeaderText = "Appr. Exp Date"
            Return field
        End Function

        ''' <summary>
        ''' Builds a hidden input that carries the row's "pd_code" value to the client and back on
        ''' postback. It has no server event, so its posted value is only available by reading the
        ''' control.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control70() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdn_dpd_code"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control70
            Return hidden
        End Function

        ''' <summary>
        ''' Copies "pd_code" from the bound row into Value. A missing value becomes an empty string,
        ''' because Convert.ToString turns null and DBNull into "".
        ''' </summary>
        Public Sub __DataBinding__control70(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("pd_code"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds a second hidden input that holds the row's "DOCREMARKS" text. That text is
        ''' separate from the visible remarks box, which is filled from "PRC_INSREMARKS".
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control71() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnRemarks"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control71
            Return hidden
        End Function

        Public Sub __DataBinding__control71(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("DOCREMARKS"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the editable remarks box. MultiLine makes it render as a textarea, and "resize:
        ''' none" stops the user from dragging it larger than its 15px height and 70% width. Unlike
        ''' the expiry date box it is enabled, so its text is posted back.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control72() As TextBox
            Dim textBox As New TextBox()
            textBox.TemplateControl = Me
            textBox.ApplyStyleSheetSkin(Me)
            textBox.CssClass = "txtRemarks"
            textBox.ID = "txtRemarks"
            textBox.TextMode = TextBoxMode.MultiLine
            CType(textBox, IAttributeAccessor).SetAttribute("Style", "resize: none")
            textBox.Width = New Unit(70.0, UnitType.Percentage)
            textBox.Height = New Unit(15.0, UnitType.Pixel)
            AddHandler textBox.DataBinding, AddressOf __DataBinding__control72
            Return textBox
        End Function

        ''' <summary>
        ''' Fills the remarks box from "PRC_INSREMARKS" when the row binds. Null and DBNull values
        ''' produce an empty box.
        ''' </summary>
        Public Sub __DataBinding__control72(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As TextBox = CType(sender, TextBox)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = Convert.ToString(container.DataItem("PRC_INSREMARKS"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the remarks cell in this order: code hidden input, remarks hidden input, then the
        ''' text box, with whitespace literals between them. The render delegate set at the end
        ''' replaces the cell's default child rendering. From then on __Render__control69 alone
        ''' writes these children, so any child added to this container must still be something that
        ''' method renders.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control69(ByVal __ctrl As Control)
            Dim codeHidden As HtmlInputHidden
            Dim remarksHidden As HtmlInputHidden
            Dim remarksText As TextBox
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            codeHidden = __BuildControl__control70()
            parser.AddParsedSubObject(codeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                  "))
            remarksHidden = __BuildControl__control71()
            parser.AddParsedSubObject(remarksHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            remarksText = __BuildControl__control72()
            parser.AddParsedSubObject(remarksText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control69))
        End Sub

        ' Mono's TextBox writes the writer's indentation after the line break that opens a multi-line
        ' box, into the box's text; the remarks box is written unindented, as .NET writes it.
        Private Sub __Render__control69(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' The writer's current indent is saved so it can be given back to every other child
            ' and restored after the loop.
            Dim intIndent As Integer = __w.Indent
            For Each ctrl As Control In parameterContainer.Controls
                ' For example, if the writer is at Indent 3, the literals and hidden inputs are
                ' written at 3 and the TextBox at 0.
                __w.Indent = If(TypeOf ctrl Is TextBox, 0, intIndent)
                ctrl.RenderControl(__w)
            Next
            ' Restoring the indent here keeps the writer unchanged for the rest of the grid, even
            ' if a TextBox were ever the last child and had left the indent at 0.
            __w.Indent = intIndent
        End Sub

        ''' <summary>
        ''' Column titled "Remarks" that holds the code, the remarks hidden inputs and the remarks
        ''' box built above.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control68() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control69), Nothing)
            field.HeaderText = "Remarks"
            Return field
        End Function

        ''' <summary>
        ''' Builds the add-attachment image. It has no server event; a click runs the client
        ''' function ShowAttachementDiv with the element's rendered id. Inside a grid row that id
        ''' carries the row's naming-container prefix, so each row passes a different id.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control75() As HtmlImage
            Dim image As New HtmlImage()
            image.TemplateControl = Me
            image.Src = "../img/addfile.png"
            CType(image, IAttributeAccessor).SetAttribute("style", "height: 27px;")
            CType(image, IAttributeAccessor).SetAttribute("class", "")
            image.ID = "btn_addFile"
            CType(image, IAttributeAccessor).SetAttribute("title", "Click here to add attachement")
            CType(image, IAttributeAccessor).SetAttribute("onclick", "ShowAttachementDiv(this.id);")
            Return image
        End Function

        ''' <summary>
        ''' Hidden input "hdn_procfilename". No data binding is attached to it here, so it renders
        ''' empty unless client script fills it, and it then posts whatever value that script has
        ''' set.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control76() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            hidden.ID = "hdn_procfilename"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            Return hidden
        End Function

        ''' <summary>
        ''' Cell content of the add-attachment column: the image first, then the file-name hidden
        ''' input.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control74(ByVal __ctrl As Control)
            Dim addImage As HtmlImage
            Dim fileHidden As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            addImage = __BuildControl__control75()
            parser.AddParsedSubObject(addImage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            fileHidden = __BuildControl__control76()
            parser.AddParsedSubObject(fileHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                             " & vbCrLf & "                        "))
        End Sub

        ''' <summary>
        ''' Add-attachment column. It sets no HeaderText or HeaderTemplate, so its header cell is
        ''' empty.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control73() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control74), Nothing)
            Return field
        End Function

        ''' <summary>
        ''' Image shown inside the view-attachment link. Alt is set to an empty string, so the image
        ''' has no alternate text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control80() As HtmlImage
            Dim image As New HtmlImage()
            image.Src = "../img/attach.png"
            CType(image, IAttributeAccessor).SetAttribute("style", "height: 16px;")
            CType(image, IAttributeAccessor).SetAttribute("class", "")
            image.ID = "proc_attachment"
            CType(image, IAttributeAccessor).SetAttribute("title", "Click here to view attachement")
            image.Alt = ""
            Return image
        End Function

        ''' <summary>
        ''' Builds the view-attachment link. It opens in a new window because Target is "_blank". It
        ''' starts with an empty href and "display :none", and nothing in these methods sets an
        ''' address or makes it visible. Its only children are a whitespace literal and the attach
        ''' image.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control79() As HtmlAnchor
            Dim anchor As New HtmlAnchor()
            anchor.TemplateControl = Me
            anchor.ID = "lnk_procviewFile"
            anchor.Target = "_blank"
            anchor.HRef = ""
            CType(anchor, IAttributeAccessor).SetAttribute("style", "display :none")
            Dim image As HtmlImage
            Dim parser As IParserAccessor = anchor
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            image = __BuildControl__control80()
            parser.AddParsedSubObject(image)
            Return anchor
        End Function

        ''' <summary>
        ''' Cell content of the view-attachment column: whitespace, then the hidden link.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control78(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                            "))
            Dim anchor As HtmlAnchor = __BuildControl__control79()
            parser.AddParsedSubObject(anchor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        End Sub

        ''' <summary>
        ''' View-attachment column. Like the add-attachment column it has no header text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control77() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control78), Nothing)
            Return field
        End Function

        ''' <summary>
        ''' Column order in the grid follows the order of these Add calls: seventeen fields, with
        ''' the date, remarks and attachment columns as the last five. Inserting or moving a call
        ''' shifts the index of every later cell, which matters to any code that reads row cells by
        ''' position.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As DataControlFieldCollection)
            __ctrl.Add(__BuildControl__control16())
            __ctrl.Add(__BuildControl__control18())
            __ctrl.Add(__BuildControl__control21())
            __ctrl.Add(__BuildControl__control24())
            __ctrl.Add(__BuildControl__control27())
            __ctrl.Add(__BuildControl__control30())
            __ctrl.Add(__BuildControl__control33())
            __ctrl.Add(__BuildControl__control36())
            __ctrl.Add(__BuildControl__control39())
            __ctrl.Add(__BuildControl__control42())
            __ctrl.Add(__BuildControl__control45())
            __ctrl.Add(__BuildControl__control55())
            __ctrl.Add(__BuildControl__control60())
            __ctrl.Add(__BuildControl__control63())
            __ctrl.Add(__BuildControl__control68())
            __ctrl.Add(__BuildControl__control73())
            __ctrl.Add(__BuildControl__control77())
        End Sub

        ''' <summary>
        ''' The new grid is stored in grdProcDetls before it is configured, so the page field refers
        ''' to this same instance. The skin is applied first so the explicit settings below take
        ''' precedence. With AutoGenerateColumns False, only the fields added by
        ''' __BuildControl__control15 appear. DataKeyNames requires "INC_SLNO" and "PD_CODE" in
        ''' every bound item, and the GridView throws when either is missing. Styles and pager
        ''' settings are applied before the columns are added.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlgrdProcDetls() As GridView
            Dim grid As New GridView()
            grdProcDetls = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grdProcDetls"
            CType(grid, IAttributeAccessor).SetAttribute("Style", "border-collapse: inherit;  ")
            grid.AutoGenerateColumns = False
            grid.BorderStyle = BorderStyle.None
            grid.CellPadding = 0
            grid.CssClass = "CommonTable dataTable"
            grid.GridLines = GridLines.None
            grid.Width = New Unit(100.0, UnitType.Percentage)
            grid.DataKeyNames = New String() {"INC_SLNO", "PD_CODE"}
            __BuildControl__control10(grid.RowStyle)
            __BuildControl__control11(grid.AlternatingRowStyle)
            __BuildControl__control12(grid.HeaderStyle)
            __BuildControl__control13(grid.PagerSettings)
            __BuildControl__control14(grid.PagerStyle)
            __BuildControl__control15(grid.Columns)
            Return grid
        End Function

        ''' <summary>
        ''' Div with class "bedshift_popup_txt1" whose only content is whitespace.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control81() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            CType(div, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Return div
        End Function

        ''' <summary>
        ''' Discharge date input, stored in txt_DischargeDate. It is hidden by "display: none" and
        ''' carries the same "Mandatory" class as the expiry date box. autocomplete "off" asks the
        ''' browser not to offer earlier entries.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_DischargeDate() As HtmlInputText
            Dim input As New HtmlInputText()
            txt_DischargeDate = input
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txt_DischargeDate"
            CType(input, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(input, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(input, IAttributeAccessor).SetAttribute("style", "width: 135px; display: none")
            Return input
        End Function

        ''' <summary>
        ''' Borderless div that wraps the discharge date input between whitespace literals.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control82() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            CType(div, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(div, IAttributeAccessor).SetAttribute("style", "border: none;")
            Dim input As HtmlInputText
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            input = __BuildControltxt_DischargeDate()
            parser.AddParsedSubObject(input)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Return div
        End Function

        ''' <summary>
        ''' Details container, stored in divDetails. Here it gets only padding and whitespace
        ''' content.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivDetails() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            divDetails = div
            div.ID = "divDetails"
            CType(div, IAttributeAccessor).SetAttribute("style", "padding:0px; ")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                "))
            Return div
        End Function

        ''' <summary>
        ''' Claim link. The href "javascript:void(0);" keeps the browser from navigating, while the
        ''' click posts back with event target "_a_claim". The page routes that event by UniqueID,
        ''' so it reaches this HtmlAnchor's ServerClick only while its UniqueID equals its ID. It
        ''' also depends on the page emitting the __doPostBack script.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl_a_claim() As HtmlAnchor
            Dim anchor As New HtmlAnchor()
            _a_claim = anchor
            anchor.TemplateControl = Me
            anchor.ID = "_a_claim"
            anchor.HRef = "javascript:void(0);"
            CType(anchor, IAttributeAccessor).SetAttribute("onclick", "__doPostBack('_a_claim', '');")
            Return anchor
        End Function

        ''' <summary>
        ''' File link. It works like the claim link, with the event target "_a_file".
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl_a_file() As HtmlAnchor
            Dim anchor As New HtmlAnchor()
            _a_file = anchor
            anchor.TemplateControl = Me
            anchor.ID = "_a_file"
            anchor.HRef = "javascript:void(0);"
            CType(anchor, IAttributeAccessor).SetAttribute("onclick", "__doPostBack('_a_file', '');")
            Return anchor
        End Function

        ''' <summary>
        ''' Row style with CSS class "grdItemStyle" and a fixed 30px height.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control84(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grdItemStyle"
            __ctrl.Height = New Unit(30.0, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control85(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grdItemStyle"
            __ctrl.Height = New Unit(30.0, UnitType.Pixel)
        End Sub

        ''' <summary>
        ''' Style that sets only a 30px height and leaves the CSS class unchanged.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control86(ByVal __ctrl As TableItemStyle)
            __ctrl.Height = New Unit(30.0, UnitType.Pixel)
        End Sub

        ''' <summary>
        ''' NumericFirstLast shows numbered page links plus "First" and "Last" links. NextPageText
        ''' and PreviousPageText apply only to the next/previous modes, so under this mode "Next"
        ''' and "Prev." are not shown.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control87(ByVal __ctrl As PagerSettings)
            __ctrl.FirstPageText = "First"
            __ctrl.LastPageText = "Last"
            __ctrl.Mode = PagerButtons.NumericFirstLast
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
        End Sub

        ''' <summary>
        ''' Pager row style that sets only the "pgr" CSS class.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control88(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        ''' <summary>
        ''' Serial number column bound to "SlNo", with its header limited to 2% of the table width.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control90() As BoundField
            Dim field As New BoundField()
            field.DataField = "SlNo"
            field.HeaderStyle.Width = New Unit(2.0, UnitType.Percentage)
            field.HeaderText = "Sl#"
            Return field
        End Function

        ''' <summary>
        ''' Read-only, unstyled text input that shows a row's stored file path. It uses readonly
        ''' instead of disabled, so the value is still posted back.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control93() As HtmlInputText
            Dim input As New HtmlInputText()
            input.TemplateControl = Me
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txt_cl_filename"
            CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
            CType(input, IAttributeAccessor).SetAttribute("style", "outline:none;box-shadow:none; text-wrap:normal;border:none;background:none")
            AddHandler input.DataBinding, AddressOf __DataBinding__control93
            Return input
        End Function

        ''' <summary>
        ''' Writes "sfpath" into both Value and the title attribute, so the full path appears as a
        ''' tooltip when the input is too narrow to show it. Null and DBNull values give an empty
        ''' value and an empty title.
        ''' </summary>
        Public Sub __DataBinding__control93(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("sfpath"), CultureInfo.CurrentCulture)
            CType(target, IAttributeAccessor).SetAttribute("title", Convert.ToString(container.DataItem("sfpath"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Cell content for the file-path column: the read-only path input between whitespace
        ''' literals.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control92(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim input As HtmlInputText = __BuildControl__control93()
            parser.AddParsedSubObject(input)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        End Sub

    End Class
End Namespace
