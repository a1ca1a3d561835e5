' Builds the server control tree for part of a page used to review procedure details before
' approval. The parts are a grid of files whose rows carry hidden key values, hidden reload
' buttons, a discharge-reason picker, an attachment panel with upload controls, and the page's
' action buttons. Each builder method creates one control, assigns it to the matching page field
' where the page has one, sets its attributes, and returns it. Container builders call their child
' builders in markup order and append each result through IParserAccessor.AddParsedSubObject, so
' the order of those calls fixes the rendered order. Hidden inputs inside grid templates hook
' DataBinding and copy a column of the current row's data item when the grid binds.
Imports System.Net
Imports System.Web
Imports System.Web.Services
Imports System.Globalization
Imports System.Security.Cryptography
Imports System.Web.HttpContext
Imports CylazaFx40.Sysatro.CAS.Domain
Imports System.Dynamic
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
    Partial Public Class insurance_proceduredetailsviewtoapprove_aspx
        Inherits Global.NS_DischargeRequest

        ''' <summary>
        ''' Makes a grid column whose cell content comes from __BuildControl__control122, which the
        ''' template builder runs once for each row. Header and item cells are both fixed at 2% of
        ''' the grid width so the column lines up with its header.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control121() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control122), Nothing)
            field.HeaderStyle.Width = New Unit(2.0R, UnitType.Percentage)
            field.ItemStyle.Width = New Unit(2.0R, UnitType.Percentage)
            Return field
        End Function

        ''' <summary>
        ''' Makes the per-row hidden input that carries the row's IQC_SLNO value to the client. The
        ''' same ID "hidIqcSlno" repeats in every row. This works because each GridViewRow is a
        ''' naming container, so the rendered client IDs still differ from row to row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control126() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidIqcSlno"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control126
            Return hidden
        End Function

        ''' <summary>
        ''' Runs when the row binds. BindingContainer is the GridViewRow, which exposes the row's
        ''' data item. The item is indexed by column name through late binding, so the data source
        ''' must provide an "IQC_SLNO" value. A database null turns into an empty string through
        ''' Convert.ToString, so a row with no value renders an empty hidden field.
        ''' </summary>
        Public Sub __DataBinding__control126(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(hidden.BindingContainer, IDataItemContainer)
            hidden.Value = Convert.ToString(container.DataItem("IQC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Fills one cell of the template for a single row: whitespace, the IQC_SLNO hidden input,
        ''' then whitespace. The template builder calls this for every row, so each row gets its own
        ''' input instance.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control125(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim hidden As HtmlInputHidden = __BuildControl__control126()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                           "))
        End Sub

        ''' <summary>
        ''' Makes the 1%-wide column whose only visible output is the hidden IQC_SLNO input. It
        ''' exists to carry that key alongside each row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control124() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control125), Nothing)
            field.HeaderStyle.Width = New Unit(1.0R, UnitType.Percentage)
            field.ItemStyle.Width = New Unit(1.0R, UnitType.Percentage)
            Return field
        End Function

        ''' <summary>
        ''' Makes the per-row hidden input named "hidseq", which receives the row's IDN_SEQUENCE
        ''' value during binding.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control129() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidseq"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control129
            Return hidden
        End Function

        ''' <summary>
        ''' Copies IDN_SEQUENCE from the bound row into the hidden field. A database null becomes an
        ''' empty string, the same as in the IQC_SLNO handler.
        ''' </summary>
        Public Sub __DataBinding__control129(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(hidden.BindingContainer, IDataItemContainer)
            hidden.Value = Convert.ToString(container.DataItem("IDN_SEQUENCE"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Makes the per-row hidden input "hid_qseq", which receives IDN_QUERYSEQUENCE during
        ''' binding.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control130() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hid_qseq"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control130
            Return hidden
        End Function

        ''' <summary>
        ''' Copies IDN_QUERYSEQUENCE from the bound row. The row's data item must expose a value
        ''' under that name for binding to succeed.
        ''' </summary>
        Public Sub __DataBinding__control130(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(hidden.BindingContainer, IDataItemContainer)
            hidden.Value = Convert.ToString(container.DataItem("IDN_QUERYSEQUENCE"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Places both sequence inputs in one cell, sequence first and query sequence second. Any
        ''' client code that walks the cell's children by position depends on this order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control128(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim sequenceHidden As HtmlInputHidden = __BuildControl__control129()
            parser.AddParsedSubObject(sequenceHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                             "))
            Dim querySequenceHidden As HtmlInputHidden = __BuildControl__control130()
            parser.AddParsedSubObject(querySequenceHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                           "))
        End Sub

        ''' <summary>
        ''' Makes the last 1%-wide column, which holds the two sequence hidden inputs for each row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control127() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control128), Nothing)
            field.HeaderStyle.Width = New Unit(1.0R, UnitType.Percentage)
            field.ItemStyle.Width = New Unit(1.0R, UnitType.Percentage)
            Return field
        End Function

        ''' <summary>
        ''' Adds the grid's six columns: one bound field, then five template fields. The add order
        ''' becomes the column index order. Code that reaches cells by index (for example
        ''' row.Cells(4) for the IQC_SLNO cell) breaks if this order changes.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control112(ByVal __ctrl As DataControlFieldCollection)
            Dim boundField As BoundField = __BuildControl__control113()
            __ctrl.Add(boundField)
            Dim field114 As TemplateField = __BuildControl__control114()
            __ctrl.Add(field114)
            Dim field117 As TemplateField = __BuildControl__control117()
            __ctrl.Add(field117)
            Dim field121 As TemplateField = __BuildControl__control121()
            __ctrl.Add(field121)
            Dim field124 As TemplateField = __BuildControl__control124()
            __ctrl.Add(field124)
            Dim field127 As TemplateField = __BuildControl__control127()
            __ctrl.Add(field127)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlgrdfilelist() As GridView
            Dim grid As New GridView()
            ' The page field is assigned before any configuration, so the page's own code refers
            ' to this same instance.
            grdfilelist = grid
            grid.TemplateControl = Me
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grdfilelist"
            ' Set as a raw attribute, so this inline style goes to the client as written and the
            ' CssClass and width below do not replace it.
            DirectCast(grid, IAttributeAccessor).SetAttribute("Style", "border-collapse: inherit; text-align: left; margin-top: 5px; padding-top: 0px")
            grid.AutoGenerateColumns = False
            grid.BorderStyle = BorderStyle.None
            grid.CellPadding = 4
            grid.CssClass = "CommonTable dataTable"
            grid.GridLines = GridLines.None
            grid.Width = New Unit(100.0R, UnitType.Percentage)
            __BuildControl__control107(grid.RowStyle)
            __BuildControl__control108(grid.AlternatingRowStyle)
            __BuildControl__control109(grid.HeaderStyle)
            __BuildControl__control110(grid.PagerSettings)
            __BuildControl__control111(grid.PagerStyle)
            __BuildControl__control112(grid.Columns)
            Return grid
        End Function

        ''' <summary>
        ''' Makes a plain input button that is hidden with display:none. Being type "button", a
        ''' click does not submit the form by itself, so any effect depends on script attached on
        ''' the client.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnreload() As HtmlInputButton
            Dim button As New HtmlInputButton()
            btnreload = button
            button.TemplateControl = Me
            DirectCast(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnreload"
            DirectCast(button, IAttributeAccessor).SetAttribute("style", "display:none")
            Return button
        End Function

        ''' <summary>
        ''' Second hidden input button, built exactly like btnreload but with its own ID. It can
        ''' therefore be triggered separately, for example to reload only the grid.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtngrdreload() As HtmlInputButton
            Dim button As New HtmlInputButton()
            btngrdreload = button
            button.TemplateControl = Me
            DirectCast(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btngrdreload"
            DirectCast(button, IAttributeAccessor).SetAttribute("style", "display:none")
            Return button
        End Function

        ''' <summary>
        ''' Third hidden input button, with the ID btnreload_opstatus and otherwise the same hidden,
        ''' non-submitting setup.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnreload_opstatus() As HtmlInputButton
            Dim button As New HtmlInputButton()
            btnreload_opstatus = button
            button.TemplateControl = Me
            DirectCast(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnreload_opstatus"
            DirectCast(button, IAttributeAccessor).SetAttribute("style", "display:none")
            Return button
        End Function

        ''' <summary>
        ''' Makes the discharge label container. It starts hidden and holds only whitespace, so
        ''' something must unhide it and give it content before anything shows.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivlbl_Discharge() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            divlbl_Discharge = div
            div.TemplateControl = Me
            DirectCast(div, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
            div.ID = "divlbl_Discharge"
            DirectCast(div, IAttributeAccessor).SetAttribute("style", "display: none")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return div
        End Function

        ''' <summary>
        ''' First discharge reason option, with value "R". Because it is added first, the browser
        ''' selects it by default when no option is marked selected.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control131() As ListItem
            Dim item As New ListItem()
            item.Value = "R"
            item.Text = "Recovered"
            Return item
        End Function

        ''' <summary>
        ''' Option with value "E". Only the single-letter value is posted back; the text is for
        ''' display.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control132() As ListItem
            Dim item As New ListItem()
            item.Value = "E"
            item.Text = "Expired"
            Return item
        End Function

        ''' <summary>
        ''' Option with value "T". Its display text ends with a space, which affects only what the
        ''' user sees and not the posted value.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control133() As ListItem
            Dim item As New ListItem()
            item.Value = "T"
            item.Text = "Transfer to Other Hospital "
            Return item
        End Function

        ''' <summary>
        ''' Option with value "Q".
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control134() As ListItem
            Dim item As New ListItem()
            item.Value = "Q"
            item.Text = "Discharge On Request"
            Return item
        End Function

        ''' <summary>
        ''' Last option, with value "O". It comes after the four specific reasons in the list.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control135() As ListItem
            Dim item As New ListItem()
            item.Value = "O"
            item.Text = "Others"
            Return item
        End Function

        ''' <summary>
        ''' Builds the discharge-reason select and adds its five options in the order R, E, T, Q, O.
        ''' The select is hidden through its own inline style.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlop_DischargeReason() As HtmlSelect
            Dim selectControl As New HtmlSelect()
            op_DischargeReason = selectControl
            selectControl.ID = "op_DischargeReason"
            DirectCast(selectControl, IAttributeAccessor).SetAttribute("class", "input_allocate bedshift_popup_txt2")
            DirectCast(selectControl, IAttributeAccessor).SetAttribute("style", "width: 100%; display: none")
            Dim recoveredItem As ListItem = __BuildControl__control131()
            Dim expiredItem, transferItem, requestItem, othersItem As ListItem
            Dim parser As IParserAccessor = selectControl
            parser.AddParsedSubObject(recoveredItem)
            expiredItem = __BuildControl__control132()
            parser.AddParsedSubObject(expiredItem)
            transferItem = __BuildControl__control133()
            parser.AddParsedSubObject(transferItem)
            requestItem = __BuildControl__control134()
            parser.AddParsedSubObject(requestItem)
            othersItem = __BuildControl__control135()
            parser.AddParsedSubObject(othersItem)
            Return selectControl
        End Function

        ''' <summary>
        ''' Wraps the reason select in a div that is also hidden. Showing the picker means clearing
        ''' display:none on both the div and the select; clearing only one leaves it invisible.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControllbl_DischargeReason() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            lbl_DischargeReason = div
            div.TemplateControl = Me
            div.ID = "lbl_DischargeReason"
            DirectCast(div, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            DirectCast(div, IAttributeAccessor).SetAttribute("style", "display: none")
            Dim reasonSelect As HtmlSelect
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            reasonSelect = __BuildControlop_DischargeReason()
            parser.AddParsedSubObject(reasonSelect)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return div
        End Function

        ''' <summary>
        ''' Hidden field for a selected date. It gets no value and no binding here, so it posts back
        ''' empty unless the client fills it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidSelectedDate() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidSelectedDate = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidSelectedDate"
            Return hidden
        End Function

        ''' <summary>
        ''' File input for the attachment. Its change event calls the client function readURL with
        ''' the input itself. The "Mandatory" CSS class is the only mark on it here; nothing in this
        ''' builder enforces that a file is chosen.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlproc_fileupload() As FileUpload
            Dim upload As New FileUpload()
            proc_fileupload = upload
            upload.ApplyStyleSheetSkin(Me)
            upload.ID = "proc_fileupload"
            upload.Width = New Unit(70.0R, UnitType.Percentage)
            upload.CssClass = "Mandatory"
            DirectCast(upload, IAttributeAccessor).SetAttribute("onChange", "readURL(this);")
            Return upload
        End Function

        ''' <summary>
        ''' Hidden companion to the upload. The class "f" gives client code a way to select it by
        ''' class instead of by ID.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidfile() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidfile = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidfile"
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "f")
            Return hidden
        End Function

        ''' <summary>
        ''' Red span that sits below the file input, placed for messages about the chosen file. It
        ''' starts empty.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlspfile() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            spfile = span
            span.ID = "spfile"
            DirectCast(span, IAttributeAccessor).SetAttribute("style", "color: Red")
            Return span
        End Function

        ''' <summary>
        ''' Label for the allowed file types, shown in small italic text. Its text is not set here.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControllblAllowedTypes() As Label
            Dim lbl As New Label()
            lblAllowedTypes = lbl
            lbl.ApplyStyleSheetSkin(Me)
            lbl.ID = "lblAllowedTypes"
            DirectCast(lbl, IAttributeAccessor).SetAttribute("Style", "font-size: 11px !important; font-style: italic;")
            Return lbl
        End Function

        ''' <summary>
        ''' Label for the maximum file size. The value sent with the form sits in the separate
        ''' hidden field below, because a label's text is not posted back.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControllblMaxFileSize() As Label
            Dim lbl As New Label()
            lblMaxFileSize = lbl
            lbl.ApplyStyleSheetSkin(Me)
            lbl.ID = "lblMaxFileSize"
            DirectCast(lbl, IAttributeAccessor).SetAttribute("Style", "color: black;")
            Return lbl
        End Function

        ''' <summary>
        ''' Hidden field carrying the maximum file size, so both client script and the postback can
        ''' read the same number.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnMaxFileSize() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnMaxFileSize = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnMaxFileSize"
            Return hidden
        End Function

        ''' <summary>
        ''' Hidden index field. It is placed after the attachment table closes, as a direct child of
        ''' the panel.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdn_index() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdn_index = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdn_index"
            Return hidden
        End Function

        ''' <summary>
        ''' Builds the attachment panel, which starts hidden. Literal pieces taken from the page's
        ''' stored markup text are interleaved with the upload controls, so the controls land inside
        ''' a table. That table is opened by the resource literals and closed by the literal before
        ''' hdn_index. The order of these AddParsedSubObject calls must match that markup, or the
        ''' controls end up outside their table cells.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivAttach() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            divAttach = div
            div.TemplateControl = Me
            div.ID = "divAttach"
            DirectCast(div, IAttributeAccessor).SetAttribute("style", "display: none")
            Dim upload As FileUpload
            Dim fileHidden As HtmlInputHidden
            Dim fileSpan As HtmlGenericControl
            Dim allowedTypesLabel, maxFileSizeLabel As Label
            Dim maxFileSizeHidden, indexHidden As HtmlInputHidden
            Dim parser As IParserAccessor = div
            ' Pulls 673 characters of static markup starting at offset 1455 of the page's resource
            ' text. The final True marks that text as ASCII-only.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1455, 673, True))
            upload = __BuildControlproc_fileupload()
            parser.AddParsedSubObject(upload)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                  " & vbCrLf & "                                    " & vbCrLf & "                                    "))
            fileHidden = __BuildControlhidfile()
            parser.AddParsedSubObject(fileHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <br />" & vbCrLf & "                                    "))
            fileSpan = __BuildControlspfile()
            parser.AddParsedSubObject(fileSpan)
            ' A second stretch of stored markup, 339 characters from offset 2128, placed between
            ' the error span and the allowed-types label.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2128, 339, True))
            allowedTypesLabel = __BuildControllblAllowedTypes()
            parser.AddParsedSubObject(allowedTypesLabel)
            parser.AddParsedSubObject(New LiteralControl("<br />" & vbCrLf & "                                    "))
            maxFileSizeLabel = __BuildControllblMaxFileSize()
            parser.AddParsedSubObject(maxFileSizeLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                      "))
            maxFileSizeHidden = __BuildControlhdnMaxFileSize()
            parser.AddParsedSubObject(maxFileSizeHidden)
            ' This literal closes the cell, row, tbody and table, so everything added after it
            ' sits outside the table.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                               " & vbCrLf & "                            </tr>" & vbCrLf & "                        </tbody>" & vbCrLf & "                    </table>" & vbCrLf & "                    "))
            indexHidden = __BuildControlhdn_index()
            parser.AddParsedSubObject(indexHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Return div
        End Function

        ''' <summary>
        ''' Hidden field that starts with the value "ReqDis" on every fresh render. Code that reads
        ''' it on postback sees that value unless the client changed it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtChangeEvent() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            txtChangeEvent = hidden
            hidden.TemplateControl = Me
            hidden.Name = "txtChangeEvent"
            hidden.ID = "txtChangeEvent"
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.Value = "ReqDis"
            Return hidden
        End Function

        ''' <summary>
        ''' Save button. Turning off submit behavior makes it render as a plain button that posts
        ''' back through the page's postback script, so the server Click event still fires while
        ''' Enter-key form submission does not use it. The access key matches the "[Alt+S]" in its
        ''' text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As Button
            Dim btn As New Button()
            btSave = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.UseSubmitBehavior = False
            btn.AccessKey = "S"
            DirectCast(btn, IAttributeAccessor).SetAttribute("name", "SaveButton")
            btn.CssClass = "NewButton"
            btn.ID = "btSave"
            btn.Text = "Save[Alt+S]"
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "height: 30px; width:100px; ")
            Return btn
        End Function

        ''' <summary>
        ''' Cancel button. It keeps the default submit behavior, so clicking it submits the form
        ''' directly.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnCancel() As Button
            Dim btn As New Button()
            btnCancel = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            DirectCast(btn, IAttributeAccessor).SetAttribute("name", "SaveButton")
            btn.CssClass = "NewButton"
            btn.ID = "btnCancel"
            btn.Text = "Cancel E-Authorization"
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "  height: 30px; width: 100px; ")
            ' The same tab index is shared with the Ceed and Print buttons. Browsers order equal
            ' tab indexes by their position in the document.
            btn.TabIndex = 2
            Return btn
        End Function

        ''' <summary>
        ''' Response button, hidden by its inline display:none, so it needs unhiding before a user
        ''' can click it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnCeed() As Button
            Dim btn As New Button()
            btnCeed = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            DirectCast(btn, IAttributeAccessor).SetAttribute("name", "SaveButton")
            btn.CssClass = "NewButton"
            btn.ID = "btnCeed"
            btn.Text = "Ceed Response "
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "padding: 5px; height: 30px; width: 100px; top: 0px; left: 1px;display:none;")
            btn.TabIndex = 2
            Return btn
        End Function

        ''' <summary>
        ''' Print button with access key P, matching the "[Alt+P]" in its text. It keeps the default
        ''' submit behavior.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtn_Print() As Button
            Dim btn As New Button()
            btn_Print = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            DirectCast(btn, IAttributeAccessor).SetAttribute("name", "Print")
            btn.AccessKey = "P"
            btn.CssClass = "NewButton"
            btn.ID = "btn_Print"
            btn.Text = "Print[Alt+P]"
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "padding: 5px; height: 30px; width: 100px; top: 0px; left: 1px; ")
            btn.TabIndex = 2
            Return btn
        End Function

        ''' <summary>
        ''' Hidden field for a pre-request status. It has no initial value here, so it posts back
        ''' empty unless it is filled on the server or the client.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPreReqStatus() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnPreReqStatus = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnPreReqStatus"
            Return hidden
        End Function

        ''' <summary>
        ''' Hidden field for a code value. Like the status field, it starts with no value.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnDoCode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnDoCode = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnDoCode"
            Return hidden
        End Function

    End Class
End Namespace
