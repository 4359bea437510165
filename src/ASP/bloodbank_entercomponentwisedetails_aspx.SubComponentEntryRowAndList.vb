Namespace ASP
Partial Public Class bloodbank_entercomponentwisedetails_aspx
    Inherits Global.BloodBank_EnterComponentWiseDetails

    '''<summary>
    '''__BuildControl__control81 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control81() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Builds the hidden input hidExpiryDayVal for the footer row of rptr_CompAlter. Each call
        ' returns a new instance, so every footer container gets its own copy. As an
        ' HtmlInputHidden, its Value is posted back with the form and loaded back into Value on
        ' the next request.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Setting TemplateControl to this page gives the control its template context, such as the
        ' folder that relative paths resolve against. Each Function builder in this file sets it
        ' right after creating the control and before any other property.
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hidExpiryDayVal"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control82 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control82() As Global.System.Web.UI.WebControls.TextBox
        ' Builds the Type text box of the entry row. It renders disabled, accepts only keystrokes
        ' that ValidAlphabet lets through, and sits at tab position 11, between txtComponentName
        ' at 10 and txtComponentBagNo at 12.
        Dim ctrl As Global.System.Web.UI.WebControls.TextBox

        ctrl = New Global.System.Web.UI.WebControls.TextBox

        ctrl.TemplateControl = Me
        ' The page's style sheet skin is applied before any property is set, so every attribute
        ' and property assigned after this line overrides whatever the skin supplied for this box.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.Attributes("class") = "Mandatory"
        ctrl.ID = "txtTypeName"
        ' TextBox has no property of this name, so the value sits in Attributes and is written out
        ' as a literal HTML attribute. It does not align the box or its text; the text-align in
        ' the Style attribute does that.
        ctrl.Attributes("HeaderStyle-HorizontalAlign") = "left"
        ' Disabled is set as a raw attribute. The browser shows the box greyed out, the user
        ' cannot type in it, and its value is left out of the form post for as long as it stays
        ' disabled.
        ctrl.Attributes("disabled") = "disabled"
        ctrl.Attributes("autocomplete") = "off"
        ctrl.TabIndex = 11
        ctrl.Attributes("spellcheck") = "false"
        ctrl.Attributes("placeholder") = "Type"
        ctrl.Attributes("Style") = "text-align: left; padding-right: 2px; margin-left: 5px;"
        ctrl.Attributes("size") = "11"
        ' The handler returns ValidAlphabet's result, so a false return cancels the keypress and
        ' the character never reaches the box.
        ctrl.Attributes("onkeypress") = "return ValidAlphabet(event);"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control83 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control83() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden companion of txtTypeName. Its ID is that text box's ID plus activeList, and
        ' control84 adds a partner with the hideList suffix. control100 and control101 repeat the
        ' same pattern for txtComponentName. In this code, nothing ties the pair to the text box
        ' except the shared ID prefix.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "txtTypeNameactiveList"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control84 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control84() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' The hideList half of the txtTypeName pair. Like every hidden input here, it holds a
        ' string Value that travels with each postback.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "txtTypeNamehideList"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control85 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control85() As Global.System.Web.UI.WebControls.TextBox
        ' Builds the bag number box at tab position 12. It is disabled, filters keystrokes through
        ' NumbersOnly, and carries two class names, two-digit and Mandatory.
        Dim ctrl As Global.System.Web.UI.WebControls.TextBox

        ctrl = New Global.System.Web.UI.WebControls.TextBox

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtComponentBagNo"
        ctrl.Attributes("HeaderStyle-HorizontalAlign") = "right"
        ctrl.Attributes("disabled") = "disabled"
        ctrl.Attributes("class") = "two-digit Mandatory"
        ctrl.TabIndex = 12
        ctrl.Attributes("placeholder") = "Bag #"
        ' The style string keeps a line break and indentation from the markup. CSS treats that
        ' whitespace like a space, so the result equals a one-line list of declarations ending in
        ' a 90px width.
        ctrl.Attributes("Style") = "margin-left: 5px;" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                    text-align: left; padding-right: 2px; color: Black; width: 90px;"
        ctrl.Attributes("AutoComplete") = "Off"
        ' MaxLength is rendered as the maxlength attribute and stops the browser at 20 typed
        ' characters. The size of 12 only suggests a visible width, and the 90px CSS width
        ' overrides it; longer values scroll inside the box.
        ctrl.MaxLength = 20
        ctrl.Attributes("size") = "12"
        ctrl.Attributes("onkeypress") = "return NumbersOnly(event);"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control86 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control86() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden input with the hideList suffix. Its prefix names an unformatted bag number rather
        ' than txtComponentBagNo, and it has no activeList partner, unlike the txtTypeName pair.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "txtUnformattedBagNohideList"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control87 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control87() As Global.System.Web.UI.WebControls.TextBox
        ' Builds the volume box at tab position 13. Of the four boxes filtered by NumbersOnly, it
        ' is the only one not given the disabled attribute, so it is where a user types a number
        ' directly. Its text is right-aligned, and it is capped at 10 characters.
        Dim ctrl As Global.System.Web.UI.WebControls.TextBox

        ctrl = New Global.System.Web.UI.WebControls.TextBox

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtComponentBloodVolume"
        ctrl.Attributes("HeaderStyle-HorizontalAlign") = "right"
        ctrl.Attributes("class") = "two-digit Mandatory"
        ctrl.TabIndex = 13
        ctrl.Attributes("placeholder") = "Volume"
        ' The CSS width of 50% sizes the box against its containing cell and overrides the size
        ' attribute of 11 set below.
        ctrl.Attributes("Style") = "text-align: right; width: 50%;"
        ctrl.Attributes("AutoComplete") = "Off"
        ctrl.MaxLength = 10
        ctrl.Attributes("size") = "11"
        ctrl.Attributes("onkeypress") = "return NumbersOnly(event);"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control88 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control88() As Global.System.Web.UI.WebControls.TextBox
        ' Builds the Blood % box at tab position 14. It is disabled and right-aligned, with a
        ' 10-character cap and the same NumbersOnly keystroke filter as the other numeric boxes.
        Dim ctrl As Global.System.Web.UI.WebControls.TextBox

        ctrl = New Global.System.Web.UI.WebControls.TextBox

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtBloodPer"
        ctrl.Attributes("disabled") = "disabled"
        ctrl.Attributes("HeaderStyle-HorizontalAlign") = "right"
        ctrl.Attributes("class") = "two-digit Mandatory"
        ctrl.TabIndex = 14
        ctrl.Attributes("placeholder") = "Blood %"
        ctrl.Attributes("Style") = "text-align: right;" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                    color: Black; width: 50%"
        ctrl.Attributes("AutoComplete") = "Off"
        ctrl.MaxLength = 10
        ' The size of 5 is smaller than the 10-character MaxLength. The inline width of 50%
        ' decides the drawn width anyway, so only the maxlength limits content.
        ctrl.Attributes("size") = "5"
        ctrl.Attributes("onkeypress") = "return NumbersOnly(event);"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control89 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control89() As Global.System.Web.UI.WebControls.TextBox
        ' Builds the expiry date box at tab position 15. It is disabled, and its click handler
        ' calls NewCal with a fixed element ID string and the format code ddmmyyyy.
        Dim ctrl As Global.System.Web.UI.WebControls.TextBox

        ctrl = New Global.System.Web.UI.WebControls.TextBox

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtComponentExpiryDate"
        ctrl.Attributes("disabled") = "disabled"
        ' The first argument is a literal string, not this control's rendered ClientID. It
        ' therefore addresses whichever element carries exactly that ID in the browser, and
        ' renaming controls or containers does not update it.
        ctrl.Attributes("onclick") = "javascript:NewCal('rptItemSelection_txtComponentExpiryDate','ddmmyyyy')"
        ctrl.Attributes("HeaderStyle-HorizontalAlign") = "right"
        ctrl.Attributes("class") = "two-digit Mandatory"
        ctrl.TabIndex = 15
        ctrl.Attributes("placeholder") = "Expiry Date"
        ctrl.Attributes("Style") = "text-align: left; color: Black; width: 85%;"
        ctrl.Attributes("AutoComplete") = "Off"
        ' A ddmmyyyy date with two separators fits exactly: 2 + 2 + 4 digits plus 2 separators is
        ' 10 characters.
        ctrl.MaxLength = 10
        ctrl.Attributes("size") = "10"
        ctrl.Attributes("onkeypress") = "return NumbersOnly(event);"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control90 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control90() As Global.System.Web.UI.WebControls.TextBox
        ' Builds the segment number box at tab position 16. It is editable, has no keypress
        ' filter, and accepts up to 50 characters. The hidden hidSegmentNo from control91 is
        ' placed right after it in the footer.
        Dim ctrl As Global.System.Web.UI.WebControls.TextBox

        ctrl = New Global.System.Web.UI.WebControls.TextBox

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtSegmentNo"
        ctrl.Attributes("HeaderStyle-HorizontalAlign") = "right"
        ctrl.Attributes("class") = "two-digit Mandatory"
        ctrl.TabIndex = 16
        ctrl.Attributes("placeholder") = "Segment#"
        ctrl.Attributes("Style") = "text-align: left; color: Black; width: 80%;"
        ctrl.Attributes("AutoComplete") = "Off"
        ctrl.MaxLength = 50
        ctrl.Attributes("size") = "12"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control91 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control91() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden input hidSegmentNo. In the footer, only a whitespace literal separates it from
        ' txtSegmentNo.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hidSegmentNo"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control92 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control92() As Global.System.Web.UI.WebControls.TextBox
        ' Builds the rack box at tab position 17. It is editable and has no keypress filter. It is
        ' capped at 4 characters even though size 12 and a 90% width draw it much wider.
        Dim ctrl As Global.System.Web.UI.WebControls.TextBox

        ctrl = New Global.System.Web.UI.WebControls.TextBox

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtComponentRack"
        ctrl.Attributes("HeaderStyle-HorizontalAlign") = "right"
        ctrl.Attributes("class") = "two-digit Mandatory"
        ctrl.TabIndex = 17
        ctrl.Attributes("placeholder") = "Rack#"
        ctrl.Attributes("Style") = "text-align: left; color: Black; width: 90%;"
        ctrl.Attributes("AutoComplete") = "Off"
        ctrl.MaxLength = 4
        ctrl.Attributes("size") = "12"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control93 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control93() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden input hidComponentRack. The footer adds it directly after txtComponentRack, with
        ' only whitespace between them.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hidComponentRack"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control94 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control94() As Global.System.Web.UI.WebControls.TextBox
        ' Builds the remarks box at tab position 18, the last text field before the Add and Clear
        ' buttons.
        Dim ctrl As Global.System.Web.UI.WebControls.TextBox

        ctrl = New Global.System.Web.UI.WebControls.TextBox

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtComponentRemarks"
        ctrl.TabIndex = 18
        ' The width is set through the Width property as 90 percent of the container. The other
        ' boxes here put their width into the raw Style attribute instead.
        ctrl.Width = New Global.System.Web.UI.WebControls.Unit(90.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        ctrl.Attributes("placeholder") = "Remarks"
        ctrl.Attributes("Style") = "text-align: left; resize: none; height: 15px;"
        ctrl.Attributes("AutoComplete") = "Off"
        ' Rows 2 asks for two lines of text, but the inline height of 15px sets the drawn height.
        ' The resize: none rule stops the user from dragging the box larger.
        ctrl.Rows = 2
        ctrl.TextMode = Global.System.Web.UI.WebControls.TextBoxMode.MultiLine
        ' In MultiLine mode the box renders as a textarea and MaxLength has no effect. The keydown
        ' handler enforces the limit instead, passing the same value 150 to
        ' checkTextAreaMaxLength, so both numbers must change together.
        ctrl.MaxLength = 150
        ctrl.Attributes("onkeyDown") = "checkTextAreaMaxLength(this,event,150)"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control95 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control95() As Global.System.Web.UI.WebControls.ImageButton
        ' Builds the Add button at tab position 19. A click posts the form back. Because the
        ' button lives in a Repeater template, its Command event bubbles up to the Repeater's
        ' ItemCommand event, carrying CommandName AddRow.
        Dim ctrl As Global.System.Web.UI.WebControls.ImageButton

        ctrl = New Global.System.Web.UI.WebControls.ImageButton

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ' The relative image path is resolved against this page's folder, so it points one level
        ' up into Img. Moving the page to another folder changes where the image is looked for.
        ctrl.ImageUrl = "../Img/OK.png"
        ctrl.Attributes("Style") = "padding: 2px; cursor: pointer;"
        ctrl.CommandName = "AddRow"
        ctrl.TabIndex = 19
        ctrl.CssClass = "NewButton SepAddNew"
        ctrl.ID = "imgAdd"
        ctrl.ToolTip = "Add Item"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control96 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control96() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden input hidFootItemSlno. In the footer it sits between the Add and Clear buttons,
        ' separated from Clear only by whitespace.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hidFootItemSlno"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control97 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control97() As Global.System.Web.UI.WebControls.ImageButton
        ' Builds the Clear button at tab position 20, the last stop of the entry row. Its
        ' CommandName ClearRow reaches the same ItemCommand event as AddRow, so a handler tells
        ' the two buttons apart only by that name.
        Dim ctrl As Global.System.Web.UI.WebControls.ImageButton

        ctrl = New Global.System.Web.UI.WebControls.ImageButton

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../img/boxclose.png"
        ctrl.ID = "imgClear"
        ctrl.CssClass = "NewButton"
        ctrl.TabIndex = 20
        ctrl.Attributes("Style") = "padding: 0px; cursor: pointer;"
        ctrl.ToolTip = "Clear"
        ctrl.CommandName = "ClearRow"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control77 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control77(ByVal __ctrl As Global.System.Web.UI.Control)

        ' Fills one footer container of rptr_CompAlter each time the Repeater instantiates its
        ' footer. Every builder call returns new controls, so no control is shared between
        ' containers. Children are added in the order of these calls, which sets both their index
        ' in Controls and their render order; the numbered local names play no part in that order.
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        ' CreateResourceBasedLiteralControl adds static markup taken from the page's string
        ' resource by offset and length; True marks that text as ASCII-only. The blocks are
        ' consecutive: 57426 + 586 = 58012, which is where the next block starts. A changed number
        ' renders a different slice of that text.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(57426, 586, True))

        Dim __ctrl1 As System.Web.UI.WebControls.TextBox
        ' The row opens with control78, a TextBox, followed by two hidden inputs from control79
        ' and control80. After that comes the hidExpiryDayVal input, then the next block of
        ' resource markup.
        __ctrl1 = Me.__BuildControl__control78

        __parser.AddParsedSubObject(__ctrl1)

        ' These literals hold only a line break and indentation. Between inline inputs, the
        ' browser collapses them into a single space.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        Dim __ctrl5 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl5 = Me.__BuildControl__control79

        __parser.AddParsedSubObject(__ctrl5)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        Dim __ctrl12 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl12 = Me.__BuildControl__control80

        __parser.AddParsedSubObject(__ctrl12)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl2 = Me.__BuildControl__control81

        __parser.AddParsedSubObject(__ctrl2)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(58012, 284, True))

        Dim __ctrl7 As System.Web.UI.WebControls.TextBox
        ' From here the controls come in this order: Type, Bag #, Volume, Blood %, Expiry Date,
        ' Segment#, Rack#, Remarks, Add, Clear. That matches the ascending TabIndex values 11
        ' through 20 set in their builders, so reordering these calls changes the layout but not
        ' the tab order.
        __ctrl7 = Me.__BuildControl__control82

        __parser.AddParsedSubObject(__ctrl7)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        Dim __ctrl11 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl11 = Me.__BuildControl__control83

        __parser.AddParsedSubObject(__ctrl11)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        Dim __ctrl9 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl9 = Me.__BuildControl__control84

        __parser.AddParsedSubObject(__ctrl9)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(58296, 285, True))

        Dim __ctrl14 As System.Web.UI.WebControls.TextBox
        __ctrl14 = Me.__BuildControl__control85

        __parser.AddParsedSubObject(__ctrl14)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        Dim __ctrl18 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl18 = Me.__BuildControl__control86

        __parser.AddParsedSubObject(__ctrl18)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(58581, 286, True))

        Dim __ctrl3 As System.Web.UI.WebControls.TextBox
        __ctrl3 = Me.__BuildControl__control87

        __parser.AddParsedSubObject(__ctrl3)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(58867, 318, True))

        Dim __ctrl10 As System.Web.UI.WebControls.TextBox
        __ctrl10 = Me.__BuildControl__control88

        __parser.AddParsedSubObject(__ctrl10)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(59185, 305, True))

        Dim __ctrl6 As System.Web.UI.WebControls.TextBox
        __ctrl6 = Me.__BuildControl__control89

        __parser.AddParsedSubObject(__ctrl6)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(59490, 284, True))

        Dim __ctrl15 As System.Web.UI.WebControls.TextBox
        __ctrl15 = Me.__BuildControl__control90

        __parser.AddParsedSubObject(__ctrl15)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        Dim __ctrl19 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl19 = Me.__BuildControl__control91

        __parser.AddParsedSubObject(__ctrl19)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(59774, 284, True))

        Dim __ctrl16 As System.Web.UI.WebControls.TextBox
        __ctrl16 = Me.__BuildControl__control92

        __parser.AddParsedSubObject(__ctrl16)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        Dim __ctrl22 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl22 = Me.__BuildControl__control93

        __parser.AddParsedSubObject(__ctrl22)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(60058, 284, True))

        Dim __ctrl17 As System.Web.UI.WebControls.TextBox
        __ctrl17 = Me.__BuildControl__control94

        __parser.AddParsedSubObject(__ctrl17)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(60342, 273, True))

        Dim __ctrl8 As System.Web.UI.WebControls.ImageButton
        __ctrl8 = Me.__BuildControl__control95

        ' The Add button's CommandName AddRow is what ItemCommand receives when this control is
        ' clicked.
        __parser.AddParsedSubObject(__ctrl8)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(60615, 259, True))

        Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl4 = Me.__BuildControl__control96

        __parser.AddParsedSubObject(__ctrl4)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                                "))

        Dim __ctrl20 As System.Web.UI.WebControls.ImageButton
        __ctrl20 = Me.__BuildControl__control97

        __parser.AddParsedSubObject(__ctrl20)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(60874, 314, True))

    End Sub

    '''<summary>
    '''__BuildControl__control46 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control46() As Global.System.Web.UI.WebControls.Repeater
        ' Creates the rptr_CompAlter Repeater and assigns its templates: control47 for the header,
        ' control49 for each item, and control77 for the footer that holds the entry row.
        ' CompiledTemplateBuilder only stores the delegate. The builder runs later, whenever the
        ' Repeater instantiates that template.
        Dim ctrl As Global.System.Web.UI.WebControls.Repeater

        ctrl = New Global.System.Web.UI.WebControls.Repeater

        ctrl.TemplateControl = Me

        ctrl.HeaderTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control47)

        ctrl.ItemTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control49)

        ctrl.FooterTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control77)
        ' Both the Repeater and each item it creates are naming containers. The footer's inputs
        ' therefore get client IDs prefixed with this ID and their item's ID, and server code
        ' finds them with FindControl on that item, not on the page.
        ctrl.ID = "rptr_CompAlter"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control16 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control16(ByVal __ctrl As Global.System.Web.UI.Control)

        ' Fills a template container with one row's cells. These include several data-bound
        ' literals each followed by a hidden input, a label, a server-side table cell, two image
        ' buttons, a block of resource markup, and a new rptr_CompAlter Repeater. Each container
        ' built here therefore owns its own nested Repeater.
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        Dim __ctrl2 As System.Web.UI.DataBoundLiteralControl
        ' DataBoundLiteralControl text comes from data-binding expressions. Until DataBind runs on
        ' the container, it renders only its static parts.
        __ctrl2 = Me.__BuildControl__control17

        __parser.AddParsedSubObject(__ctrl2)

        Dim __ctrl76 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl76 = Me.__BuildControl__control18

        __parser.AddParsedSubObject(__ctrl76)

        Dim __ctrl77 As System.Web.UI.DataBoundLiteralControl
        __ctrl77 = Me.__BuildControl__control19

        __parser.AddParsedSubObject(__ctrl77)

        Dim __ctrl78 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl78 = Me.__BuildControl__control20

        __parser.AddParsedSubObject(__ctrl78)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                            "))

        Dim __ctrl79 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl79 = Me.__BuildControl__control21

        __parser.AddParsedSubObject(__ctrl79)

        Dim __ctrl80 As System.Web.UI.DataBoundLiteralControl
        __ctrl80 = Me.__BuildControl__control22

        __parser.AddParsedSubObject(__ctrl80)

        Dim __ctrl81 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl81 = Me.__BuildControl__control23

        __parser.AddParsedSubObject(__ctrl81)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                            "))

        Dim __ctrl82 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl82 = Me.__BuildControl__control24

        __parser.AddParsedSubObject(__ctrl82)

        Dim __ctrl83 As System.Web.UI.DataBoundLiteralControl
        __ctrl83 = Me.__BuildControl__control25

        __parser.AddParsedSubObject(__ctrl83)

        Dim __ctrl3 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl3 = Me.__BuildControl__control26

        __parser.AddParsedSubObject(__ctrl3)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                            "))

        Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl4 = Me.__BuildControl__control27

        __parser.AddParsedSubObject(__ctrl4)

        Dim __ctrl5 As System.Web.UI.DataBoundLiteralControl
        __ctrl5 = Me.__BuildControl__control28

        __parser.AddParsedSubObject(__ctrl5)

        Dim __ctrl6 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl6 = Me.__BuildControl__control29

        __parser.AddParsedSubObject(__ctrl6)

        Dim __ctrl7 As System.Web.UI.DataBoundLiteralControl
        __ctrl7 = Me.__BuildControl__control30

        __parser.AddParsedSubObject(__ctrl7)

        Dim __ctrl8 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl8 = Me.__BuildControl__control31

        __parser.AddParsedSubObject(__ctrl8)

        ' This literal closes the current table cell and opens the next, 10% wide with 10px of
        ' left padding. The label and hidden inputs that follow are rendered inside that new cell.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                        </td>" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                        <td style=""width: 10%; paddi" & _
                "ng-left: 10px;"" align=""left"">" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                            "))

        Dim __ctrl13 As System.Web.UI.WebControls.Label
        __ctrl13 = Me.__BuildControl__control32

        __parser.AddParsedSubObject(__ctrl13)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                            "))

        Dim __ctrl16 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl16 = Me.__BuildControl__control33

        __parser.AddParsedSubObject(__ctrl16)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                            "))

        Dim __ctrl17 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl17 = Me.__BuildControl__control34

        __parser.AddParsedSubObject(__ctrl17)

        Dim __ctrl15 As System.Web.UI.DataBoundLiteralControl
        __ctrl15 = Me.__BuildControl__control35

        __parser.AddParsedSubObject(__ctrl15)

        Dim __ctrl18 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl18 = Me.__BuildControl__control36

        __parser.AddParsedSubObject(__ctrl18)

        Dim __ctrl14 As System.Web.UI.DataBoundLiteralControl
        __ctrl14 = Me.__BuildControl__control37

        __parser.AddParsedSubObject(__ctrl14)

        Dim __ctrl19 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl19 = Me.__BuildControl__control38

        __parser.AddParsedSubObject(__ctrl19)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                            "))

        Dim __ctrl11 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl11 = Me.__BuildControl__control39

        __parser.AddParsedSubObject(__ctrl11)

        Dim __ctrl10 As System.Web.UI.DataBoundLiteralControl
        __ctrl10 = Me.__BuildControl__control40

        __parser.AddParsedSubObject(__ctrl10)

        Dim __ctrl12 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl12 = Me.__BuildControl__control41

        __parser.AddParsedSubObject(__ctrl12)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                        </td>" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                        "))

        ' control42 returns an HtmlTableCell, so this cell exists as a server control in the tree.
        ' The td tags written as literal strings around it are plain markup.
        Dim __ctrl21 As System.Web.UI.HtmlControls.HtmlTableCell
        __ctrl21 = Me.__BuildControl__control42

        __parser.AddParsedSubObject(__ctrl21)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                        <td width=""5px"" align=""right """ & _
                ">" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                            "))

        ' The two image buttons from control44 and control45 are placed in narrow 5px cells
        ' written out as literal markup.
        Dim __ctrl22 As System.Web.UI.WebControls.ImageButton
        __ctrl22 = Me.__BuildControl__control44

        __parser.AddParsedSubObject(__ctrl22)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                        </td>" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                        <td width=""5px"">" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                            "))

        Dim __ctrl23 As System.Web.UI.WebControls.ImageButton
        __ctrl23 = Me.__BuildControl__control45

        __parser.AddParsedSubObject(__ctrl23)

        ' This 2424-character block starts at offset 61188, directly after the last block
        ' control77 uses (60874 + 314 = 61188). It is emitted just before the nested Repeater.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(61188, 2424, True))

        Dim __ctrl24 As System.Web.UI.WebControls.Repeater
        ' A new Repeater is built on every call. Its header, items and footer are created only
        ' when that Repeater itself is instantiated and bound.
        __ctrl24 = Me.__BuildControl__control46

        __parser.AddParsedSubObject(__ctrl24)

        ' The closing tags end a div, a cell and a row, in that order, right after the nested
        ' Repeater.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                            </div>" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                        </td>" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                    </tr>" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                "))

    End Sub

    '''<summary>
    '''__BuildControl__control99 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control99() As Global.System.Web.UI.WebControls.TextBox
        ' Builds the component name box at tab position 10, one stop before txtTypeName at 11.
        ' Unlike txtTypeName, it is not given the disabled attribute, so a user can type in it.
        ' Keystrokes pass through ValidAlphabet, and spellcheck and autocomplete are switched off.
        Dim ctrl As Global.System.Web.UI.WebControls.TextBox

        ctrl = New Global.System.Web.UI.WebControls.TextBox

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.Attributes("class") = "Mandatory"
        ctrl.ID = "txtComponentName"
        ctrl.Attributes("HeaderStyle-HorizontalAlign") = "left"
        ctrl.Attributes("autocomplete") = "off"
        ctrl.TabIndex = 10
        ctrl.Attributes("spellcheck") = "false"
        ctrl.Attributes("placeholder") = "Component"
        ' As with the other multi-line style strings, the embedded line break and indentation are
        ' ignored by CSS.
        ctrl.Attributes("Style") = "text-align: left;" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "                                                                padding-right: 2px;"
        ctrl.Attributes("size") = "10"
        ctrl.Attributes("onkeypress") = "return ValidAlphabet(event);"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control100 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control100() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden activeList companion of txtComponentName. It follows the same ID suffix pattern
        ' as txtTypeNameactiveList.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "txtComponentNameactiveList"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control101 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control101() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden hideList companion of txtComponentName, the partner of the activeList input built
        ' by control100.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "txtComponentNamehideList"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control102 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control102() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Builds another hidden input with the ID hidExpiryDayVal, set up exactly like the one
        ' control81 returns. Two controls sharing one ID can coexist only when they sit in
        ' different naming containers.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hidExpiryDayVal"
        Return ctrl
    End Function

End Class
End Namespace
