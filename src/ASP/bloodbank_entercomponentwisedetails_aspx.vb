' Assembles the page's control tree. FrameworkInitialize points the page at its string resource,
' then builds the tree from the doctype down through the head, a title div and form1. Inside the
' form, the ScriptManager comes first, then UPDpanel, whose content template lays out the entry
' fields, dropdowns, repeater container and action buttons only when the panel instantiates it.
' Hidden fields, a Back button and two iframes follow outside the panel. Several builders store
' their control in a page field of the same name, which is how code-behind reaches them. Literal
' markup between controls comes from spans of the string resource, so that pointer must be set
' before any builder runs.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class bloodbank_entercomponentwisedetails_aspx
    Inherits Global.BloodBank_EnterComponentWiseDetails

    ''' <summary>
    ''' A plain client-side button: type=button keeps it from submitting the form, and no server
    ''' event is attached here. Accesskey C matches the Alt+C shown in its caption, so changing one
    ''' means changing the other.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnRegClear() As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        btnRegClear = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "btnRegClear"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "C")
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to clear")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.Value = "Clear [Alt+C]"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 35px; width: 90px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Same pattern as the Clear button, with accesskey O matching the Alt+O caption.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnRegClose() As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        btnRegClose = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "btnRegClose"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "O")
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to close")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.Value = "Close [Alt+O]"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 35px; width: 90px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the UpdatePanel's content template. Each input is built by its own builder and
    ''' appended between markup spans. The call order here is therefore both the order of the fields
    ''' on screen and their order in the panel's control collection. The locals only hold each
    ''' control until it is appended.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control9(ByVal __ctrl As Control)
        Dim donorIdHidden As HtmlInputHidden
        Dim expiryDateText, processedDateText, processedByText As HtmlInputText
        Dim bleededByHidden As HtmlInputHidden
        Dim lotNoText As HtmlInputText
        Dim bloodGroupsList, bloodPolarityList As DropDownList
        Dim labResultButton As HtmlInputButton
        Dim bleedingInfoPanel As Panel
        Dim repeaterDiv As HtmlGenericControl
        Dim regPtNoHidden As HtmlInputHidden
        Dim updateExpiryDateButton As HtmlInputButton
        Dim editValHidden, totalBloodUtilizedHidden, bagGenTypeHidden As HtmlInputHidden
        Dim barCodeButton, registrationButton, regClearButton, regCloseButton As HtmlInputButton
        Dim bleededCodeText As HtmlInputText
        Dim headerCodeHidden As HtmlInputHidden
        Dim bleededDateText, wholeBloodBagNoText As HtmlInputText
        Dim wholeBloodBagNoHidden As HtmlInputHidden
        Dim rackText, bloodVolumeText As HtmlInputText
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        donorIdHidden = __BuildControlhidDonorId()
        parser.AddParsedSubObject(donorIdHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        regPtNoHidden = __BuildControlhidRegptno()
        parser.AddParsedSubObject(regPtNoHidden)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(64952, 1304, True))
        bleededCodeText = __BuildControltxtBleededCode()
        parser.AddParsedSubObject(bleededCodeText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        headerCodeHidden = __BuildControlhidHeaderCode()
        parser.AddParsedSubObject(headerCodeHidden)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(66256, 340, True))
        bleededDateText = __BuildControltxtBleededDate()
        parser.AddParsedSubObject(bleededDateText)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(66596, 423, True))
        wholeBloodBagNoText = __BuildControltxtWholeBloodBagNo()
        parser.AddParsedSubObject(wholeBloodBagNoText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        wholeBloodBagNoHidden = __BuildControlhidWholeBloodBagNo()
        parser.AddParsedSubObject(wholeBloodBagNoHidden)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(67019, 351, True))
        rackText = __BuildControltxtRack()
        parser.AddParsedSubObject(rackText)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(67370, 425, True))
        bloodVolumeText = __BuildControltxtBloodVolume()
        parser.AddParsedSubObject(bloodVolumeText)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(67795, 415, True))
        expiryDateText = __BuildControltxtExpiryDate()
        parser.AddParsedSubObject(expiryDateText)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(68210, 469, True))
        processedDateText = __BuildControltxtProcessedDate()
        parser.AddParsedSubObject(processedDateText)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(68679, 364, True))
        processedByText = __BuildControltxtProcessedBy()
        parser.AddParsedSubObject(processedByText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        bleededByHidden = __BuildControlhidBleededBy()
        parser.AddParsedSubObject(bleededByHidden)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(69043, 417, True))
        lotNoText = __BuildControltxtLotNo()
        parser.AddParsedSubObject(lotNoText)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(69460, 289, True))
        bloodGroupsList = __BuildControlDRPbloodGroups()
        parser.AddParsedSubObject(bloodGroupsList)
        ' The RH Typing caption is plain literal text placed between the blood-group and polarity
        ' dropdowns.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            RH Typing" & vbCrLf & "                                            "))
        bloodPolarityList = __BuildControlDRPBloodPolarity()
        parser.AddParsedSubObject(bloodPolarityList)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            " & vbCrLf & "                                            "))
        labResultButton = __BuildControlbtnLabresult()
        parser.AddParsedSubObject(labResultButton)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(69749, 256, True))
        bleedingInfoPanel = __BuildControlPNLBleedingInfo()
        parser.AddParsedSubObject(bleedingInfoPanel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(70005, 258, True))
        repeaterDiv = __BuildControldivRepeater()
        parser.AddParsedSubObject(repeaterDiv)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(70263, 437, True))
        updateExpiryDateButton = __BuildControlbtnUpdateExpiryDate()
        parser.AddParsedSubObject(updateExpiryDateButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        editValHidden = __BuildControlhidEditval()
        parser.AddParsedSubObject(editValHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        totalBloodUtilizedHidden = __BuildControlhidTotalBloodUtrilized()
        parser.AddParsedSubObject(totalBloodUtilizedHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        bagGenTypeHidden = __BuildControlhdnBagGenType()
        parser.AddParsedSubObject(bagGenTypeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        barCodeButton = __BuildControlbtnbarCode()
        parser.AddParsedSubObject(barCodeButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        registrationButton = __BuildControlbtnRegistration()
        parser.AddParsedSubObject(registrationButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        regClearButton = __BuildControlbtnRegClear()
        parser.AddParsedSubObject(regClearButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        regCloseButton = __BuildControlbtnRegClose()
        parser.AddParsedSubObject(regCloseButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUPDpanel() As UpdatePanel
        Dim ctrl As UpdatePanel = New UpdatePanel()
        UPDpanel = ctrl
        ' The template is not built here. CompiledTemplateBuilder wraps __BuildControl__control9,
        ' which runs when the panel instantiates its content. The fields inside exist only from
        ' then on and belong to the panel's content container rather than directly to the form.
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9))
        ctrl.ID = "UPDpanel"
        Return ctrl
    End Function

    ''' <summary>
    ''' Built outside UPDpanel. A partial postback from the panel still sends its current value, but
    ''' the async response does not re-render it, so server changes to its value reach the browser
    ''' only on a full postback.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSegmentNo() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnSegmentNo = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnSegmentNo"
        Return ctrl
    End Function

    ''' <summary>
    ''' Starts with Value N on first render. After a postback, the browser's posted value replaces
    ''' it during postback data loading.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnparam() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnparam = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnparam"
        ctrl.Value = "N"
        Return ctrl
    End Function

    ''' <summary>
    ''' Rendered hidden with display: none and absolutely positioned. As type=button with no server
    ''' handler, clicking it neither submits the form nor runs server code.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnCloseImgUpload() As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        btnCloseImgUpload = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.ID = "btnCloseImgUpload"
        ctrl.Value = "Back"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; right: 3%; position: absolute; margin-top: 6px")
        Return ctrl
    End Function

    ''' <summary>
    ''' ScriptManager is appended before UPDpanel because ASP.NET AJAX requires a ScriptManager
    ''' ahead of any UpdatePanel on the page. Moving it after the panel makes the page fail at run
    ''' time.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlform1() As HtmlForm
        Dim ctrl As HtmlForm = New HtmlForm()
        form1 = ctrl
        ctrl.ID = "form1"
        Dim scriptManager As ScriptManager
        Dim updatePanel As UpdatePanel
        Dim segmentNoHidden, paramHidden As HtmlInputHidden
        Dim closeImgUploadButton As HtmlInputButton
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        scriptManager = __BuildControlScriptManager1()
        parser.AddParsedSubObject(scriptManager)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(70700, 339, True))
        updatePanel = __BuildControlUPDpanel()
        parser.AddParsedSubObject(updatePanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    "))
        segmentNoHidden = __BuildControlhdnSegmentNo()
        parser.AddParsedSubObject(segmentNoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        paramHidden = __BuildControlhdnparam()
        parser.AddParsedSubObject(paramHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        closeImgUploadButton = __BuildControlbtnCloseImgUpload()
        parser.AddParsedSubObject(closeImgUploadButton)
        ' The two iframes are static markup, not server controls, so server code cannot reach them
        ' by field or ID. Both start hidden.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <iframe id=""divPhotoCapture"" style=""padding: 0px 0px 0px 0px; display: none;""></iframe>" & vbCrLf & "    <iframe id=""CallingPageDiv1"" style=""width: 700px; height: 600px; border: 0px; display: none"">" & vbCrLf & "    </iframe>" & vbCrLf & "    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' InitializeCulture runs before any control is created, so the culture it sets is in place
    ''' when controls and literals are built. The page then receives, in order: the doctype and html
    ''' opening, the head, a resource span, the patient title div, the form, and the closing body
    ''' and html tags.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As bloodbank_entercomponentwisedetails_aspx)
        InitializeCulture()
        Dim head As HtmlHead
        Dim patientTitleDiv As HtmlGenericControl
        Dim form As HtmlForm
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
        head = __BuildControl__control2()
        parser.AddParsedSubObject(head)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(71039, 458, True))
        patientTitleDiv = __BuildControldivPatientTitle()
        parser.AddParsedSubObject(patientTitleDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        form = __BuildControlform1()
        parser.AddParsedSubObject(form)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        ' Must come before __BuildControlTree, because every CreateResourceBasedLiteralControl
        ' call reads its span from this resource, starting here at offset 0.
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        ' Registers the files the page depends on with the build system, so changes to them are
        ' detected.
        AddWrappedFileDependencies(__fileDependencies)
        ' Turns on request validation, so values read later from Form, QueryString or Cookies are
        ' checked for potentially dangerous content when first accessed.
        Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return -2135723099
    End Function

    ''' <summary>
    ''' Delegates to Page.ProcessRequest, which runs the page life cycle, including
    ''' FrameworkInitialize above.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
