Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class bloodbank_entercomponentwisedetails_aspx
    Inherits Global.BloodBank_EnterComponentWiseDetails

    ''' <summary>
    ''' Hidden copy of the row's SegmentNo inside the item template. The footer uses the same ID,
    ''' which is allowed because each RepeaterItem is a separate naming container. The value is
    ''' filled in by the DataBinding handler below.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control36() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidSegmentNo"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control36
        Return ctrl
    End Function

    ''' <summary>
    ''' Runs only when DataBind reaches this row. BindingContainer is the RepeaterItem, and
    ''' DataItem("SegmentNo") is a late-bound default-indexer call on Object, which compiles only
    ''' while Option Strict is off. Convert.ToString turns Nothing or DBNull into an empty string.
    ''' For example, a SegmentNo of 7 gives Value "7". On postbacks without a rebind, the value
    ''' comes from the posted form instead.
    ''' </summary>
    Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(container.DataItem("SegmentNo"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' A DataBoundLiteralControl(2, 1) holds two static strings and one bound slot, and renders
    ''' them as static 0, bound 0, static 1. Here that means: close the previous cell, open an 8%
    ''' cell, write RackName, then whitespace before the hidden inputs that follow.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control37() As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, ControlChars.CrLf & "                                                        </td>" & ControlChars.CrLf & "                                                        <td style=""width: 8%;"" align=""left"">" & ControlChars.CrLf & "                                                            ")
        ctrl.SetStaticString(1, ControlChars.CrLf & "                                                            ")
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control37
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the single bound slot with the row's RackName text. DataBoundLiteralControl keeps its
    ''' bound strings in view state, so the row still shows the name after a postback without a
    ''' rebind.
    ''' </summary>
    Public Sub __DataBind__control37(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.SetDataBoundString(0, Convert.ToString(container.DataItem("RackName"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden twin of the visible rack name. Literal text is not posted back, but this input is, so
    ''' the row's rack name reaches the server and client script.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control38() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidRackName"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control38
        Return ctrl
    End Function

    Public Sub __DataBinding__control38(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(container.DataItem("RackName"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' RackCode is kept only in this hidden input and is never shown. Code that needs the rack's
    ''' code per row reads it from here.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control39() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidRackCode"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control39
        Return ctrl
    End Function

    Public Sub __DataBinding__control39(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(container.DataItem("RackCode"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Closes the rack cell and opens a 12% remarks cell. The bound slot between the two static
    ''' strings receives the Remarks value.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control40() As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, ControlChars.CrLf & "                                                        </td>" & ControlChars.CrLf & "                                                        <td style=""width: 12%;"" align=""left"">" & ControlChars.CrLf & "                                                            ")
        ctrl.SetStaticString(1, ControlChars.CrLf & "                                                            ")
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control40
        Return ctrl
    End Function

    ''' <summary>
    ''' Writes the row's Remarks column into the literal. An empty string is written when the value
    ''' is Nothing or DBNull.
    ''' </summary>
    Public Sub __DataBind__control40(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.SetDataBoundString(0, Convert.ToString(container.DataItem("Remarks"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden twin of the displayed remarks. Its value is posted back, whereas the literal text
    ''' above it is not.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control41() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidRemarks"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control41
        Return ctrl
    End Function

    Public Sub __DataBinding__control41(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(container.DataItem("Remarks"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Component-alter button. It sets no CommandName or CommandArgument, so an ItemCommand it
    ''' raises carries empty values for both. The clsCompAlter class gives client script a way to
    ''' select it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control43() As ImageButton
        Dim ctrl As ImageButton = New ImageButton()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "imgSeperation"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 0px")
        ctrl.CssClass = "NewButton clsCompAlter"
        ctrl.ImageUrl = "../Img/seperate.png"
        ctrl.ToolTip = "Component Alter"
        Return ctrl
    End Function

    ''' <summary>
    ''' Server-side td holding imgSeperation. Because the cell is a server control with an ID, code
    ''' can hide it per row by setting Visible to False, which drops the whole td from the output.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control42() As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        ctrl.TemplateControl = Me
        ctrl.Width = "5px"
        ctrl.Align = "right "
        ctrl.ID = "tdSeperate"
        Dim button As ImageButton
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(ControlChars.CrLf & "                                                            "))
        button = __BuildControl__control43()
        parser.AddParsedSubObject(button)
        parser.AddParsedSubObject(New LiteralControl(ControlChars.CrLf & "                                                        "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Edit button that bubbles ItemCommand with CommandName "EditRow". The row it belongs to is
    ''' identified only by the CommandArgument set during binding.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control44() As ImageButton
        Dim ctrl As ImageButton = New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "imgEdit"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 0px")
        ctrl.CssClass = "NewButton"
        ctrl.ImageUrl = "../Img/Edit.png"
        ctrl.ToolTip = "Edit Row"
        ctrl.CommandName = "EditRow"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control44
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies the row's Slno into CommandArgument. For example, a row with Slno 3 sends "EditRow"
    ''' with argument "3". ImageButton keeps CommandArgument in view state, so a click after a
    ''' postback still carries the bound number.
    ''' </summary>
    Public Sub __DataBinding__control44(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As ImageButton = CType(sender, ImageButton)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.CommandArgument = Convert.ToString(container.DataItem("Slno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Delete button, paired with imgEdit. It sends CommandName "DeleteRow" and gets its row key
    ''' the same way.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control45() As ImageButton
        Dim ctrl As ImageButton = New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "imgDelete"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 0px")
        ctrl.CssClass = "NewButton"
        ctrl.ImageUrl = "../Img/boxclose.png"
        ctrl.ToolTip = "Delete Row"
        ctrl.CommandName = "DeleteRow"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control45
        Return ctrl
    End Function

    ''' <summary>
    ''' Sets the delete button's CommandArgument to the row's Slno as a string. Handlers must parse
    ''' it back if they need a number.
    ''' </summary>
    Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As ImageButton = CType(sender, ImageButton)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.CommandArgument = Convert.ToString(container.DataItem("Slno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Grey label that starts with empty text. It has an ID so code can find it inside the
    ''' container that __BuildControl__control47 fills.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control48() As Label
        Dim ctrl As Label = New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "background-color: transparent; color: #898A8B;")
        ctrl.ID = "LBLbagno"
        ctrl.Text = ""
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills a template container with a static markup chunk, the LBLbagno label, and a second,
    ''' longer static chunk. The offsets and lengths select these chunks from the page's resource
    ''' block.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control47(ByVal __ctrl As Control)
        Dim bagLabel As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(52370, 1377, True))
        bagLabel = __BuildControl__control48()
        parser.AddParsedSubObject(bagLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(53747, 2846, True))
    End Sub

    ''' <summary>
    ''' Starts a new table row, opens a 2% cell and places the bound SLno value between the two
    ''' static strings. This literal is where each item row's markup begins.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control50() As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, ControlChars.CrLf & "                                                                        <tr style='cursor: auto;'>" & ControlChars.CrLf & "                                                                            <td width=""2%"">" & ControlChars.CrLf & "                                                                                ")
        ctrl.SetStaticString(1, ControlChars.CrLf & "                                                                                ")
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control50
        Return ctrl
    End Function

    ''' <summary>
    ''' Reads the "SLno" column for the row's number. The edit and delete buttons read "Slno", so
    ''' both spellings must resolve on the bound data.
    ''' </summary>
    Public Sub __DataBind__control50(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.SetDataBoundString(0, Convert.ToString(container.DataItem("SLno"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden twin of the displayed row number. Its value is posted back so the row's SLno is
    ''' available after submit.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control51() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidSLno"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control51
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills hidSLno from the same SLno column the visible literal shows, so the displayed and
    ''' posted numbers always match at bind time.
    ''' </summary>
    Public Sub __DataBinding__control51(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(container.DataItem("SLno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Closes the number cell and opens a 10% cell whose bound text is the component name.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control52() As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, ControlChars.CrLf & "                                                                            </td>" & ControlChars.CrLf & "                                                                            <td style=""width: 10%;"" align=""left"">" & ControlChars.CrLf & "                                                                                ")
        ctrl.SetStaticString(1, ControlChars.CrLf & "                                                                                ")
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control52
        Return ctrl
    End Function

    ''' <summary>
    ''' Writes ComponentName into the literal's bound slot. Nothing or DBNull becomes an empty cell.
    ''' </summary>
    Public Sub __DataBind__control52(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.SetDataBoundString(0, Convert.ToString(container.DataItem("ComponentName"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden input that posts back the row's component name alongside the visible text.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control53() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidComponentName"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control53
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills hidComponentName from the same ComponentName column the literal above shows.
    ''' </summary>
    Public Sub __DataBinding__control53(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(container.DataItem("ComponentName"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' ComponentCode is held only in this hidden input and is not displayed.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control54() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidComponentCode"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control54
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies ComponentCode as text using the current culture. Numeric codes therefore arrive
    ''' formatted the way that culture formats them.
    ''' </summary>
    Public Sub __DataBinding__control54(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(container.DataItem("ComponentCode"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Closes the component cell and opens another 10% cell for the type name.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control55() As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, ControlChars.CrLf & "                                                                            </td>" & ControlChars.CrLf & "                                                                            <td style=""width: 10%;"" align=""left"">" & ControlChars.CrLf & "                                                                                ")
        ctrl.SetStaticString(1, ControlChars.CrLf & "                                                                                ")
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control55
        Return ctrl
    End Function

    ''' <summary>
    ''' Writes the row's TypeName into the bound slot.
    ''' </summary>
    Public Sub __DataBind__control55(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.SetDataBoundString(0, Convert.ToString(container.DataItem("TypeName"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Posted copy of the displayed type name.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control56() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidTypeName"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control56
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills hidTypeName from the TypeName column, the same value the literal renders.
    ''' </summary>
    Public Sub __DataBinding__control56(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(container.DataItem("TypeName"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' TypeCode exists only in this hidden input. It is the posted key that goes with the visible
    ''' type name.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control57() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidTypeCode"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control57
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills hidTypeCode from the TypeCode column. An empty string results when the column holds
    ''' DBNull.
    ''' </summary>
    Public Sub __DataBinding__control57(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(container.DataItem("TypeCode"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Closes the type cell and opens a 12% cell for the bag number.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control58() As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, ControlChars.CrLf & "                                                                            </td>" & ControlChars.CrLf & "                                                                            <td style=""width: 12%;"" align=""left"">" & ControlChars.CrLf & "                                                                                ")
        ctrl.SetStaticString(1, ControlChars.CrLf & "                                                                                ")
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control58
        Return ctrl
    End Function

    ''' <summary>
    ''' Shows the BagNo column as the row's visible bag number.
    ''' </summary>
    Public Sub __DataBind__control58(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.SetDataBoundString(0, Convert.ToString(container.DataItem("BagNo"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden copy of the displayed BagNo. It is posted with the form.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control59() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidBagNo"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control59
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills hidBagNo from BagNo, matching the visible text at bind time.
    ''' </summary>
    Public Sub __DataBinding__control59(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(container.DataItem("BagNo"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input for the UnformattedBagNo column, which comes from a separate column from the
    ''' displayed BagNo. The two values may therefore differ.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control60() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidUnformattedBagNo"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control60
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills hidUnformattedBagNo from UnformattedBagNo. This column is posted but never rendered as
    ''' text.
    ''' </summary>
    Public Sub __DataBinding__control60(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(container.DataItem("UnformattedBagNo"), CultureInfo.CurrentCulture)
    End Sub

End Class
End Namespace
