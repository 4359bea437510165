' Defines the per-row pieces of a Repeater that lists blood components, along with a hidden row
' field and a block holding a bag-number label and a separator header cell. Each builder creates
' one control and, for bound ones, attaches a DataBinding handler. That handler runs only when the
' repeater binds: it takes the RepeaterItem from BindingContainer and reads one column of its
' DataItem. Most columns appear twice: as visible text in a DataBoundLiteralControl, which does
' not post back, and as a hidden input whose value returns with the form. ComponentCode, TypeCode,
' UnformattedBagNo and ExpiryPeriodDays are carried only in hidden inputs. The literal pieces open
' and close table cells around the bound values, so well-formed rows depend on their controls
' being added in sequence.
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class bloodbank_entercomponentwisedetails_aspx
        Inherits Global.BloodBank_EnterComponentWiseDetails

        ''' <summary>
        ''' Creates the hidden input hdnrow and stores it in the page field of that name before
        ''' returning it. Among the builders here it is the only one that sets a field, so the other
        ''' controls are reachable only through their container, for example by ID with FindControl.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnrow() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            hdnrow = control
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hdnrow"
            Return control
        End Function

        ''' <summary>
        ''' Builds a Label with ID LBLbagno and empty text. It has no DataBinding handler, so its
        ''' text stays empty unless other code sets it. ApplyStyleSheetSkin runs before the explicit
        ''' settings, so the inline style and text assigned afterwards win over any stylesheet-theme
        ''' skin values for the same properties.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As Label
            Dim control As New Label()
            control.TemplateControl = Me
            control.ApplyStyleSheetSkin(Me)
            CType(control, IAttributeAccessor).SetAttribute("Style", "background-color: transparent; color: #898A8B;")
            control.ID = "LBLbagno"
            control.Text = ""
            Return control
        End Function

        ''' <summary>
        ''' Builds a header cell 5px wide and centred; passing th to the constructor replaces the
        ''' default td tag. Its only content is a literal with a non-breaking space, so the cell
        ''' still renders with content.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlTableCell
            Dim control As New HtmlTableCell("th")
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("style", "width: 5px;")
            control.Align = "center"
            control.ID = "hdrSeperation"
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    &nbsp;" & vbCrLf & "                                                                "))
            Return control
        End Function

        ''' <summary>
        ''' Appends five children to parentControl in render order: a span of the page's string
        ''' resource, the bag-number label, a second span, the separator cell and a third span.
        ''' AddParsedSubObject appends, so reordering these calls reorders the output HTML. Each
        ''' span is located by the numeric arguments and must stay in step with the stored markup.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal parentControl As Control)
            Dim bagNoLabel As Label
            Dim separatorCell As HtmlTableCell
            Dim parser As IParserAccessor = parentControl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(48428, 1416, True))
            bagNoLabel = __BuildControl__control14()
            parser.AddParsedSubObject(bagNoLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(49844, 1839, True))
            separatorCell = __BuildControl__control15()
            parser.AddParsedSubObject(separatorCell)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(51683, 687, True))
        End Sub

        ''' <summary>
        ''' Builds the piece that opens a table row and its first cell, then shows the serial
        ''' number. With two static strings and one bound slot, the output is static 0, bound 0,
        ''' static 1. For SLno 7 it renders the opening tr and the td of width 2%, then 7, then a
        ''' newline with indentation.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As DataBoundLiteralControl
            Dim control As New DataBoundLiteralControl(2, 1)
            control.TemplateControl = Me
            control.SetStaticString(0, vbCrLf & "                                                    <tr class="""" style=""height: 30px;"">" & vbCrLf & "                                                        <td width=""2%"">" & vbCrLf & "                                                            ")
            control.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler control.DataBinding, AddressOf __DataBind__control17
            Return control
        End Function

        ''' <summary>
        ''' Runs during the repeater's DataBind for each item. The sender is the literal itself, its
        ''' BindingContainer is the RepeaterItem, and DataItem("SLno") is a late-bound lookup on the
        ''' row object. Convert.ToString with CurrentCulture turns Nothing or DBNull into an empty
        ''' string, so a missing value shows as an empty cell rather than failing. A
        ''' BindingContainer that is not a RepeaterItem fails the CType cast.
        ''' </summary>
        Public Sub __DataBind__control17(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(control.BindingContainer, RepeaterItem)
            control.SetDataBoundString(0, Convert.ToString(item.DataItem("SLno"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Builds hidden input hidSLno carrying the same serial number as the visible literal. Only
        ''' form inputs travel back on postback, so server code that reads a row after the user
        ''' submits depends on these hidden copies, not on the literal text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hidSLno"
            AddHandler control.DataBinding, AddressOf __DataBinding__control18
            Return control
        End Function

        ''' <summary>
        ''' Performs the same lookup as the literal's handler but writes to Value. Both must name
        ''' the same column, or the visible and posted serial numbers disagree.
        ''' </summary>
        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(control.BindingContainer, RepeaterItem)
            control.Value = Convert.ToString(item.DataItem("SLno"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Closes the serial-number cell and opens a left-aligned cell of width 10% for the
        ''' component name.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As DataBoundLiteralControl
            Dim control As New DataBoundLiteralControl(2, 1)
            control.TemplateControl = Me
            control.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 10%;"" align=""left"">" & vbCrLf & "                                                            ")
            control.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler control.DataBinding, AddressOf __DataBind__control19
            Return control
        End Function

        ''' <summary>
        ''' Fills the component-name slot from the ComponentName column; Nothing or DBNull gives an
        ''' empty cell, as with the serial number.
        ''' </summary>
        Public Sub __DataBind__control19(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(control.BindingContainer, RepeaterItem)
            control.SetDataBoundString(0, Convert.ToString(item.DataItem("ComponentName"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Hidden copy of ComponentName, so the name posts back with the row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hidComponentName"
            AddHandler control.DataBinding, AddressOf __DataBinding__control20
            Return control
        End Function

        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(control.BindingContainer, RepeaterItem)
            control.Value = Convert.ToString(item.DataItem("ComponentName"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Carries ComponentCode, a column with no visible counterpart in the row. It exists only
        ''' in this hidden input, so the posted row keeps its code while the user sees only the
        ''' name.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hidComponentCode"
            AddHandler control.DataBinding, AddressOf __DataBinding__control21
            Return control
        End Function

        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(control.BindingContainer, RepeaterItem)
            control.Value = Convert.ToString(item.DataItem("ComponentCode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Closes the component cell and opens a 10% left-aligned cell for the type name.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As DataBoundLiteralControl
            Dim control As New DataBoundLiteralControl(2, 1)
            control.TemplateControl = Me
            control.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 10%;"" align=""left"">" & vbCrLf & "                                                            ")
            control.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler control.DataBinding, AddressOf __DataBind__control22
            Return control
        End Function

        Public Sub __DataBind__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(control.BindingContainer, RepeaterItem)
            control.SetDataBoundString(0, Convert.ToString(item.DataItem("TypeName"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hidTypeName"
            AddHandler control.DataBinding, AddressOf __DataBinding__control23
            Return control
        End Function

        ''' <summary>
        ''' The visible literal and this hidden input read the same TypeName column, so the
        ''' displayed and posted text match.
        ''' </summary>
        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(control.BindingContainer, RepeaterItem)
            control.Value = Convert.ToString(item.DataItem("TypeName"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' TypeCode pairs with the visible TypeName the same way ComponentCode pairs with
        ''' ComponentName: it is posted but never displayed.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hidTypeCode"
            AddHandler control.DataBinding, AddressOf __DataBinding__control24
            Return control
        End Function

        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(control.BindingContainer, RepeaterItem)
            control.Value = Convert.ToString(item.DataItem("TypeCode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Closes the type cell and opens a 12% left-aligned cell that shows the BagNo column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As DataBoundLiteralControl
            Dim control As New DataBoundLiteralControl(2, 1)
            control.TemplateControl = Me
            control.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 12%;"" align=""left"">" & vbCrLf & "                                                            ")
            control.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler control.DataBinding, AddressOf __DataBind__control25
            Return control
        End Function

        Public Sub __DataBind__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(control.BindingContainer, RepeaterItem)
            control.SetDataBoundString(0, Convert.ToString(item.DataItem("BagNo"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hidBagNo"
            AddHandler control.DataBinding, AddressOf __DataBinding__control26
            Return control
        End Function

        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(control.BindingContainer, RepeaterItem)
            control.Value = Convert.ToString(item.DataItem("BagNo"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Posts UnformattedBagNo next to hidBagNo, so after postback server code has both the
        ''' displayed bag-number string and the unformatted column value for the same row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hidUnformattedBagNo"
            AddHandler control.DataBinding, AddressOf __DataBinding__control27
            Return control
        End Function

        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(control.BindingContainer, RepeaterItem)
            control.Value = Convert.ToString(item.DataItem("UnformattedBagNo"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Opens a right-aligned 10% cell for BloodVolume. The number is written with
        ''' CurrentCulture, so for a Decimal 450.5, a culture with a comma separator shows 450,5,
        ''' and the hidden copy posts that same text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As DataBoundLiteralControl
            Dim control As New DataBoundLiteralControl(2, 1)
            control.TemplateControl = Me
            control.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 10%;"" align=""right"">" & vbCrLf & "                                                            ")
            control.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler control.DataBinding, AddressOf __DataBind__control28
            Return control
        End Function

        Public Sub __DataBind__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(control.BindingContainer, RepeaterItem)
            control.SetDataBoundString(0, Convert.ToString(item.DataItem("BloodVolume"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' The hidden copy uses the same culture formatting as the visible cell. Code that parses
        ''' it back must use the same culture, or a value such as 450,5 may be misread.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hidComponentBloodVolume"
            AddHandler control.DataBinding, AddressOf __DataBinding__control29
            Return control
        End Function

        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(control.BindingContainer, RepeaterItem)
            control.Value = Convert.ToString(item.DataItem("BloodVolume"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Closes the volume cell and opens a right-aligned 12% cell for the BloodPer column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As DataBoundLiteralControl
            Dim control As New DataBoundLiteralControl(2, 1)
            control.TemplateControl = Me
            control.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 12%;"" align=""right"">" & vbCrLf & "                                                            ")
            control.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler control.DataBinding, AddressOf __DataBind__control30
            Return control
        End Function

        Public Sub __DataBind__control30(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(control.BindingContainer, RepeaterItem)
            control.SetDataBoundString(0, Convert.ToString(item.DataItem("BloodPer"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "HidBloodPer"
            AddHandler control.DataBinding, AddressOf __DataBinding__control31
            Return control
        End Function

        Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(control.BindingContainer, RepeaterItem)
            control.Value = Convert.ToString(item.DataItem("BloodPer"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Unlike the other visible fields, the expiry date goes into a Label server control with
        ''' ID LBLexpiryDate rather than a literal. It therefore exists as a control in each item,
        ''' and its Text can be found and changed by ID after binding.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As Label
            Dim control As New Label()
            control.TemplateControl = Me
            control.ApplyStyleSheetSkin(Me)
            control.ID = "LBLexpiryDate"
            AddHandler control.DataBinding, AddressOf __DataBinding__control32
            Return control
        End Function

        ''' <summary>
        ''' If ExpiryDate holds a DateTime, Convert.ToString with CurrentCulture uses that culture's
        ''' general date-and-time pattern, so the text includes a time part. A string column is
        ''' copied as stored.
        ''' </summary>
        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As Label = CType(sender, Label)
            item = CType(control.BindingContainer, RepeaterItem)
            control.Text = Convert.ToString(item.DataItem("ExpiryDate"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hidExpiryDate"
            AddHandler control.DataBinding, AddressOf __DataBinding__control33
            Return control
        End Function

        ''' <summary>
        ''' Posts the same culture-formatted expiry text the label shows, so parsing it back depends
        ''' on the same culture.
        ''' </summary>
        Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(control.BindingContainer, RepeaterItem)
            control.Value = Convert.ToString(item.DataItem("ExpiryDate"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' ExpiryPeriodDays has no visible cell; it is carried only in this hidden input.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            control.TemplateControl = Me
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "hidExpiryPeriodDays"
            AddHandler control.DataBinding, AddressOf __DataBinding__control34
            Return control
        End Function

        Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(control.BindingContainer, RepeaterItem)
            control.Value = Convert.ToString(item.DataItem("ExpiryPeriodDays"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Closes the expiry cell and opens an 8% left-aligned cell for SegmentNo. The trailing
        ''' static string is only whitespace, so this piece closes neither that cell nor the row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As DataBoundLiteralControl
            Dim control As New DataBoundLiteralControl(2, 1)
            control.TemplateControl = Me
            control.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 8%;"" align=""left"">" & vbCrLf & "                                                            ")
            control.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler control.DataBinding, AddressOf __DataBind__control35
            Return control
        End Function

        Public Sub __DataBind__control35(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim control As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(control.BindingContainer, RepeaterItem)
            control.SetDataBoundString(0, Convert.ToString(item.DataItem("SegmentNo"), CultureInfo.CurrentCulture))
        End Sub

    End Class
End Namespace
