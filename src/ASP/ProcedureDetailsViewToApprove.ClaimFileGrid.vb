Namespace ASP
Partial Public Class insurance_proceduredetailsviewtoapprove_aspx
    Inherits Global.NS_DischargeRequest

    '''<summary>
    '''__BuildControl__control91 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control91() As Global.System.Web.UI.WebControls.TemplateField

        Dim __ctrl As Global.System.Web.UI.WebControls.TemplateField

        __ctrl = New Global.System.Web.UI.WebControls.TemplateField
        ' The delegate is stored here and not called, so no row controls exist until the grid
        ' binds. Passing Nothing as the second argument gives the template no values-extraction
        ' method, so edits in these cells are not read back as two-way bound values.
        __ctrl.ItemTemplate = New Global.System.Web.UI.CompiledBindableTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control92), Nothing)
        __ctrl.HeaderText = "File Name"
        ' Header and item widths are both 40 percent so header and body cells line up. With the
        ' template columns added in __BuildControl__control89 (2, 2, 1 and 1 percent), the
        ' template fields claim 40+2+2+1+1 = 46 percent of the grid's 100 percent width.
        __ctrl.HeaderStyle.Width = New Global.System.Web.UI.WebControls.Unit(40.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        __ctrl.ItemStyle.Width = New Global.System.Web.UI.WebControls.Unit(40.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control96 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control96() As Global.System.Web.UI.HtmlControls.HtmlAnchor

        ' Builds the per-row link that opens the stored file in a new browser tab ("_blank"). Its
        ' target address is not known here; __DataBinding__control96 fills it in when the row is
        ' bound.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlAnchor

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlAnchor
        ' Setting TemplateControl to the page makes any path the anchor resolves use this page's
        ' location, not the grid row's.
        __ctrl.TemplateControl = Me
        __ctrl.Target = "_blank"
        ' Every row's anchor gets the same ID. The grid row is a naming container, so the rendered
        ' client IDs differ per row, while FindControl("sfilepath") on a row still finds that
        ' row's link.
        __ctrl.ID = "sfilepath"
        Dim parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        ' The icon is added as a literal child, so it is written out exactly as given. The server
        ' neither resolves its src nor renames its id, and the browser resolves its relative path
        ' against the page URL.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("<img id=""imgview"" src=""../img/Attach.png"" alt="""" style=""width:20px"" title=""View File"" />"))
        ' Without this handler the anchor would render with no href. The href is set only when
        ' DataBind reaches this row.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control96
        Return __ctrl
    End Function

    ''' <summary>
    ''' Handles DataBinding for the view link. It casts the sender back to the anchor, climbs to its
    ''' binding container (the grid row) and copies that row's "sfilepath" value into HRef.
    ''' </summary>
    Public Sub __DataBinding__control96(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As Global.System.Web.UI.IDataItemContainer
        Dim target As Global.System.Web.UI.HtmlControls.HtmlAnchor

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlAnchor)
        ' The cast assumes the anchor sits inside a data-item container such as a GridViewRow.
        ' Placed anywhere else, the CType throws during binding.
        Container = CType(target.BindingContainer, Global.System.Web.UI.IDataItemContainer)

        ' DataItem is typed as Object, so the ("sfilepath") lookup is late-bound and resolved at
        ' run time against the row's data item. A data source lacking that column fails here. A
        ' DBNull or Nothing value becomes "" through Convert.ToString, giving an empty href.
        target.HRef = Global.System.Convert.ToString(Container.DataItem("sfilepath"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control97 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control97() As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Builds a hidden input carrying the same file path as the link, so the path travels as a
        ' posted form value and sits in the page markup without being shown.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hid_cl_filepath"
        ' This input has its own handler rather than copying from the anchor. The hidden value and
        ' the link's href match only because both read the same data item in the same row binding
        ' pass.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control97
        Return __ctrl
    End Function

    ''' <summary>
    ''' Same steps as __DataBinding__control96, but writes the "sfilepath" value into Value instead
    ''' of HRef. A null value gives an empty hidden field.
    ''' </summary>
    Public Sub __DataBinding__control97(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As Global.System.Web.UI.IDataItemContainer
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, Global.System.Web.UI.IDataItemContainer)

        target.Value = Global.System.Convert.ToString(Container.DataItem("sfilepath"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control95 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control95(ByVal __ctrl As Global.System.Web.UI.Control)

        ' Fills one row's cell for the view column. Children are added in render order, so the
        ' link is emitted before the hidden input. The literals carry only line breaks (ChrW(13) &
        ' ChrW(10)) and indentation.
        Dim parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        ' Calling the builder inside this per-row template method creates a fresh anchor with its
        ' own DataBinding handler for every row, instead of one shared control.
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlAnchor = Me.__BuildControl__control96
        parser.AddParsedSubObject(__ctrl1)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim __ctrl2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control97
        parser.AddParsedSubObject(__ctrl2)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
    End Sub

    '''<summary>
    '''__BuildControl__control94 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control94() As Global.System.Web.UI.WebControls.TemplateField

        ' Builds a column with no header text and a 2 percent width that holds the per-row view
        ' link and hidden path from __BuildControl__control95.
        Dim __ctrl As Global.System.Web.UI.WebControls.TemplateField

        __ctrl = New Global.System.Web.UI.WebControls.TemplateField
        __ctrl.ItemTemplate = New Global.System.Web.UI.CompiledBindableTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control95), Nothing)
        __ctrl.HeaderStyle.Width = New Global.System.Web.UI.WebControls.Unit(2.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        __ctrl.ItemStyle.Width = New Global.System.Web.UI.WebControls.Unit(2.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control100 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control100() As Global.System.Web.UI.HtmlControls.HtmlImage

        ' Builds the delete icon for a row. Unlike the link and hidden fields it has no
        ' DataBinding handler, so it carries no row data itself; the row's identifiers sit in the
        ' hidden inputs of the same row.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlImage

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlImage
        __ctrl.TemplateControl = Me
        __ctrl.ID = "imgdelete"
        __ctrl.Src = "../img/delete.png"
        __ctrl.Alt = ""
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:20px")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("title", "Delete File")
        ' The naming container makes the "imgdelete" ID differ per row, so "filedelete" is the
        ' attribute that stays the same on every row's delete icon.
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "filedelete")
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control99 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control99(ByVal __ctrl As Global.System.Web.UI.Control)

        ' Builds the delete column's cell: one image between whitespace literals, with no bound
        ' children.
        Dim parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlImage = Me.__BuildControl__control100
        parser.AddParsedSubObject(__ctrl1)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
    End Sub

    '''<summary>
    '''__BuildControl__control98 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control98() As Global.System.Web.UI.WebControls.TemplateField

        ' Builds the delete column: no header text, 2 percent header and item width, contents from
        ' __BuildControl__control99.
        Dim __ctrl As Global.System.Web.UI.WebControls.TemplateField

        __ctrl = New Global.System.Web.UI.WebControls.TemplateField
        __ctrl.ItemTemplate = New Global.System.Web.UI.CompiledBindableTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control99), Nothing)
        __ctrl.HeaderStyle.Width = New Global.System.Web.UI.WebControls.Unit(2.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        __ctrl.ItemStyle.Width = New Global.System.Web.UI.WebControls.Unit(2.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control103 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control103() As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Builds a hidden input that holds the row's "IQC_SLNO" value inside its own narrow
        ' column.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidIqcSlno_cl"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control103
        Return __ctrl
    End Function

    Public Sub __DataBinding__control103(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As Global.System.Web.UI.IDataItemContainer
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, Global.System.Web.UI.IDataItemContainer)

        ' Late-bound read of "IQC_SLNO", converted with the current culture, with DBNull or
        ' Nothing giving "". A non-integer value follows that culture's decimal separator, so 12.5
        ' under a culture that uses a comma becomes "12,5".
        target.Value = Global.System.Convert.ToString(Container.DataItem("IQC_SLNO"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control102 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control102(ByVal __ctrl As Global.System.Web.UI.Control)

        ' Builds the cell for the "IQC_SLNO" column: the hidden input between whitespace literals,
        ' so the cell shows nothing visible.
        Dim parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control103
        parser.AddParsedSubObject(__ctrl1)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                           "))
    End Sub

    '''<summary>
    '''__BuildControl__control101 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control101() As Global.System.Web.UI.WebControls.TemplateField

        ' Builds a 1 percent column whose cells hold only the hidden "IQC_SLNO" input. It still
        ' renders as a real table column, so it counts toward the row's cell indexes.
        Dim __ctrl As Global.System.Web.UI.WebControls.TemplateField

        __ctrl = New Global.System.Web.UI.WebControls.TemplateField
        __ctrl.ItemTemplate = New Global.System.Web.UI.CompiledBindableTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control102), Nothing)
        __ctrl.HeaderStyle.Width = New Global.System.Web.UI.WebControls.Unit(1.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        __ctrl.ItemStyle.Width = New Global.System.Web.UI.WebControls.Unit(1.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control106 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control106() As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Builds a hidden input with ID "hidseq_cl" that carries the row's "pdnslno" value.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidseq_cl"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control106
        Return __ctrl
    End Function

    Public Sub __DataBinding__control106(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As Global.System.Web.UI.IDataItemContainer
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, Global.System.Web.UI.IDataItemContainer)

        ' Same binding pattern as the other hidden fields: a late-bound read of "pdnslno",
        ' converted with the current culture, with DBNull or Nothing giving "".
        target.Value = Global.System.Convert.ToString(Container.DataItem("pdnslno"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control105 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control105(ByVal __ctrl As Global.System.Web.UI.Control)

        ' Builds the cell for the "pdnslno" column: one hidden input wrapped in whitespace
        ' literals.
        Dim parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control106
        parser.AddParsedSubObject(__ctrl1)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                           "))
    End Sub

    '''<summary>
    '''__BuildControl__control104 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control104() As Global.System.Web.UI.WebControls.TemplateField

        ' Builds the last template column of the claim file grid: 1 percent wide, no header,
        ' contents from __BuildControl__control105.
        Dim __ctrl As Global.System.Web.UI.WebControls.TemplateField

        __ctrl = New Global.System.Web.UI.WebControls.TemplateField
        __ctrl.ItemTemplate = New Global.System.Web.UI.CompiledBindableTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control105), Nothing)
        __ctrl.HeaderStyle.Width = New Global.System.Web.UI.WebControls.Unit(1.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        __ctrl.ItemStyle.Width = New Global.System.Web.UI.WebControls.Unit(1.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control89 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control89(ByVal __ctrl As Global.System.Web.UI.WebControls.DataControlFieldCollection)

        ' Adds six fields in display order: the bound field from __BuildControl__control90, "File
        ' Name", the view link, the delete icon, then the "IQC_SLNO" and "pdnslno" hidden columns.
        ' A row's Cells index follows this order, so Cells(4) holds the "IQC_SLNO" input and
        ' Cells(5) the "pdnslno" input.
        Dim __ctrl1 As Global.System.Web.UI.WebControls.BoundField = Me.__BuildControl__control90
        __ctrl.Add(__ctrl1)
        Dim __ctrl2 As Global.System.Web.UI.WebControls.TemplateField = Me.__BuildControl__control91
        __ctrl.Add(__ctrl2)
        Dim __ctrl3 As Global.System.Web.UI.WebControls.TemplateField = Me.__BuildControl__control94
        __ctrl.Add(__ctrl3)
        Dim __ctrl4 As Global.System.Web.UI.WebControls.TemplateField = Me.__BuildControl__control98
        __ctrl.Add(__ctrl4)
        Dim __ctrl5 As Global.System.Web.UI.WebControls.TemplateField = Me.__BuildControl__control101
        __ctrl.Add(__ctrl5)
        Dim __ctrl6 As Global.System.Web.UI.WebControls.TemplateField = Me.__BuildControl__control104
        __ctrl.Add(__ctrl6)
    End Sub

    '''<summary>
    '''__BuildControlgridclaimfile_list control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlgridclaimfile_list() As Global.System.Web.UI.WebControls.GridView

        ' Creates the claim file grid, publishes it through the page field, sets its look and
        ' layout, then fills its styles and columns through the helper builders.
        Dim __ctrl As Global.System.Web.UI.WebControls.GridView

        __ctrl = New Global.System.Web.UI.WebControls.GridView
        ' The page field is set before any configuration, so page code that reads
        ' gridclaimfile_list gets this same instance once the control tree is built.
        Me.gridclaimfile_list = __ctrl
        __ctrl.TemplateControl = Me
        ' The stylesheet skin is applied before the property settings below, so each value set
        ' explicitly here overrides what the skin supplies.
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "gridclaimfile_list"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "border-collapse: inherit; text-align: left; margin-top: 5px; padding-top: 0px")
        ' Automatic columns are turned off so that only the fields added by
        ' __BuildControl__control89 appear. Data columns read by the templates are not also shown
        ' as extra columns.
        __ctrl.AutoGenerateColumns = False
        __ctrl.BorderStyle = Global.System.Web.UI.WebControls.BorderStyle.None
        __ctrl.CellPadding = 4
        __ctrl.CssClass = "CommonTable dataTable"
        __ctrl.GridLines = Global.System.Web.UI.WebControls.GridLines.None
        __ctrl.Width = New Global.System.Web.UI.WebControls.Unit(100.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        ' The style and pager objects belong to the grid and are passed in to be filled, so the
        ' helpers change them in place instead of returning new ones.
        Me.__BuildControl__control84(__ctrl.RowStyle)
        Me.__BuildControl__control85(__ctrl.AlternatingRowStyle)
        Me.__BuildControl__control86(__ctrl.HeaderStyle)
        Me.__BuildControl__control87(__ctrl.PagerSettings)
        Me.__BuildControl__control88(__ctrl.PagerStyle)
        Me.__BuildControl__control89(__ctrl.Columns)
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlbtnreload_cl control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlbtnreload_cl() As Global.System.Web.UI.HtmlControls.HtmlInputButton

        ' Builds a hidden button. Its type "button" means clicking it does not submit the form by
        ' itself, display:none keeps it off screen, and this builder attaches no server event
        ' handler.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputButton

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputButton
        ' Storing the button in the page field lets page code reach it as btnreload_cl.
        Me.btnreload_cl = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
        __ctrl.ID = "btnreload_cl"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "display:none")
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlbtngrdreload_cl control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlbtngrdreload_cl() As Global.System.Web.UI.HtmlControls.HtmlInputButton

        ' Builds a second hidden button the same way as btnreload_cl and exposes it through
        ' btngrdreload_cl. Its type is also "button", so it does not submit the form on its own.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputButton

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputButton
        Me.btngrdreload_cl = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
        __ctrl.ID = "btngrdreload_cl"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "display:none")
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control107 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control107(ByVal __ctrl As Global.System.Web.UI.WebControls.TableItemStyle)

        ' Sets the "grdItemStyle" class and a 30-pixel height on the TableItemStyle passed in,
        ' changing that object in place.
        __ctrl.CssClass = "grdItemStyle"
        __ctrl.Height = New Global.System.Web.UI.WebControls.Unit(30.0R, Global.System.Web.UI.WebControls.UnitType.Pixel)
    End Sub

    '''<summary>
    '''__BuildControl__control108 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control108(ByVal __ctrl As Global.System.Web.UI.WebControls.TableItemStyle)

        ' Applies the same settings as __BuildControl__control107 to whatever style object is
        ' passed in.
        __ctrl.CssClass = "grdItemStyle"
        __ctrl.Height = New Global.System.Web.UI.WebControls.Unit(30.0R, Global.System.Web.UI.WebControls.UnitType.Pixel)
    End Sub

    '''<summary>
    '''__BuildControl__control109 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control109(ByVal __ctrl As Global.System.Web.UI.WebControls.TableItemStyle)

        ' Sets only the 30-pixel height; unlike the two preceding helpers it adds no CSS class.
        __ctrl.Height = New Global.System.Web.UI.WebControls.Unit(30.0R, Global.System.Web.UI.WebControls.UnitType.Pixel)
    End Sub

    '''<summary>
    '''__BuildControl__control110 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control110(ByVal __ctrl As Global.System.Web.UI.WebControls.PagerSettings)

        ' NumericFirstLast shows numbered page links plus First and Last links labelled with these
        ' texts. These settings affect the page links only when the owning grid has paging turned
        ' on.
        __ctrl.FirstPageText = "First"
        __ctrl.LastPageText = "Last"
        __ctrl.Mode = Global.System.Web.UI.WebControls.PagerButtons.NumericFirstLast
        __ctrl.NextPageText = "Next"
        __ctrl.PreviousPageText = "Prev."
    End Sub

    '''<summary>
    '''__BuildControl__control111 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control111(ByVal __ctrl As Global.System.Web.UI.WebControls.TableItemStyle)

        ' Gives the pager row the "pgr" class and changes nothing else on the style.
        __ctrl.CssClass = "pgr"
    End Sub

    '''<summary>
    '''__BuildControl__control113 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control113() As Global.System.Web.UI.WebControls.BoundField

        ' Builds a bound column that shows the "SlNo" field under "Sl#". Only the header width is
        ' set to 2 percent; the item cells follow that column's width.
        Dim __ctrl As Global.System.Web.UI.WebControls.BoundField

        __ctrl = New Global.System.Web.UI.WebControls.BoundField
        __ctrl.DataField = "SlNo"
        __ctrl.HeaderStyle.Width = New Global.System.Web.UI.WebControls.Unit(2.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        __ctrl.HeaderText = "Sl#"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control116 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control116() As Global.System.Web.UI.HtmlControls.HtmlInputText

        ' Builds a read-only text box that shows the approved file name. Read-only stops the user
        ' editing while the value still posts back, and the inline style strips borders and
        ' background so it reads as plain text.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputText

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputText
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtfilename"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "outline:none;box-shadow:none; text-wrap:normal;border:none;background:none")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control116
        Return __ctrl
    End Function

    ''' <summary>
    ''' Writes the row's "apprfile" value into both the box's Value and its title, so the full name
    ''' is available as a tooltip when the box is too narrow to show it all.
    ''' </summary>
    Public Sub __DataBinding__control116(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As Global.System.Web.UI.IDataItemContainer
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputText

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputText)
        Container = CType(target.BindingContainer, Global.System.Web.UI.IDataItemContainer)

        target.Value = Global.System.Convert.ToString(Container.DataItem("apprfile"), Global.System.Globalization.CultureInfo.CurrentCulture)
        ' The field is looked up and converted a second time rather than reused. With a null
        ' value, both Value and title become "".
        CType(target, Global.System.Web.UI.IAttributeAccessor).SetAttribute("title", Global.System.Convert.ToString(Container.DataItem("apprfile"), Global.System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    '''<summary>
    '''__BuildControl__control115 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control115(ByVal __ctrl As Global.System.Web.UI.Control)

        ' Builds the cell for the approved file name column: the read-only box between whitespace
        ' literals.
        Dim parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlInputText = Me.__BuildControl__control116
        parser.AddParsedSubObject(__ctrl1)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
    End Sub

    '''<summary>
    '''__BuildControl__control114 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control114() As Global.System.Web.UI.WebControls.TemplateField

        ' Builds a second "File Name" column at 40 percent, whose cells hold the read-only box
        ' from __BuildControl__control115 instead of plain text.
        Dim __ctrl As Global.System.Web.UI.WebControls.TemplateField

        __ctrl = New Global.System.Web.UI.WebControls.TemplateField
        __ctrl.ItemTemplate = New Global.System.Web.UI.CompiledBindableTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control115), Nothing)
        __ctrl.HeaderText = "File Name"
        __ctrl.HeaderStyle.Width = New Global.System.Web.UI.WebControls.Unit(40.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        __ctrl.ItemStyle.Width = New Global.System.Web.UI.WebControls.Unit(40.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control119 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control119() As Global.System.Web.UI.HtmlControls.HtmlAnchor

        ' Uses the same view-link layout as __BuildControl__control96, but with ID "filepath" and
        ' a binding to "apprfilepath".
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlAnchor

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlAnchor
        __ctrl.TemplateControl = Me
        __ctrl.Target = "_blank"
        __ctrl.ID = "filepath"
        Dim parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("<img id=""imgview"" src=""../img/Attach.png"" alt="""" style=""width:20px"" title=""View File"" />"))
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control119
        Return __ctrl
    End Function

    Public Sub __DataBinding__control119(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As Global.System.Web.UI.IDataItemContainer
        Dim target As Global.System.Web.UI.HtmlControls.HtmlAnchor

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlAnchor)
        Container = CType(target.BindingContainer, Global.System.Web.UI.IDataItemContainer)

        ' Copies "apprfilepath" into HRef. A null value leaves the link with an empty href.
        target.HRef = Global.System.Convert.ToString(Container.DataItem("apprfilepath"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control120 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control120() As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Builds the hidden input "hidfilepath", which holds the same "apprfilepath" value as the
        ' link in its cell.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidfilepath"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control120
        Return __ctrl
    End Function

    Public Sub __DataBinding__control120(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As Global.System.Web.UI.IDataItemContainer
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, Global.System.Web.UI.IDataItemContainer)

        ' Reads the same field as __DataBinding__control119, so the link and this hidden value
        ' match for a given row.
        target.Value = Global.System.Convert.ToString(Container.DataItem("apprfilepath"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control118 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control118(ByVal __ctrl As Global.System.Web.UI.Control)

        ' Builds the cell for the approved view column: link first, then the hidden input,
        ' separated by whitespace literals.
        Dim parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlAnchor = Me.__BuildControl__control119
        parser.AddParsedSubObject(__ctrl1)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim __ctrl2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control120
        parser.AddParsedSubObject(__ctrl2)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
    End Sub

    '''<summary>
    '''__BuildControl__control117 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control117() As Global.System.Web.UI.WebControls.TemplateField

        ' Builds a 2 percent column with no header that holds the approved view link and hidden
        ' path.
        Dim __ctrl As Global.System.Web.UI.WebControls.TemplateField

        __ctrl = New Global.System.Web.UI.WebControls.TemplateField
        __ctrl.ItemTemplate = New Global.System.Web.UI.CompiledBindableTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control118), Nothing)
        __ctrl.HeaderStyle.Width = New Global.System.Web.UI.WebControls.Unit(2.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        __ctrl.ItemStyle.Width = New Global.System.Web.UI.WebControls.Unit(2.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control123 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control123() As Global.System.Web.UI.HtmlControls.HtmlImage

        ' Builds a delete icon with the same ID, source, size, title and class as
        ' __BuildControl__control100, again with no data binding attached.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlImage

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlImage
        __ctrl.TemplateControl = Me
        __ctrl.ID = "imgdelete"
        __ctrl.Src = "../img/delete.png"
        __ctrl.Alt = ""
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:20px")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("title", "Delete File")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "filedelete")
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control122 control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control122(ByVal __ctrl As Global.System.Web.UI.Control)

        ' Builds the cell for the approved delete column: one icon between whitespace literals.
        Dim parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl, Global.System.Web.UI.IParserAccessor)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlImage = Me.__BuildControl__control123
        parser.AddParsedSubObject(__ctrl1)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
    End Sub

End Class
End Namespace
