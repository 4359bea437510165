Namespace ASP
Partial Public Class bloodbank_entercomponentwisedetails_aspx
    Inherits Global.BloodBank_EnterComponentWiseDetails

    '''<summary>
    '''__BuildControl__control61 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control61() As Global.System.Web.UI.DataBoundLiteralControl

        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl

        ' The constructor reserves two static slots and one data-bound slot, and rendering
        ' interleaves them as static 0, bound 0, static 1, so the bound BloodVolume text sits
        ' between the opening cell markup and the trailing whitespace.
        __ctrl = New Global.System.Web.UI.DataBoundLiteralControl(2, 1)
        ' Setting TemplateControl ties the literal to this page as its owning template, which the
        ' framework uses for template-relative work such as resolving paths.
        __ctrl.TemplateControl = Me
        ' Static slot 0 closes the preceding table cell and opens a right-aligned cell 10% wide,
        ' so the bound value becomes the first content of that new cell; editing this markup
        ' changes the column layout of every row.
        __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                            </td>" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                            <td style=""width: 10%;"" align=""right"">" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                ")
        ' Static slot 1 holds only a line break and indentation written after the bound value, so
        ' the next control (the matching hidden field) still falls inside the same cell.
        __ctrl.SetStaticString(1, Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                ")
        ' The handler is only attached here; it runs when DataBind reaches this control, normally
        ' when the enclosing Repeater binds its items, and until then the bound slot renders
        ' nothing.
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBind__control61)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills the literal's single bound slot from the current row's BloodVolume field each time the
    ''' item is data-bound.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBind__control61(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl
        ' sender is the literal that __BuildControl__control61 attached this handler to, so the
        ' cast matches the type created there.
        __ctrl = CType(sender, Global.System.Web.UI.DataBoundLiteralControl)
        ' The cast assumes the literal lives inside a RepeaterItem; in any other binding container
        ' CType throws InvalidCastException, and with no container the next line fails on a
        ' Nothing reference.
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' DataItem is indexed late-bound by column name, so the row object must accept
        ' "BloodVolume" as an index; Convert.ToString returns an empty string for Nothing or
        ' DBNull and formats numbers with the request culture, e.g. 450 gives "450" and 12.5 gives
        ' "12,5" under a comma-decimal culture.
        __ctrl.SetDataBoundString(0, Global.System.Convert.ToString(Container.DataItem("BloodVolume"), Global.System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    '''<summary>
    '''__BuildControl__control62 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control62() As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' A hidden input renders as a form field whose Value is posted back on submit, so the
        ' BloodVolume text shown by the preceding literal also reaches the server with the form.
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ' Each RepeaterItem is a naming container, so this ID repeats once per row without
        ' clashing; server code reaches a row's field with FindControl on that item, and the
        ' rendered name and id carry the item's prefix.
        __ctrl.ID = "hidComponentBloodVolume"
        ' Registers the binding handler; the hidden field's Value stays empty until the item is
        ' data-bound or the value is restored from the posted form.
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBinding__control62)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies BloodVolume into the hidden field using the same conversion as the visible literal,
    ''' so for one row and culture both carry identical text.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBinding__control62(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' The stored value is culture-formatted text, so code that parses it after postback must
        ' use the same culture; "12,5" read with a dot-decimal culture fails or yields a different
        ' number.
        __ctrl.Value = Global.System.Convert.ToString(Container.DataItem("BloodVolume"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control63 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control63() As Global.System.Web.UI.DataBoundLiteralControl

        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl

        ' Same layout as the BloodVolume literal: two static slots around one bound slot, here
        ' filled with BloodPer.
        __ctrl = New Global.System.Web.UI.DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        ' Closes the BloodVolume cell, which by now also holds its hidden field, and opens a
        ' right-aligned cell 12% wide for BloodPer.
        __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                            </td>" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                            <td style=""width: 12%;"" align=""right"">" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                ")
        ' Trailing whitespace only, keeping the BloodPer hidden field inside this cell.
        __ctrl.SetStaticString(1, Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                ")
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBind__control63)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Writes the row's BloodPer field into the literal's bound slot when the item binds.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBind__control63(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl
        __ctrl = CType(sender, Global.System.Web.UI.DataBoundLiteralControl)
        ' Relies on the literal being inside a RepeaterItem; any other container makes this cast
        ' throw.
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' A row whose BloodPer is DBNull shows an empty cell rather than failing, because
        ' Convert.ToString returns an empty string for it.
        __ctrl.SetDataBoundString(0, Global.System.Convert.ToString(Container.DataItem("BloodPer"), Global.System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    '''<summary>
    '''__BuildControl__control64 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control64() As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Hidden field that mirrors the BloodPer cell, so the percentage text travels back with
        ' the form on submit.
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ' The row's code looks up this field by this exact ID inside each item, so renaming it
        ' breaks those lookups.
        __ctrl.ID = "HidBloodPer"
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBinding__control64)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Puts BloodPer into the hidden field's Value, matching the text the literal displays for the
    ''' same row.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBinding__control64(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' Uses the same culture-sensitive conversion as the visible literal, so a reader of the
        ' posted value must parse with that culture.
        __ctrl.Value = Global.System.Convert.ToString(Container.DataItem("BloodPer"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control65 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control65() As Global.System.Web.UI.WebControls.Label

        Dim __ctrl As Global.System.Web.UI.WebControls.Label

        ' Unlike the literals, a Label renders a span and keeps its Text in view state, so the
        ' expiry text survives a postback without rebinding as long as view state is enabled.
        __ctrl = New Global.System.Web.UI.WebControls.Label
        __ctrl.TemplateControl = Me
        ' The style-sheet theme skin is applied before any property is set, so properties assigned
        ' afterwards override the skin; moving this call below them would let the skin replace
        ' those values.
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "LBLexpiryDate"
        ' Registers the handler that fills Text from the row's ExpiryDate during binding.
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBinding__control65)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Sets the label text from ExpiryDate each time the item is bound.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBinding__control65(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.WebControls.Label
        __ctrl = CType(sender, Global.System.Web.UI.WebControls.Label)
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' If ExpiryDate holds a DateTime, Convert.ToString uses the culture's general "G" pattern,
        ' so the shown text includes the time part and its order of day and month follows the
        ' request culture.
        __ctrl.Text = Global.System.Convert.ToString(Container.DataItem("ExpiryDate"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control66 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control66() As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Hidden copy of the expiry value, placed beside the label in the same cell so it posts
        ' back with the form.
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ' Server code finds the posted expiry text by this ID within each RepeaterItem.
        __ctrl.ID = "hidExpiryDate"
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBinding__control66)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Writes ExpiryDate into the hidden field's Value with the same conversion as the label,
    ''' keeping both in step.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBinding__control66(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' Because the stored text follows the request culture's date pattern, parsing it back must
        ' use that culture or the day and month can swap.
        __ctrl.Value = Global.System.Convert.ToString(Container.DataItem("ExpiryDate"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control67 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control67() As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' ExpiryPeriodDays is carried only in this hidden field; no literal or label in the row
        ' displays it, so the value reaches the page only through the form post.
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ' Looked up per item by this ID, and since it has no visible twin, it is the only per-row
        ' source of this field in the markup.
        __ctrl.ID = "hidExpiryPeriodDays"
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBinding__control67)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies ExpiryPeriodDays into the hidden field when the item is bound.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBinding__control67(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' A missing or DBNull period becomes an empty string, so code that converts it to a number
        ' after postback must handle empty text.
        __ctrl.Value = Global.System.Convert.ToString(Container.DataItem("ExpiryPeriodDays"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control68 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control68() As Global.System.Web.UI.DataBoundLiteralControl

        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl

        ' Another two-static, one-bound literal, this time carrying SegmentNo.
        __ctrl = New Global.System.Web.UI.DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        ' Closes the expiry cell, which holds the label and both expiry hidden fields, and opens a
        ' left-aligned cell 8% wide for SegmentNo.
        __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                            </td>" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                            <td style=""width: 8%;"" align=""left"">" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                ")
        __ctrl.SetStaticString(1, Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                ")
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBind__control68)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Writes the row's SegmentNo into the literal when the item is bound.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBind__control68(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl
        __ctrl = CType(sender, Global.System.Web.UI.DataBoundLiteralControl)
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' SegmentNo is formatted with the current culture, so a numeric value prints as digits in
        ' that culture's style and an absent value prints nothing.
        __ctrl.SetDataBoundString(0, Global.System.Convert.ToString(Container.DataItem("SegmentNo"), Global.System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    '''<summary>
    '''__BuildControl__control69 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control69() As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Hidden twin of the SegmentNo cell, posted back with the form under the item-prefixed
        ' name.
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidSegmentNo"
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBinding__control69)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills the hidden SegmentNo field with the same text the visible literal shows.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBinding__control69(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        __ctrl.Value = Global.System.Convert.ToString(Container.DataItem("SegmentNo"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control70 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control70() As Global.System.Web.UI.DataBoundLiteralControl

        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl

        ' Literal for RackName, built the same way as the earlier cell literals.
        __ctrl = New Global.System.Web.UI.DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        ' Closes the SegmentNo cell and opens another left-aligned 8% cell, this one for the rack.
        __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                            </td>" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                            <td style=""width: 8%;"" align=""left"">" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                ")
        __ctrl.SetStaticString(1, Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                ")
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBind__control70)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Puts RackName into the literal's bound slot during binding.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBind__control70(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl
        __ctrl = CType(sender, Global.System.Web.UI.DataBoundLiteralControl)
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' Convert.ToString returns an empty string for a missing RackName, so an unassigned rack
        ' shows as a blank cell.
        __ctrl.SetDataBoundString(0, Global.System.Convert.ToString(Container.DataItem("RackName"), Global.System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    '''<summary>
    '''__BuildControl__control71 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control71() As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Hidden copy of RackName, kept in the rack cell next to the visible name.
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidRackName"
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBinding__control71)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies RackName into the hidden field's Value when the item binds.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBinding__control71(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        __ctrl.Value = Global.System.Convert.ToString(Container.DataItem("RackName"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control72 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control72() As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' RackCode has no visible counterpart in the row and is carried only by this hidden field,
        ' which sits in the rack cell beside the name fields.
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidRackCode"
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBinding__control72)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills the hidden RackCode from the row; a posted form therefore carries both the rack's name
    ''' and its code for each row.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBinding__control72(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' An empty RackCode in the data yields an empty Value, which post-back code receives as
        ' empty text.
        __ctrl.Value = Global.System.Convert.ToString(Container.DataItem("RackCode"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control73 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control73() As Global.System.Web.UI.DataBoundLiteralControl

        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl

        ' Literal for Remarks, with the same slot layout as the other cell literals.
        __ctrl = New Global.System.Web.UI.DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        ' Closes the rack cell and opens a left-aligned cell 12% wide for the remarks text.
        __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                            </td>" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                            <td style=""width: 12%;"" align=""left"">" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                ")
        __ctrl.SetStaticString(1, Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                ")
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBind__control73)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Writes Remarks into the literal's bound slot on binding.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBind__control73(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl
        __ctrl = CType(sender, Global.System.Web.UI.DataBoundLiteralControl)
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' The remarks text goes into the bound slot without HTML encoding, so any markup
        ' characters in Remarks render as markup.
        __ctrl.SetDataBoundString(0, Global.System.Convert.ToString(Container.DataItem("Remarks"), Global.System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    '''<summary>
    '''__BuildControl__control74 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control74() As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Hidden copy of Remarks, posted back with the form alongside the other row fields.
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidRemarks"
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBinding__control74)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies Remarks into the hidden field's Value so it matches the visible text.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBinding__control74(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        __ctrl.Value = Global.System.Convert.ToString(Container.DataItem("Remarks"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control75 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control75() As Global.System.Web.UI.WebControls.ImageButton

        Dim __ctrl As Global.System.Web.UI.WebControls.ImageButton

        ' An ImageButton posts the form when clicked and raises Click and Command on the server.
        __ctrl = New Global.System.Web.UI.WebControls.ImageButton
        __ctrl.TemplateControl = Me
        ' The skin is applied first, so the CssClass, ImageUrl and ToolTip assigned below override
        ' anything the theme's skin sets.
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "imgEdit"
        ' The Style attribute goes straight into the rendered tag through the attribute accessor,
        ' apart from the CssClass styling.
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 0px")
        __ctrl.CssClass = "NewButton"
        ' The relative image path is resolved against the page's folder when the button renders,
        ' which is why TemplateControl is set first.
        __ctrl.ImageUrl = "../Img/Edit.png"
        __ctrl.ToolTip = "Edit Row"
        ' The button's Command event bubbles through the RepeaterItem to the Repeater's
        ' ItemCommand, where e.CommandName ("EditRow" here) tells the handler which action the
        ' user chose.
        __ctrl.CommandName = "EditRow"
        ' The CommandArgument that identifies the row is assigned only when this handler runs at
        ' bind time.
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBinding__control75)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stamps the row's Slno into the button so the command knows which row it came from.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBinding__control75(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.WebControls.ImageButton
        __ctrl = CType(sender, Global.System.Web.UI.WebControls.ImageButton)
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' Slno is stored as text, e.g. 3 becomes "3", and the handler must convert it back;
        ' CommandArgument is kept in view state, so it survives postback without rebinding.
        __ctrl.CommandArgument = Global.System.Convert.ToString(Container.DataItem("Slno"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control76 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control76() As Global.System.Web.UI.WebControls.ImageButton

        Dim __ctrl As Global.System.Web.UI.WebControls.ImageButton

        ' Delete button built exactly like the edit button except for its ID, image, tooltip and
        ' command name.
        __ctrl = New Global.System.Web.UI.WebControls.ImageButton
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "imgDelete"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 0px")
        __ctrl.CssClass = "NewButton"
        __ctrl.ImageUrl = "../Img/boxclose.png"
        __ctrl.ToolTip = "Delete Row"
        ' "DeleteRow" reaches the Repeater's ItemCommand the same way as "EditRow", so the handler
        ' picks the action from this name and the row from the CommandArgument.
        __ctrl.CommandName = "DeleteRow"
        AddHandler __ctrl.DataBinding, New Global.System.EventHandler(AddressOf Me.__DataBinding__control76)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Gives the delete button the same Slno argument as the edit button in the same row.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub __DataBinding__control76(ByVal sender As Object, ByVal e As Global.System.EventArgs)

        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As Global.System.Web.UI.WebControls.ImageButton
        __ctrl = CType(sender, Global.System.Web.UI.WebControls.ImageButton)
        Container = CType(__ctrl.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' Both buttons in a row share one CommandArgument, so the row is told apart by Slno and
        ' the action only by CommandName.
        __ctrl.CommandArgument = Global.System.Convert.ToString(Container.DataItem("Slno"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control49 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control49(ByVal __ctrl As Global.System.Web.UI.Control)

        ' One local per child control, declared in the order they are appended below.
        Dim __ctrl1 As Global.System.Web.UI.DataBoundLiteralControl
        Dim __ctrl2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl3 As Global.System.Web.UI.DataBoundLiteralControl
        Dim __ctrl4 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl5 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl6 As Global.System.Web.UI.DataBoundLiteralControl
        Dim __ctrl7 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl8 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl9 As Global.System.Web.UI.DataBoundLiteralControl
        Dim __ctrl10 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl11 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl12 As Global.System.Web.UI.DataBoundLiteralControl
        Dim __ctrl13 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl14 As Global.System.Web.UI.DataBoundLiteralControl
        Dim __ctrl15 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl16 As Global.System.Web.UI.WebControls.Label
        Dim __ctrl17 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl18 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl19 As Global.System.Web.UI.DataBoundLiteralControl
        Dim __ctrl20 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl21 As Global.System.Web.UI.DataBoundLiteralControl
        Dim __ctrl22 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl23 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl24 As Global.System.Web.UI.DataBoundLiteralControl
        Dim __ctrl25 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl26 As Global.System.Web.UI.WebControls.ImageButton
        Dim __ctrl27 As Global.System.Web.UI.WebControls.ImageButton
        Dim __parser As Global.System.Web.UI.IParserAccessor

        ' Each built control is appended as the next child of the container; append order is
        ' render order, so swapping two calls moves a field into a different cell.
        __ctrl1 = Me.__BuildControl__control50
        ' The container passed in is used through IParserAccessor, which every Control implements,
        ' so this cast cannot fail.
        __parser = __ctrl
        __parser.AddParsedSubObject(__ctrl1)

        __ctrl2 = Me.__BuildControl__control51
        __parser.AddParsedSubObject(__ctrl2)

        __ctrl3 = Me.__BuildControl__control52
        __parser.AddParsedSubObject(__ctrl3)

        __ctrl4 = Me.__BuildControl__control53
        __parser.AddParsedSubObject(__ctrl4)

        ' Plain LiteralControl whitespace with no binding; it only keeps formatting between the
        ' fields.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        __ctrl5 = Me.__BuildControl__control54
        __parser.AddParsedSubObject(__ctrl5)

        __ctrl6 = Me.__BuildControl__control55
        __parser.AddParsedSubObject(__ctrl6)

        __ctrl7 = Me.__BuildControl__control56
        __parser.AddParsedSubObject(__ctrl7)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        __ctrl8 = Me.__BuildControl__control57
        __parser.AddParsedSubObject(__ctrl8)

        __ctrl9 = Me.__BuildControl__control58
        __parser.AddParsedSubObject(__ctrl9)

        __ctrl10 = Me.__BuildControl__control59
        __parser.AddParsedSubObject(__ctrl10)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        __ctrl11 = Me.__BuildControl__control60
        __parser.AddParsedSubObject(__ctrl11)

        ' From here on the children follow the builders above: BloodVolume cell, BloodPer cell,
        ' expiry cell, SegmentNo, rack, remarks, then the two buttons.
        __ctrl12 = Me.__BuildControl__control61
        __parser.AddParsedSubObject(__ctrl12)

        __ctrl13 = Me.__BuildControl__control62
        __parser.AddParsedSubObject(__ctrl13)

        __ctrl14 = Me.__BuildControl__control63
        __parser.AddParsedSubObject(__ctrl14)

        __ctrl15 = Me.__BuildControl__control64
        __parser.AddParsedSubObject(__ctrl15)

        ' Static markup between the BloodPer fields and the expiry label is read from the page's
        ' resource data by CreateResourceBasedLiteralControl rather than held as an inline string.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(56593, 300, True))

        __ctrl16 = Me.__BuildControl__control65
        __parser.AddParsedSubObject(__ctrl16)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        __ctrl17 = Me.__BuildControl__control66
        __parser.AddParsedSubObject(__ctrl17)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        __ctrl18 = Me.__BuildControl__control67
        ' The hidden ExpiryPeriodDays field is added right after the hidden expiry date, so it
        ' renders inside the expiry cell before the SegmentNo literal closes that cell.
        __parser.AddParsedSubObject(__ctrl18)

        __ctrl19 = Me.__BuildControl__control68
        __parser.AddParsedSubObject(__ctrl19)

        __ctrl20 = Me.__BuildControl__control69
        __parser.AddParsedSubObject(__ctrl20)

        __ctrl21 = Me.__BuildControl__control70
        __parser.AddParsedSubObject(__ctrl21)

        __ctrl22 = Me.__BuildControl__control71
        __parser.AddParsedSubObject(__ctrl22)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        __ctrl23 = Me.__BuildControl__control72
        ' The hidden RackCode is appended after the hidden RackName, so both sit in the rack cell
        ' before the Remarks literal closes it.
        __parser.AddParsedSubObject(__ctrl23)

        __ctrl24 = Me.__BuildControl__control73
        __parser.AddParsedSubObject(__ctrl24)

        __ctrl25 = Me.__BuildControl__control74
        __parser.AddParsedSubObject(__ctrl25)

        ' Resource-based markup placed between the remarks fields and the edit button.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(56893, 274, True))

        __ctrl26 = Me.__BuildControl__control75
        __parser.AddParsedSubObject(__ctrl26)

        ' Resource-based markup between the edit and delete buttons.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(57167, 259, True))

        __ctrl27 = Me.__BuildControl__control76
        __parser.AddParsedSubObject(__ctrl27)

        ' The closing literal ends the last cell and the table row that this item's markup opened;
        ' dropping it would leave the row open so the next item's cells would nest inside it.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                            </td>" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                        </tr>" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                    "))

    End Sub

    '''<summary>
    '''__BuildControl__control78 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control78() As Global.System.Web.UI.WebControls.TextBox

        Dim __ctrl As Global.System.Web.UI.WebControls.TextBox

        ' This text box has no DataBinding handler, so its text is not filled from row data; it
        ' holds only what the user types or other code assigns.
        __ctrl = New Global.System.Web.UI.WebControls.TextBox
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        ' Writes the two class names straight into the rendered tag through the attribute accessor
        ' rather than through CssClass.
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "Mandatory SepComponent")
        __ctrl.ID = "txtComponentName"
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("HeaderStyle-HorizontalAlign", "left")
        ' Turning off autocomplete here, and spellcheck below, stops browser suggestions and
        ' spelling underlines in this box.
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        ' TabIndex 10 sets this box's place in the keyboard order among elements that have a
        ' positive tab index.
        __ctrl.TabIndex = 10
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("spellcheck", "false")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("placeholder", "Component")
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "text-align: left;" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                    padding-right: 2px;")
        ' size sets the visible width in characters; it does not limit how many can be typed.
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("size", "10")
        ' The keypress handler returns ValidAlphabet's result, and a false return cancels the
        ' keystroke, so a character is accepted only when that function allows it.
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control79 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control79() As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Hidden input with no binding handler; its Value is whatever client script or server code
        ' sets, and it posts back with the form.
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ' Its ID starts with the text box's ID, which keeps the two linked by name for code that
        ' builds one ID from the other.
        __ctrl.ID = "txtComponentNameactiveList"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control80 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control80() As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Another unbound hidden input posted with the form; it starts empty on each fresh render
        ' unless something else sets it.
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ' Shares the txtComponentName prefix with the text box and the other hidden field,
        ' differing only in its suffix.
        __ctrl.ID = "txtComponentNamehideList"
        Return __ctrl
    End Function

End Class
End Namespace
