Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
Partial Public Class bloodbank_entercomponentwisedetails_aspx
    Inherits Global.BloodBank_EnterComponentWiseDetails

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control103() As TextBox
        ' Builds the type-name box for the entry row in the repeater footer. Each attribute set
        ' through IAttributeAccessor goes into the control's Attributes collection and is written
        ' unchanged onto the rendered input tag, including names such as
        ' HeaderStyle-HorizontalAlign that HTML does not define.
        Dim ctl As TextBox = New TextBox()
        ctl.TemplateControl = Me
        ctl.ApplyStyleSheetSkin(Me)
        CType(ctl, IAttributeAccessor).SetAttribute("class", "Mandatory")
        ctl.ID = "txtTypeName"
        CType(ctl, IAttributeAccessor).SetAttribute("HeaderStyle-HorizontalAlign", "left")
        ' The raw disabled="disabled" attribute makes browsers leave this box out of the posted
        ' form. Server code therefore gets no value from it unless client script removes the
        ' attribute first. The ValidAlphabet keypress hook filters typing only in the browser, so
        ' the server gets no such guarantee.
        CType(ctl, IAttributeAccessor).SetAttribute("disabled", "disabled")
        CType(ctl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctl.TabIndex = 11
        CType(ctl, IAttributeAccessor).SetAttribute("spellcheck", "false")
        CType(ctl, IAttributeAccessor).SetAttribute("placeholder", "Type")
        CType(ctl, IAttributeAccessor).SetAttribute("Style", "text-align: left; padding-right: 2px; margin-left: 5px;")
        CType(ctl, IAttributeAccessor).SetAttribute("size", "11")
        CType(ctl, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
        Return ctl
    End Function

    ''' <summary>
    ''' Plain hidden input that has only an ID. It renders with an empty value, and it is posted
    ''' back with the form, unlike the disabled text box next to it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control104() As HtmlInputHidden
        Dim ctl As HtmlInputHidden = New HtmlInputHidden()
        ctl.TemplateControl = Me
        CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctl.ID = "txtTypeNameactiveList"
        Return ctl
    End Function

    ''' <summary>
    ''' Second hidden input paired with txtTypeName. Like the first, it starts empty and is always
    ''' posted, because it is never disabled.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control105() As HtmlInputHidden
        Dim ctl As HtmlInputHidden = New HtmlInputHidden()
        ctl.TemplateControl = Me
        CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctl.ID = "txtTypeNamehideList"
        Return ctl
    End Function

    ''' <summary>
    ''' Bag-number box. Setting MaxLength to 20 renders a maxlength attribute, so the browser stops
    ''' typing at 20 characters. NumbersOnly filters keys on the client only. The box also starts
    ''' disabled, so its value is not posted unless script enables it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control106() As TextBox
        Dim ctl As TextBox = New TextBox()
        ctl.TemplateControl = Me
        ctl.ApplyStyleSheetSkin(Me)
        ctl.ID = "txtComponentBagNo"
        CType(ctl, IAttributeAccessor).SetAttribute("HeaderStyle-HorizontalAlign", "right")
        CType(ctl, IAttributeAccessor).SetAttribute("disabled", "disabled")
        CType(ctl, IAttributeAccessor).SetAttribute("class", "two-digit Mandatory")
        ctl.TabIndex = 12
        CType(ctl, IAttributeAccessor).SetAttribute("placeholder", "Bag #")
        ' The Style value contains a line break and a run of spaces. CSS treats these as
        ' whitespace, so every declaration after them still applies.
        CType(ctl, IAttributeAccessor).SetAttribute("Style", "margin-left: 5px;" & vbCrLf & "                                                                text-align: left; padding-right: 2px; color: Black; width: 90px;")
        CType(ctl, IAttributeAccessor).SetAttribute("AutoComplete", "Off")
        ctl.MaxLength = 20
        CType(ctl, IAttributeAccessor).SetAttribute("size", "12")
        CType(ctl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        Return ctl
    End Function

    ''' <summary>
    ''' Hidden input that sits in the same cell as the bag-number box. It is not disabled, so its
    ''' value is posted even while the visible bag box is not.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control107() As HtmlInputHidden
        Dim ctl As HtmlInputHidden = New HtmlInputHidden()
        ctl.TemplateControl = Me
        CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctl.ID = "txtUnformattedBagNohideList"
        Return ctl
    End Function

    ''' <summary>
    ''' Volume box. Among the boxes built here, it, the segment box and the rack box carry no
    ''' disabled attribute, so the user can type into them directly. Its 50% width shares the cell
    ''' with the blood-percent box, which is appended after a static markup chunk.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control108() As TextBox
        Dim ctl As TextBox = New TextBox()
        ctl.TemplateControl = Me
        ctl.ApplyStyleSheetSkin(Me)
        ctl.ID = "txtComponentBloodVolume"
        CType(ctl, IAttributeAccessor).SetAttribute("HeaderStyle-HorizontalAlign", "right")
        CType(ctl, IAttributeAccessor).SetAttribute("class", "two-digit Mandatory")
        ctl.TabIndex = 13
        CType(ctl, IAttributeAccessor).SetAttribute("placeholder", "Volume")
        CType(ctl, IAttributeAccessor).SetAttribute("Style", "text-align: right; width: 50%;")
        CType(ctl, IAttributeAccessor).SetAttribute("AutoComplete", "Off")
        ctl.MaxLength = 10
        CType(ctl, IAttributeAccessor).SetAttribute("size", "11")
        CType(ctl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        Return ctl
    End Function

    ''' <summary>
    ''' Blood-percent box. It starts disabled, so it shows a value but does not post one back unless
    ''' script enables it. Its size of 5 is narrower than its maxlength of 10.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control109() As TextBox
        Dim ctl As TextBox = New TextBox()
        ctl.TemplateControl = Me
        ctl.ApplyStyleSheetSkin(Me)
        ctl.ID = "txtBloodPer"
        CType(ctl, IAttributeAccessor).SetAttribute("disabled", "disabled")
        CType(ctl, IAttributeAccessor).SetAttribute("HeaderStyle-HorizontalAlign", "right")
        CType(ctl, IAttributeAccessor).SetAttribute("class", "two-digit Mandatory")
        ctl.TabIndex = 14
        CType(ctl, IAttributeAccessor).SetAttribute("placeholder", "Blood %")
        CType(ctl, IAttributeAccessor).SetAttribute("Style", "text-align: right;" & vbCrLf & "                                                                color: Black; width: 50%")
        CType(ctl, IAttributeAccessor).SetAttribute("AutoComplete", "Off")
        ctl.MaxLength = 10
        CType(ctl, IAttributeAccessor).SetAttribute("size", "5")
        CType(ctl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        Return ctl
    End Function

    ''' <summary>
    ''' Expiry-date box. Browsers do not fire click events on disabled inputs, so the NewCal
    ''' calendar opens only after script enables the box.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control110() As TextBox
        Dim ctl As TextBox = New TextBox()
        ctl.TemplateControl = Me
        ctl.ApplyStyleSheetSkin(Me)
        ctl.ID = "txtComponentExpiryDate"
        CType(ctl, IAttributeAccessor).SetAttribute("disabled", "disabled")
        ' The element id passed to NewCal is a fixed string. It has to match the id this box
        ' actually renders with, so renaming txtComponentExpiryDate or rptItemSelection changes
        ' what this call must pass.
        CType(ctl, IAttributeAccessor).SetAttribute("onclick", "javascript:NewCal('rptItemSelection_txtComponentExpiryDate','ddmmyyyy')")
        CType(ctl, IAttributeAccessor).SetAttribute("HeaderStyle-HorizontalAlign", "right")
        CType(ctl, IAttributeAccessor).SetAttribute("class", "two-digit Mandatory")
        ctl.TabIndex = 15
        CType(ctl, IAttributeAccessor).SetAttribute("placeholder", "Expiry Date")
        CType(ctl, IAttributeAccessor).SetAttribute("Style", "text-align: left; color: Black; width: 85%;")
        CType(ctl, IAttributeAccessor).SetAttribute("AutoComplete", "Off")
        ctl.MaxLength = 10
        CType(ctl, IAttributeAccessor).SetAttribute("size", "10")
        CType(ctl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        Return ctl
    End Function

    ''' <summary>
    ''' Segment box. It has no keypress filter, so any characters are accepted up to the
    ''' 50-character maxlength.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control111() As TextBox
        Dim ctl As TextBox = New TextBox()
        ctl.TemplateControl = Me
        ctl.ApplyStyleSheetSkin(Me)
        ctl.ID = "txtSegmentNo"
        CType(ctl, IAttributeAccessor).SetAttribute("HeaderStyle-HorizontalAlign", "right")
        CType(ctl, IAttributeAccessor).SetAttribute("class", "two-digit Mandatory")
        ctl.TabIndex = 16
        CType(ctl, IAttributeAccessor).SetAttribute("placeholder", "Segment#")
        CType(ctl, IAttributeAccessor).SetAttribute("Style", "text-align: left; color: Black; width: 80%;")
        CType(ctl, IAttributeAccessor).SetAttribute("AutoComplete", "Off")
        ctl.MaxLength = 50
        CType(ctl, IAttributeAccessor).SetAttribute("size", "12")
        Return ctl
    End Function

    ''' <summary>
    ''' Footer copy of hidSegmentNo. Item rows also contain a control with this ID. Each
    ''' RepeaterItem is its own naming container, so the IDs do not collide and each renders a
    ''' distinct client id.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control112() As HtmlInputHidden
        Dim ctl As HtmlInputHidden = New HtmlInputHidden()
        ctl.TemplateControl = Me
        CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctl.ID = "hidSegmentNo"
        Return ctl
    End Function

    ''' <summary>
    ''' Rack box. Its maxlength of 4 caps typed input at four characters, and it has no keypress
    ''' filter.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control113() As TextBox
        Dim ctl As TextBox = New TextBox()
        ctl.TemplateControl = Me
        ctl.ApplyStyleSheetSkin(Me)
        ctl.ID = "txtComponentRack"
        CType(ctl, IAttributeAccessor).SetAttribute("HeaderStyle-HorizontalAlign", "right")
        CType(ctl, IAttributeAccessor).SetAttribute("class", "two-digit Mandatory")
        ctl.TabIndex = 17
        CType(ctl, IAttributeAccessor).SetAttribute("placeholder", "Rack#")
        CType(ctl, IAttributeAccessor).SetAttribute("Style", "text-align: left; color: Black; width: 90%;")
        CType(ctl, IAttributeAccessor).SetAttribute("AutoComplete", "Off")
        ctl.MaxLength = 4
        CType(ctl, IAttributeAccessor).SetAttribute("size", "12")
        Return ctl
    End Function

    ''' <summary>
    ''' Hidden input beside the rack box. It is posted even when the text box is empty.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control114() As HtmlInputHidden
        Dim ctl As HtmlInputHidden = New HtmlInputHidden()
        ctl.TemplateControl = Me
        CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctl.ID = "hidComponentRack"
        Return ctl
    End Function

    ''' <summary>
    ''' Remarks box. TextMode MultiLine makes it render as a textarea. Rows = 2 asks for two lines,
    ''' but the inline height of 15px decides the size actually drawn.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control115() As TextBox
        Dim ctl As TextBox = New TextBox()
        ctl.TemplateControl = Me
        ctl.ApplyStyleSheetSkin(Me)
        ctl.ID = "txtComponentRemarks"
        ctl.TabIndex = 18
        ctl.Width = New Unit(90.0R, UnitType.Percentage)
        CType(ctl, IAttributeAccessor).SetAttribute("placeholder", "Remarks")
        CType(ctl, IAttributeAccessor).SetAttribute("Style", "text-align: left; resize: none; height: 15px;")
        CType(ctl, IAttributeAccessor).SetAttribute("AutoComplete", "Off")
        ctl.Rows = 2
        ctl.TextMode = TextBoxMode.MultiLine
        ctl.MaxLength = 150
        ' The checkTextAreaMaxLength hook repeats the 150-character limit in script. If the limit
        ' changes, keep this number and MaxLength equal.
        CType(ctl, IAttributeAccessor).SetAttribute("onkeyDown", "checkTextAreaMaxLength(this,event,150)")
        Return ctl
    End Function

    ''' <summary>
    ''' Add button. An ImageButton renders as an input of type image, so clicking it submits the
    ''' form. Inside the footer, its command bubbles up to rptItemSelection as an ItemCommand with
    ''' CommandName "AddRow" and no CommandArgument. Handlers can therefore tell it apart only by
    ''' that name.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control116() As ImageButton
        Dim ctl As ImageButton = New ImageButton()
        ctl.TemplateControl = Me
        ctl.ApplyStyleSheetSkin(Me)
        ctl.ImageUrl = "../Img/OK.png"
        CType(ctl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer;")
        ctl.CommandName = "AddRow"
        ctl.TabIndex = 19
        ctl.CssClass = "NewButton"
        ctl.ID = "imgAdd"
        ctl.ToolTip = "Add Item"
        Return ctl
    End Function

    ''' <summary>
    ''' Hidden input kept in the footer row. It starts empty and is posted with every submit.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control117() As HtmlInputHidden
        Dim ctl As HtmlInputHidden = New HtmlInputHidden()
        ctl.TemplateControl = Me
        CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctl.ID = "hidFootItemSlno"
        Return ctl
    End Function

    ''' <summary>
    ''' Clear button. Like imgAdd, it submits the form and bubbles to the repeater, but with
    ''' CommandName "ClearRow". Its TabIndex of 20 makes it the last stop in the row.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control118() As ImageButton
        Dim ctl As ImageButton = New ImageButton()
        ctl.TemplateControl = Me
        ctl.ApplyStyleSheetSkin(Me)
        ctl.ImageUrl = "../img/boxclose.png"
        ctl.ID = "imgClear"
        ctl.CssClass = "NewButton"
        ctl.TabIndex = 20
        CType(ctl, IAttributeAccessor).SetAttribute("Style", "padding: 0px; cursor: pointer;")
        ctl.ToolTip = "Clear"
        ctl.CommandName = "ClearRow"
        Return ctl
    End Function

    ''' <summary>
    ''' Fills the footer of rptItemSelection. The Repeater calls this with the footer RepeaterItem
    ''' as container each time it creates its items. Static markup and controls are added in render
    ''' order, and child view state is matched by position, so the order must not change. None of
    ''' these controls is stored in a page field, so code reaches them through the footer item.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control98(ByVal container As Control)
        Dim componentNameBox, volumeBox, bloodPerBox, expiryBox, segmentBox As TextBox
        Dim segmentHidden As HtmlInputHidden
        Dim rackBox As TextBox
        Dim rackHidden As HtmlInputHidden
        Dim remarksBox As TextBox
        Dim addButton As ImageButton
        Dim slnoHidden, componentNameActiveHidden As HtmlInputHidden
        Dim clearButton As ImageButton
        Dim componentNameHideHidden, expiryDayHidden As HtmlInputHidden
        Dim typeNameBox As TextBox
        Dim typeActiveHidden, typeHideHidden As HtmlInputHidden
        Dim bagNoBox As TextBox
        Dim bagNoHidden As HtmlInputHidden
        Dim parser As IParserAccessor = container
        ' CreateResourceBasedLiteralControl copies a fixed run of static markup out of the page's
        ' resource block, selected by offset and length. These numbers must stay in step with that
        ' block.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(63612, 466, True))
        componentNameBox = __BuildControl__control99()
        parser.AddParsedSubObject(componentNameBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        componentNameActiveHidden = __BuildControl__control100()
        parser.AddParsedSubObject(componentNameActiveHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        componentNameHideHidden = __BuildControl__control101()
        parser.AddParsedSubObject(componentNameHideHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        expiryDayHidden = __BuildControl__control102()
        parser.AddParsedSubObject(expiryDayHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td width=""10%"" style=""text-align: left"">" & vbCrLf & "                                                            "))
        ' TabIndex values run 11 to 20 across the cells in the same order the controls are
        ' appended. Tab therefore walks the row left to right, and browsers skip the boxes that
        ' are still disabled.
        typeNameBox = __BuildControl__control103()
        parser.AddParsedSubObject(typeNameBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        typeActiveHidden = __BuildControl__control104()
        parser.AddParsedSubObject(typeActiveHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        typeHideHidden = __BuildControl__control105()
        parser.AddParsedSubObject(typeHideHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""text-align: left; width: 12%;"">" & vbCrLf & "                                                            "))
        bagNoBox = __BuildControl__control106()
        parser.AddParsedSubObject(bagNoBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        bagNoHidden = __BuildControl__control107()
        parser.AddParsedSubObject(bagNoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""text-align: right; width: 10%;"">" & vbCrLf & "                                                            "))
        volumeBox = __BuildControl__control108()
        parser.AddParsedSubObject(volumeBox)
        ' A static chunk from the resource block separates the volume box from the blood-percent
        ' box. Both boxes end up between the same surrounding td markup.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(64078, 258, True))
        bloodPerBox = __BuildControl__control109()
        parser.AddParsedSubObject(bloodPerBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""text-align: left; width: 10%; padding-left: 10px;"">" & vbCrLf & "                                                            "))
        expiryBox = __BuildControl__control110()
        parser.AddParsedSubObject(expiryBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""text-align: left; width: 8%;"">" & vbCrLf & "                                                            "))
        segmentBox = __BuildControl__control111()
        parser.AddParsedSubObject(segmentBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        segmentHidden = __BuildControl__control112()
        parser.AddParsedSubObject(segmentHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""text-align: left; width: 8%;"">" & vbCrLf & "                                                            "))
        rackBox = __BuildControl__control113()
        parser.AddParsedSubObject(rackBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        rackHidden = __BuildControl__control114()
        parser.AddParsedSubObject(rackHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td width=""12%"" style=""text-align: left"">" & vbCrLf & "                                                            "))
        remarksBox = __BuildControl__control115()
        parser.AddParsedSubObject(remarksBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td width=""5px"" align=""right"">" & vbCrLf & "                                                            "))
        addButton = __BuildControl__control116()
        parser.AddParsedSubObject(addButton)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(64336, 350, True))
        slnoHidden = __BuildControl__control117()
        parser.AddParsedSubObject(slnoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        clearButton = __BuildControl__control118()
        parser.AddParsedSubObject(clearButton)
        ' This closing markup ends the row and table. It relies on the earlier static chunks
        ' having opened them, so changing either side alone breaks the HTML.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                    </table>" & vbCrLf & "                                                "))
    End Sub

    ''' <summary>
    ''' Builds rptItemSelection and stores it in the page field before configuring it. Header, item
    ''' and footer content come from three template methods, which the Repeater runs per item when
    ''' it builds its items. This happens on DataBind, or from view state on postback, so the
    ''' footer's entry controls are recreated on each build.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlrptItemSelection() As Repeater
        Dim ctl As Repeater = New Repeater()
        rptItemSelection = ctl
        ctl.TemplateControl = Me
        ctl.HeaderTemplate = New CompiledTemplateBuilder(AddressOf __BuildControl__control13)
        ctl.ItemTemplate = New CompiledTemplateBuilder(AddressOf __BuildControl__control16)
        ctl.FooterTemplate = New CompiledTemplateBuilder(AddressOf __BuildControl__control98)
        ' This ID becomes part of every child's rendered client id, and it also appears in the
        ' fixed string the expiry box passes to NewCal.
        ctl.ID = "rptItemSelection"
        Return ctl
    End Function

    ''' <summary>
    ''' Content of updPanel1. Four hidden fields are placed ahead of the repeater inside a
    ''' scrollable div. Because all of them sit inside the panel, a partial postback that refreshes
    ''' the panel re-renders these fields together with the list.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control12(ByVal container As Control)
        Dim modeHidden, subModeHidden, bloodVolHidden, rowHidden As HtmlInputHidden
        Dim itemRepeater As Repeater
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <div id=""divItemSelection"" style=""width: 100%; height: 100%; box-sizing: border-box;" & vbCrLf & "                                            overflow: auto; padding: 2px;"">" & vbCrLf & "                                            "))
        modeHidden = __BuildControlhdnMode()
        parser.AddParsedSubObject(modeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        subModeHidden = __BuildControlhdnSubMode()
        parser.AddParsedSubObject(subModeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        bloodVolHidden = __BuildControlhdnBloodVol()
        parser.AddParsedSubObject(bloodVolHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        rowHidden = __BuildControlhdnrow()
        parser.AddParsedSubObject(rowHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        itemRepeater = __BuildControlrptItemSelection()
        parser.AddParsedSubObject(itemRepeater)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </div>" & vbCrLf & "                                    "))
    End Sub

    ''' <summary>
    ''' Creates updPanel1 and stores it in the page field. Its content comes from
    ''' __BuildControl__control12, which runs when the panel instantiates its ContentTemplate.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlupdPanel1() As UpdatePanel
        Dim ctl As UpdatePanel = New UpdatePanel()
        updPanel1 = ctl
        ctl.ContentTemplate = New CompiledTemplateBuilder(AddressOf __BuildControl__control12)
        ctl.ID = "updPanel1"
        Return ctl
    End Function

    ''' <summary>
    ''' Bordered scroll area sized at 62% of its parent's height. LBLrejection is added before
    ''' updPanel1 and outside it. A refresh limited to that panel therefore leaves the label's
    ''' rendered text unchanged.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivRepeater() As HtmlGenericControl
        Dim ctl As HtmlGenericControl = New HtmlGenericControl("div")
        divRepeater = ctl
        ctl.TemplateControl = Me
        ctl.ID = "divRepeater"
        CType(ctl, IAttributeAccessor).SetAttribute("style", "width: 100%; height: 62%; box-sizing: border-box;" & vbCrLf & "                                overflow: auto; padding: 2px; border: 1px solid lightgray;")
        Dim rejectionLabel As Label
        Dim innerPanel As UpdatePanel
        Dim parser As IParserAccessor = ctl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(64686, 266, True))
        rejectionLabel = __BuildControlLBLrejection()
        parser.AddParsedSubObject(rejectionLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                </table>" & vbCrLf & "                                "))
        innerPanel = __BuildControlupdPanel1()
        parser.AddParsedSubObject(innerPanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return ctl
    End Function

    ''' <summary>
    ''' The button renders as input type="button", which does not submit the form. Any action comes
    ''' from client script. visibility: hidden keeps its layout space while it is invisible.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnUpdateExpiryDate() As HtmlInputButton
        Dim ctl As HtmlInputButton = New HtmlInputButton()
        btnUpdateExpiryDate = ctl
        ctl.TemplateControl = Me
        ctl.ID = "btnUpdateExpiryDate"
        CType(ctl, IAttributeAccessor).SetAttribute("type", "button")
        CType(ctl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctl.Value = "Close"
        CType(ctl, IAttributeAccessor).SetAttribute("style", "height: 35px; width: 90px; visibility: hidden;")
        Return ctl
    End Function

    ''' <summary>
    ''' Stored in a page field, so server code can read Value directly after postback. Hidden inputs
    ''' are always included in the posted form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidEditval() As HtmlInputHidden
        Dim ctl As HtmlInputHidden = New HtmlInputHidden()
        hidEditval = ctl
        ctl.TemplateControl = Me
        ctl.ID = "hidEditval"
        CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctl
    End Function

    ''' <summary>
    ''' Page-level hidden field, stored in its own page field. Its value posts back with the form,
    ''' like the other hidden inputs.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidTotalBloodUtrilized() As HtmlInputHidden
        Dim ctl As HtmlInputHidden = New HtmlInputHidden()
        hidTotalBloodUtrilized = ctl
        ctl.TemplateControl = Me
        ctl.ID = "hidTotalBloodUtrilized"
        CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctl
    End Function

    ''' <summary>
    ''' Page-level hidden field. Server code reads it through the hdnBagGenType field, and client
    ''' script can write to it before submit.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnBagGenType() As HtmlInputHidden
        Dim ctl As HtmlInputHidden = New HtmlInputHidden()
        hdnBagGenType = ctl
        ctl.TemplateControl = Me
        CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctl.ID = "hdnBagGenType"
        Return ctl
    End Function

    ''' <summary>
    ''' display: none removes the button from layout and from the tab sequence. The eventbarcode
    ''' class gives client script a selector for it. Its type of button means it never submits the
    ''' form by itself.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnbarCode() As HtmlInputButton
        Dim ctl As HtmlInputButton = New HtmlInputButton()
        btnbarCode = ctl
        ctl.TemplateControl = Me
        ctl.Name = "BarCodeButton"
        CType(ctl, IAttributeAccessor).SetAttribute("type", "button")
        CType(ctl, IAttributeAccessor).SetAttribute("class", "NewButton eventbarcode")
        ctl.ID = "btnbarCode"
        ctl.Value = " BarCode [Alt+B] "
        CType(ctl, IAttributeAccessor).SetAttribute("style", "padding: 5px; height: 30px;" & vbCrLf & "                                min-width: 100px; display: none;")
        CType(ctl, IAttributeAccessor).SetAttribute("tabindex", "5")
        CType(ctl, IAttributeAccessor).SetAttribute("accesskey", "B")
        Return ctl
    End Function

    ''' <summary>
    ''' Save button of type button. It does not submit the form on its own, so any save it starts is
    ''' driven by client script. Alt+S comes from the accesskey attribute.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnRegistration() As HtmlInputButton
        Dim ctl As HtmlInputButton = New HtmlInputButton()
        btnRegistration = ctl
        ctl.TemplateControl = Me
        ctl.ID = "btnRegistration"
        CType(ctl, IAttributeAccessor).SetAttribute("type", "button")
        CType(ctl, IAttributeAccessor).SetAttribute("accesskey", "S")
        CType(ctl, IAttributeAccessor).SetAttribute("title", "Click to save")
        ctl.Value = "Save [Alt+S]"
        CType(ctl, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(ctl, IAttributeAccessor).SetAttribute("style", "height: 35px; width: 90px;")
        Return ctl
    End Function

End Class
End Namespace
