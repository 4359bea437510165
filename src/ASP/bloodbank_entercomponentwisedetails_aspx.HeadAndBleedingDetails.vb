Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Partial Public Class bloodbank_entercomponentwisedetails_aspx
        Inherits Global.BloodBank_EnterComponentWiseDetails
        Implements Global.System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Each page instance sets its virtual path. Only the first construction in the application
        ''' domain fills the shared resource and dependency fields. Every construction then sets the
        ''' script timeout.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/BloodBank/EnterComponentWiseDetails.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' In VB, dependencies(1) gives the upper bound, not the length, so the array has
                ' two slots (indexes 0 and 1): one for the markup path and one for the code-behind
                ' path.
                Dim dependencies(1) As String
                dependencies(0) = "~/BloodBank/EnterComponentWiseDetails.aspx"
                dependencies(1) = "~/BloodBank/EnterComponentWiseDetails.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' The flag is set only after both calls return, so if reading the resource or
                ' wrapping the dependencies throws, the flag stays False and the next construction
                ' tries again.
                __initialized = True
            End If
            ' Server.ScriptTimeout is measured in seconds and is set on each construction, outside
            ' the one-time block, so every request for this page gets the same limit.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False means page lifecycle events are not bound to handler methods by their
        ''' names; any handler must be attached explicitly to run.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builds the page title element; the title text is added as a parsed literal child, which
        ''' is what the title renders as its text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim __ctrl As New HtmlTitle()
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl("Blood Bank :: Bleeding Details Entry Form"))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the favicon link; rel is written through IAttributeAccessor because HtmlLink
        ''' exposes only Href as a typed property, and any attribute set this way is emitted
        ''' verbatim.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim __ctrl As New HtmlLink()
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
            __ctrl.Href = "../Img/favicon.ico"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the main stylesheet link with explicit rel and type attributes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim __ctrl As New HtmlLink()
            __ctrl.Href = "../css/EMRStyle.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the status menu stylesheet link, emitted after the main stylesheet, so on equal
        ''' selectors its rules win by cascade order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim __ctrl As New HtmlLink()
            __ctrl.Href = "../css/StatusMenuCss/StatusMenu.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the patient record stylesheet link.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim __ctrl As New HtmlLink()
            __ctrl.Href = "../CSS/EMRPatientRecord.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the jQuery UI theme stylesheet link; unlike the three links before it, no type
        ''' attribute is written.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim __ctrl As New HtmlLink()
            __ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Assembles the head element. The order of the AddParsedSubObject calls fixes child
        ''' indexes: title at 0, then the favicon, main, status menu, patient record and jQuery UI
        ''' links at 1 through 5. __Render__control2 renders by those indexes, so reordering,
        ''' inserting or removing a child here changes what it renders.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim __ctrl As New HtmlHead("head")
            Dim titleControl As HtmlTitle = Me.__BuildControl__control3()
            Dim iconLink, styleLink, statusMenuLink, patientRecordLink, jqueryUiLink As HtmlLink
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(titleControl)
            iconLink = Me.__BuildControl__control4()
            __parser.AddParsedSubObject(iconLink)
            styleLink = Me.__BuildControl__control5()
            __parser.AddParsedSubObject(styleLink)
            statusMenuLink = Me.__BuildControl__control6()
            __parser.AddParsedSubObject(statusMenuLink)
            patientRecordLink = Me.__BuildControl__control7()
            __parser.AddParsedSubObject(patientRecordLink)
            jqueryUiLink = Me.__BuildControl__control8()
            __parser.AddParsedSubObject(jqueryUiLink)
            ' Once a render delegate is set, the head renders its children only through that
            ' delegate. A child added here but not listed in __Render__control2 would never reach
            ' the output.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Writes the head contents. It renders the six children by index, then interleaves slices
        ''' of the shared string resource with three values computed per request.
        ''' </summary>
        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            parameterContainer.Controls(5).RenderControl(__w)
            ' The resource slices are laid end to end: 0 plus 14410 gives 14410, 14410 plus 2600
            ' gives 17010, and 17010 plus 19098 gives 36108. Changing any length shifts every
            ' later offset, including the panel literal's start.
            Me.WriteUTF8ResourceString(__w, 0, 14410, True)
            ' The button's ClientID is the id the browser sees, which can differ from its server
            ' ID inside naming containers. It is written between slices so the surrounding markup
            ' can refer to the element.
            __w.Write(btnUpdateExpiryDate.ClientID)
            Me.WriteUTF8ResourceString(__w, 14410, 2600, True)
            ' Request("EditVal") searches the query string, form, cookies and server variables in
            ' turn. JavaScriptStringEncode escapes quotes, backslashes and control characters, so
            ' the value cannot end a script string literal early.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("EditVal")))
            Me.WriteUTF8ResourceString(__w, 17010, 19098, True)
            ' The session value goes through TextWriter.Write(Object), so a missing entry writes
            ' nothing and any other value writes its ToString text.
            __w.Write(Session("HoCode"))
            ' This final head slice runs from 36108 for 12039 characters and ends at 48147.
            Me.WriteUTF8ResourceString(__w, 36108, 12039, True)
        End Sub

        ''' <summary>
        ''' Builds the heading banner div; the page field is assigned before the ID and attributes
        ''' are set, so code-behind reaches the same instance that is configured here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivPatientTitle() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            divPatientTitle = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "TitleDisplay")
            __ctrl.ID = "divPatientTitle"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        Component Wise Blood Bag - Entry Form" & vbCrLf & "    "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the ScriptManager that partial-page and client-script features on the page rely
        ''' on; only one may exist per page.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim __ctrl As New ScriptManager()
            ScriptManager1 = __ctrl
            __ctrl.ID = "ScriptManager1"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden input whose value round-trips between browser and server on each postback.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidDonorId() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hidDonorId = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidDonorId"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden input round-tripping a second identifier with each postback.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidRegptno() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hidRegptno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidRegptno"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Bleeded code box. Disabled, so the user cannot edit it and browsers leave it out of form
        ''' submissions; its displayed value is not read back from a posted form. It is first in the
        ''' tab order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtBleededCode() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            txtBleededCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtBleededCode"
            __ctrl.Disabled = True
            __ctrl.Name = "txtBleededCode"
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Bleeded Code")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 25%; color: Navy;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            __ctrl.MaxLength = 100
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "1")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden input carrying a header code across postbacks.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidHeaderCode() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hidHeaderCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidHeaderCode"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Bleeded date box, disabled like the code box and second in the tab order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtBleededDate() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            txtBleededDate = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtBleededDate"
            __ctrl.Disabled = True
            __ctrl.Name = "txtDonorType"
            ' The handler returns NumbersOnly's result, so a false return cancels the keystroke
            ' before it reaches the field.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Bleeded Date")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: Navy;" & vbCrLf & "                                                width: 50%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            __ctrl.MaxLength = 100
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "2")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Whole blood bag number box, disabled, with the same keystroke filter, third in the tab
        ''' order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtWholeBloodBagNo() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            txtWholeBloodBagNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtWholeBloodBagNo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            __ctrl.Disabled = True
            __ctrl.Name = "txtWholeBloodBagNo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Bag No")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: Navy;" & vbCrLf & "                                                width: 25%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            __ctrl.MaxLength = 100
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "3")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden companion for the bag number. Because the visible box is disabled and not
        ''' submitted, a value that must reach the server has to travel in a submitted field such as
        ''' this one.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidWholeBloodBagNo() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hidWholeBloodBagNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidWholeBloodBagNo"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Rack box, disabled, filtered to the keys NumbersOnly accepts, fourth in the tab order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtRack() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            txtRack = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtRack"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            __ctrl.Disabled = True
            __ctrl.Name = "txtRack"
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Bag No")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: Navy; width: 50%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            __ctrl.MaxLength = 100
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "4")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Blood volume box, disabled and fifth in the tab order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtBloodVolume() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            txtBloodVolume = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtBloodVolume"
            __ctrl.Disabled = True
            __ctrl.Name = "txtBloodVolume"
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Volume")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: Navy; width: 25%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            __ctrl.MaxLength = 100
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "5")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Expiry date box, disabled and sixth in the tab order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtExpiryDate() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            txtExpiryDate = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtExpiryDate"
            __ctrl.Disabled = True
            __ctrl.Name = "txtExpiryDate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Expiry Date")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: Navy; width: 50%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            __ctrl.MaxLength = 100
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "6")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Processed date box. It is read-only rather than disabled, so typing is blocked but the
        ''' browser still submits its value, and a date placed in it by the picker reaches the
        ''' server.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtProcessedDate() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            txtProcessedDate = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtProcessedDate"
            ' NewCal receives the element id as a literal string together with a day-month-year
            ' format, so renaming the ID above also requires changing this string.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('txtProcessedDate', 'ddmmyyyy')")
            __ctrl.Name = "txtBleedingDate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Bleeded Date")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: Navy; width: 25%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "8")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Processed-by box, editable and submitted normally. It uses the same NumbersOnly
        ''' keystroke filter as the date fields and is ninth in the tab order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtProcessedBy() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            txtProcessedBy = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtProcessedBy"
            __ctrl.Name = "txtProcessedBy"
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Processed by")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: Navy; width: 50%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "9")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden input for the bleeder; it round-trips with each postback like the other hidden
        ''' fields.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidBleededBy() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hidBleededBy = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: Navy; width: 1%;")
            __ctrl.ID = "hidBleededBy"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Lot number box, editable, and the only text input here whose class list omits Mandatory.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtLotNo() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            txtLotNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtLotNo"
            __ctrl.Name = "txtExpiryDate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Lot#")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: Navy; width: 25%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            __ctrl.MaxLength = 100
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewText ")
            ' Tab order across the text inputs runs code 1, date 2, bag 3, rack 4, volume 5,
            ' expiry 6, lot 7, processed date 8, processed by 9; since 1 to 6 are disabled,
            ' keyboard focus effectively starts at the lot box.
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "7")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Blood group list. The theme skin is applied before the explicit properties, so the
        ''' settings below override whatever the skin sets. This builder adds no items, so the list
        ''' starts empty.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDRPbloodGroups() As DropDownList
            Dim __ctrl As New DropDownList()
            DRPbloodGroups = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("name", "cmbBloodGroups")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "margin-right: 10px; width: 78px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("size", "1")
            __ctrl.ID = "DRPbloodGroups"
            __ctrl.CssClass = "Mandatory"
            ' Every selection change submits the form immediately, so the server sees a new blood
            ' group before any other field is submitted.
            __ctrl.AutoPostBack = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' Placeholder item shown as --Select-- with a blank value; being first, it is selected by
        ''' default in a fresh list.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Text = "--Select--"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        ''' <summary>
        ''' Fills a given item collection with the placeholder; it is called with the polarity
        ''' list's items.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As ListItemCollection)
            Dim selectItem As ListItem = Me.__BuildControl__control11()
            __ctrl.Add(selectItem)
        End Sub

        ''' <summary>
        ''' Polarity list, seeded with the placeholder. Without AutoPostBack, its selection reaches
        ''' the server only when something else submits the form.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDRPBloodPolarity() As DropDownList
            Dim __ctrl As New DropDownList()
            DRPBloodPolarity = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "margin-left: 1px;")
            ' Visible governs whether the control is rendered at all; setting it False would drop
            ' the element from the output rather than hide it.
            __ctrl.Visible = True
            CType(__ctrl, IAttributeAccessor).SetAttribute("name", "cmbBloodPolarity")
            __ctrl.ID = "DRPBloodPolarity"
            __ctrl.CssClass = "Mandatory"
            Me.__BuildControl__control10(__ctrl.Items)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Lab result button of type button, so clicking it does not submit the form by itself.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnLabresult() As HtmlInputButton
            Dim __ctrl As New HtmlInputButton()
            btnLabresult = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Lab Result")
            __ctrl.ID = "btnLabresult"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.Value = "Lab Result"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Infection checkbox list. Items flow left to right, thirteen per line; for example,
        ''' twenty items give a first line of thirteen and a second of seven. Flow layout uses
        ''' inline elements instead of a table.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlChkInfections() As CheckBoxList
            Dim __ctrl As New CheckBoxList()
            ChkInfections = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ChkInfections"
            __ctrl.RepeatColumns = 13
            __ctrl.CellSpacing = 15
            __ctrl.RepeatDirection = RepeatDirection.Horizontal
            __ctrl.CssClass = "forCheckBoxList forPanelchks"
            __ctrl.RepeatLayout = RepeatLayout.Flow
            Return __ctrl
        End Function

        ''' <summary>
        ''' Findings panel. GroupingText makes the panel render as a fieldset whose legend reads
        ''' Findings, with the infection list between two whitespace literals.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPNLdiagnosis() As Panel
            Dim __ctrl As New Panel()
            PNLdiagnosis = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PNLdiagnosis"
            __ctrl.Wrap = False
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "")
            __ctrl.GroupingText = "Findings"
            Dim infectionsList As CheckBoxList
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
            infectionsList = Me.__BuildControlChkInfections()
            __parser.AddParsedSubObject(infectionsList)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Bleeding info panel. It emits a resource slice, then the findings panel, then a literal
        ''' that closes a cell, a row and a table. The markup before the findings panel has to leave
        ''' those three elements open, so editing one side means editing the other.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPNLBleedingInfo() As Panel
            Dim __ctrl As New Panel()
            PNLBleedingInfo = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PNLBleedingInfo"
            __ctrl.Wrap = False
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "text-align: left;")
            Dim diagnosisPanel As Panel
            Dim __parser As IParserAccessor = __ctrl
            ' The slice starts at 48147, exactly where the last head slice ends (36108 plus
            ' 12039), and runs for 281 characters.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(48147, 281, True))
            diagnosisPanel = Me.__BuildControlPNLdiagnosis()
            __parser.AddParsedSubObject(diagnosisPanel)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                </table>" & vbCrLf & "                                            "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Rejection warning label, built with fixed red text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLBLrejection() As Label
            Dim __ctrl As New Label()
            LBLrejection = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.Text = "Infection Found, Save Will Mark Whole Blood Bag As Unuseful"
            ' visibility: hidden keeps the label in the output and reserves its space while
            ' showing nothing; changing the style makes it appear without a round trip.
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "font-weight: bold;" & vbCrLf & "                                                visibility: hidden;")
            __ctrl.ID = "LBLrejection"
            ' ForeColor is rendered as an inline color style on the label element.
            __ctrl.ForeColor = Global.System.Drawing.Color.Red
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden input holding a mode value across postbacks.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnMode() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnMode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnMode"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden input holding a sub-mode value alongside hdnMode.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnSubMode() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnSubMode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnSubMode"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden input carrying a blood volume value; unlike the disabled volume box, it is
        ''' submitted with the form.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnBloodVol() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnBloodVol = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnBloodVol"
            Return __ctrl
        End Function

    End Class
End Namespace
