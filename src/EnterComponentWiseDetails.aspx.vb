Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Configuration
Imports System.IO
Imports System.Web.UI
Imports System.Globalization
Imports System.Web.UI.WebControls
Imports System.Linq
Imports System.Web.UI.HtmlControls
Imports System.Text.RegularExpressions

Imports System.Math
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain


Partial Class BloodBank_EnterComponentWiseDetails
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs on every request. The one-time setup runs only on the first load, but the expiry-date
    ''' script at the end is registered on every request, because registered client scripts do not
    ''' survive a postback. The query string must carry LoadingForEditing, even if empty, because
    ''' Trim is called on the value without a null check, and calling Trim on Nothing throws.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' AppSettings value that decides whether the component expiry date inputs can be edited on
        ' the client. "1" enables them; "0" and every other value leave them disabled.
        Dim strlVal As String = System.Configuration.ConfigurationManager.AppSettings("BloodBankExpiryEdit")
        Dim _Genfunctions As New GenFunction
        If Not Page.IsPostBack Then
            loadBloodGroups()
            initializeData()
            LoadMandatoryFields()
            ' Must run after initializeData, which is what fills hdnSegmentNo from the bleeding
            ' record; otherwise the footer segment input gets no default.
            setSegmentNo()
            Dim _Dattable As New DataTable
            ' A non-empty LoadingForEditing means the page was opened from a listing. The value
            ' "yes" opens a saved separation for editing, and any other non-empty value starts a
            ' new separation for an existing bleeding.
            If Request("LoadingForEditing").Trim.Length > 0 Then
                If Request("LoadingForEditing").Trim.ToLower <> "yes" Then
                    ' txtExpiryDate was set by initializeData as the bleeded date plus the blood
                    ' group's expiry days. For example, a bag bled on 01/03 with 35 expiry days
                    ' expires on 05/04; if today is after that date, a warning is shown and the
                    ' close button is clicked once the document is ready.
                    If txtExpiryDate.Value <> "" Then
                        Dim _fromdate As Date = Nothing
                        ' This is not inside a Try, so an unparseable expiry date ends the request
                        ' with an unhandled exception rather than a warning.
                        If Not _Genfunctions.ConvertToDate(txtExpiryDate.Value.Trim(), _fromdate, "dd/MM/yyyy") Then
                            Throw New Exception("Invalid Whole Blood Expiry Date")
                        End If
                        If _fromdate < Now.Date Then
                            RunScript("ShowError('Warning','Whole blood bag expired, cannot be proceed');")
                            RunScript("$('#btnRegClose').click();", True)
                        End If
                    End If
                End If
                ' Edit mode hides the diagnosis panel, which holds the infection choices, and
                ' reveals the barcode button by removing its inline display style; a new
                ' separation keeps the panel visible.
                If Request("LoadingForEditing").Trim.ToLower = "yes" Then
                    PNLdiagnosis.Visible = False
                    btnbarCode.Style.Remove("display")
                Else
                    PNLdiagnosis.Visible = True
                End If
            Else
                ' With no LoadingForEditing value, Processed By defaults to the current user's
                ' default lab technician. The visible text and the data-Name attribute hold the
                ' description, while hidBleededBy holds the code that is later saved as ProcessBy.
                Dim _DefaultLab As New BloodBankBLL()
                _Dattable = _DefaultLab.GetDefaultLabTechnician(Trim(Session("UserCode")))
                If _Dattable.Rows.Count > 0 Then
                    txtProcessedBy.Value = Trim(_Dattable.Rows(0).Item("LTC_DESC"))
                    txtProcessedBy.Attributes.Add("data-Name", Trim(_Dattable.Rows(0).Item("LTC_DESC")))
                    hidBleededBy.Value = Trim(_Dattable.Rows(0).Item("LT_CODE"))
                    ' The footer template is the repeater's last child control, and its first
                    ' child holds the entry inputs. The same lookup pattern is used throughout the
                    ' page to reach the entry row.
                    Dim txtcomponent As TextBox = DirectCast(Me.rptItemSelection.Controls(Me.rptItemSelection.Controls.Count - 1).Controls(0).FindControl("txtComponentName"), TextBox)
                    txtcomponent.Focus()
                End If

            End If
        End If
        ' The string setting is compared with numbers through late-bound conversion. Both the "0"
        ' branch and the fallback branch disable the inputs, so only an exact value of 1 enables
        ' editing.
        If strlVal = 1 AndAlso Not IsNothing(strlVal) Then
            ' The [id*=...] selector matches by substring, so it reaches the expiry input in the
            ' main footer and in every child repeater footer, since ASP.NET client ids contain the
            ' server id.
            _Genfunctions.RunScript(Me, "$('body').find('input[id*=txtComponentExpiryDate]').removeAttr('disabled');", True)
        ElseIf strlVal = 0 AndAlso Not IsNothing(strlVal) Then
            _Genfunctions.RunScript(Me, "$('body').find('input[id*=txtComponentExpiryDate]').attr('disabled','disabled');", True)
        Else
            _Genfunctions.RunScript(Me, "$('body').find('input[id*=txtComponentExpiryDate]').attr('disabled','disabled');", True)
        End If
    End Sub
    ''' <summary>
    ''' Registers a script through ScriptManager, so it also runs after partial postbacks. When
    ''' addScriptTag is True, the code is wrapped in $(document).ready so it waits for the DOM;
    ''' otherwise it runs where the block is emitted, which is how ShowError calls are sent.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If (addScriptTag = True) Then
            Script = "$(document).ready(function() {   " + Script + "});"
        End If
        ' Each key is the current second followed by a Rnd value. RegisterClientScriptBlock
        ' ignores a second block with the same type and key, so the random suffix is what lets
        ' many scripts registered in the same second all be emitted.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") + CType(Rnd(1500), String), Script, True)
    End Sub
    ''' <summary>
    ''' Fills the header from the bleeding record and binds the component list. It is used on first
    ''' load and again by the Clear button. Any exception is only logged, so the page can be left
    ''' partly filled with no message shown to the user.
    ''' </summary>
    Sub initializeData()
        Try
            Dim _BloodBankBLL As New BloodBankBLL()
            Dim _BldDonorsDatable As New DataTable
            Dim _BloodBagsDetailDatatable As New DataTable
            Dim _CompAlterDetailDatatable As New DataTable
            Dim _BloodBagDetaDatad As New DataTable
            Dim CompAlterHeaderDetatable As New DataTable
            Dim _BloodAlterCompsDetatadble As New DataTable
            Dim _DataView As New DataView

            Dim _String As String = ""
            Dim _BleededDate As Date
            Dim _Date As New Date
            Dim _Genfunctions As New GenFunction
            Dim _STR As String = ""
            ' BleededCode must be present in the query string for the same reason as
            ' LoadingForEditing: Trim is applied directly to the value. DonorID, by contrast, is
            ' checked for Nothing first.
            If Request("BleededCode").Trim.Length > 0 Then
                txtBleededCode.Value = Request("BleededCode")
            End If
            If Request("DonorID") IsNot Nothing Then
                If Request("DonorID").Trim.Length > 0 Then
                    hidDonorId.Value = Request("DonorID").Trim.ToString()
                End If
            End If

            ' The first argument switches the bleeding query between edit mode and new mode, and
            ' the blank strings are passed as they stand. Edit mode also loads the saved component
            ' header, whose lot number takes priority further down.
            If Request("LoadingForEditing").Trim.ToLower = "yes" Then
                _BldDonorsDatable = _BloodBankBLL.GetBleededDonorsDetails(True, "", "", "", "", "", "", "", "", "", Trim(Session("HoCode")))
                _BloodBagsDetailDatatable = _BloodBankBLL.getComponentHeader(Request("BleededCode"))
            Else
                _BldDonorsDatable = _BloodBankBLL.GetBleededDonorsDetails(False, "", "", "", "", "", "", "", "", "", Trim(Session("HoCode")))
            End If
            If _BldDonorsDatable.Rows.Count > 0 Then
                _DataView = New DataView
                _DataView = _BldDonorsDatable.DefaultView
                ' The filter narrows the bleedings to the requested code. Item(0) assumes a match
                ' exists; with no match, indexing throws and the catch block only logs the error.
                _DataView.RowFilter = "BleedingRefernceCode='" & Request("BleededCode") & "'"
                ' Expiry days depend on the bleeding's blood group and the HoCode in session. The
                ' value is added to the bleeded date below to get the whole-blood expiry date.
                Dim ExpirydaysDefined As Integer = _BloodBankBLL.GetWholeBloodExpiryDateDays(_DataView.Item(0)("BloodGroup"), Trim(Session("HoCode")))
                txtBleededCode.Value = _DataView.Item(0)("BleedingRefernceCode")
                ' The bleeded date is parsed as day/month/year and redisplayed with the invariant
                ' culture, so the separator stays "/" whatever the server culture is.
                _Genfunctions.ConvertToDate(_DataView.Item(0)("BleededDate"), _BleededDate, "dd/MM/yyyy")
                _Date = _BleededDate
                txtBleededDate.Value = _Date.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                txtWholeBloodBagNo.Value = _DataView.Item(0)("WholeBloodBagNo")
                hidRegptno.Value = _DataView.Item(0)("Dnc_Regptno")
                hidWholeBloodBagNo.Value = Trim(txtWholeBloodBagNo.Value)
                txtRack.Value = _DataView.Item(0)("Rack")
                ' The bag volume is shown as a whole number. Math.Round rounds ties to even, so
                ' 449.6 becomes 450 and 450.5 becomes 450. This figure is the ceiling that
                ' btnRegistration_ServerClick checks the component total against.
                txtBloodVolume.Value = Math.Round(_DataView.Item(0)("BloodVolumeInBag"), 0)
                ' _Date still holds the bleeded date here, so this yields the expiry date. The
                ' variable is then reused to hold today's date as the default processed date.
                _Date = _Date.AddDays(ExpirydaysDefined)
                txtExpiryDate.Value = _Genfunctions.GetDateString(_Date, "dd/MM/yyyy")
                _Date = DateTime.Today
                txtProcessedDate.Value = _Genfunctions.GetDateString(_Date, "dd/MM/yyyy")
                ' A DBNull segment or lot becomes an empty string. hdnSegmentNo is what
                ' setSegmentNo later copies into the footer segment input.
                hdnSegmentNo.Value = If(IsDBNull(_DataView.Item(0)("BBBD_SEGMENTNO")), "", _DataView.Item(0)("BBBD_SEGMENTNO"))
                txtLotNo.Value = If(IsDBNull(_DataView.Item(0)("BBBD_LOTNO")), "", _DataView.Item(0)("BBBD_LOTNO"))
                ' In edit mode the lot number comes from the saved component header, and row 0 of
                ' that table is assumed to exist. In new mode it comes from the bleeding record,
                ' or is blank when that is null.
                If Request("LoadingForEditing").Trim.ToLower = "yes" Then
                    If Not IsDBNull(_BloodBagsDetailDatatable.Rows(0)("BCSH_LOTNO")) Then
                        txtLotNo.Value = _BloodBagsDetailDatatable.Rows(0)("BCSH_LOTNO")
                    End If
                Else
                    If Not IsDBNull(_DataView.Item(0)("BBBD_LOTNO")) Then
                        txtLotNo.Value = _DataView.Item(0)("BBBD_LOTNO")
                    Else
                        txtLotNo.Value = ""
                    End If
                End If
                ' Setting SelectedValue in code does not raise SelectedIndexChanged, so the
                ' handler is called directly to bind the RH list for this group. It has to run
                ' before BGC_RHTYPE is selected below, otherwise that value would not be in the
                ' list.
                If Not IsDBNull(_DataView.Item(0)("BGC_NAME")) Then
                    DRPbloodGroups.SelectedValue = _DataView.Item(0)("BGC_NAME")
                    DRPbloodGroups_SelectedIndexChanged(Me, EventArgs.Empty)
                Else
                    DRPbloodGroups.SelectedIndex = 0
                End If
                If Not IsDBNull(_DataView.Item(0)("BGC_RHTYPE")) Then
                    DRPBloodPolarity.SelectedValue = _DataView.Item(0)("BGC_RHTYPE")
                End If
            End If
            ' EditVal must also be present in the query string. A non-empty hidEditval whose
            ' numeric value is non-zero skips the duplicate bag and segment checks in AddRow, and
            ' its text is passed to the save call.
            If Request("EditVal").ToString().Trim.Length > 0 Then
                hidEditval.Value = Request("EditVal").ToString().Trim()
            Else
                hidEditval.Value = ""
            End If
            ' In edit mode, the saved header supplies the process code, date and technician. The
            ' process code is then the key used to load the saved component rows.
            If Request("LoadingForEditing").Trim.ToLower = "yes" Then
                CompAlterHeaderDetatable = _BloodBankBLL.GetBloodComponentHeaderInfo(Request("BleededCode").Trim(), False, Trim(Session("HoCode")))
                If CompAlterHeaderDetatable.Rows.Count > 0 Then
                    _STR = CompAlterHeaderDetatable.Rows(0).Item("BCSH_PROCESSCODE")
                    txtProcessedDate.Value = _Genfunctions.GetDateString(CompAlterHeaderDetatable.Rows(0).Item("BCSH_PROCESSDATE"), "dd/MM/yyyy")
                    txtProcessedBy.Value = CompAlterHeaderDetatable.Rows(0).Item("LTC_DESC")
                    hidBleededBy.Value = CompAlterHeaderDetatable.Rows(0).Item("BCSH_PROCESSBY")
                    ' Both header inputs are disabled on the client, and the session flag is set
                    ' so that AddRow, EditRow and Save can disable them again on later postbacks.
                    RunScript("$('#txtProcessedDate').attr('disabled', 'disabled');", True)
                    RunScript("$('#txtProcessedBy').attr('disabled', 'disabled');", True)
                    Session("statusBaseControl") = "disabled"
                End If
                If _STR <> "" Then
                    _BloodAlterCompsDetatadble = _BloodBankBLL.GetBloodComponentSubDetailsInfo(_STR.Trim(), Trim(Session("HoCode")), "")

                End If
                ' The saved component rows are bound, and SetDatatable is run on the client once
                ' the rows are rendered.
                If _BloodAlterCompsDetatadble.Rows.Count > 0 Then
                    hidHeaderCode.Value = _STR.Trim()
                    rptItemSelection.DataSource = _BloodAlterCompsDetatadble
                    rptItemSelection.DataBind()
                    RunScript("SetDatatable();", True)
                    ' The utilized total is the sum of each row's rounded volume, counting only
                    ' rows above zero. For example, 150.4, 200.6 and 0 give 150 + 201 = 351.
                    hidTotalBloodUtrilized.Value = "0"
                    Dim _TotalUtrilizedBloodQty As Integer = 0
                    For K As Integer = 0 To rptItemSelection.Items.Count - 1
                        _TotalUtrilizedBloodQty = Math.Round(Val(DirectCast(rptItemSelection.Items(K).FindControl("hidComponentBloodVolume"), HtmlInputHidden).Value))
                        If _TotalUtrilizedBloodQty > 0 Then
                            hidTotalBloodUtrilized.Value = Val(hidTotalBloodUtrilized.Value) + _TotalUtrilizedBloodQty
                        End If
                    Next

                    ' Each saved component's child repeater is bound to an empty table with the
                    ' same columns. Only its header and entry footer render, which is where
                    ' sub-components are entered for that parent.
                    Dim _SubRepeater As New Repeater()
                    Dim _CompAlterRepDetatadble As New DataTable
                    _CompAlterRepDetatadble.Columns.Add("SLno")
                    _CompAlterRepDetatadble.Columns.Add("ComponentName")
                    _CompAlterRepDetatadble.Columns.Add("ComponentCode")
                    _CompAlterRepDetatadble.Columns.Add("TypeName")
                    _CompAlterRepDetatadble.Columns.Add("TypeCode")
                    _CompAlterRepDetatadble.Columns.Add("BagNo")
                    _CompAlterRepDetatadble.Columns.Add("UnformattedBagNo")
                    _CompAlterRepDetatadble.Columns.Add("BloodVolume")
                    _CompAlterRepDetatadble.Columns.Add("BloodPer")
                    _CompAlterRepDetatadble.Columns.Add("ExpiryDate")
                    _CompAlterRepDetatadble.Columns.Add("ExpiryPeriodDays")
                    _CompAlterRepDetatadble.Columns.Add("SegmentNo")
                    _CompAlterRepDetatadble.Columns.Add("RackName")
                    _CompAlterRepDetatadble.Columns.Add("RackCode")
                    _CompAlterRepDetatadble.Columns.Add("Remarks")

                    For I As Integer = 0 To rptItemSelection.Items.Count - 1
                        _SubRepeater = DirectCast(rptItemSelection.Items(I).FindControl("rptr_CompAlter"), Repeater)
                        _SubRepeater.DataSource = _CompAlterRepDetatadble
                        _SubRepeater.DataBind()
                    Next
                End If
                ' The session flag is set in edit mode even when no saved header row was found.
                Session("statusBaseControl") = "disabled"
                RunScript("$('#btnRegClose').focus();", True)
            Else
                ' A new separation starts with an empty list, showing only the entry footer. The
                ' session flag is cleared so the header inputs stay editable.
                FillRepeater()
                hidTotalBloodUtrilized.Value = "0"
                Session("statusBaseControl") = ""
                txtProcessedBy.Focus()

            End If
            ' LoadParamInfection must run before loadBloodInfections, because hdnparam decides
            ' which infections are listed. BloodBagValidation then applies the bag-number input
            ' mode on the client.
            LoadParamInfection()
            loadBloodInfections()
            loadBloodGroups()
            BloodBagValidation()
        Catch ex As Exception
            Dim _Genfuncrtions As New GenFunction
            _Genfuncrtions.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Binds an empty table so the repeater still renders its header and the entry footer. It
    ''' returns False after logging if binding fails; initializeData ignores the result.
    ''' </summary>
    Private Function FillRepeater() As Boolean
        Try
            Dim _CompAlterRepDetatadble As New DataTable
            _CompAlterRepDetatadble.Columns.Add("SLno")
            _CompAlterRepDetatadble.Columns.Add("ComponentName")
            _CompAlterRepDetatadble.Columns.Add("ComponentCode")
            _CompAlterRepDetatadble.Columns.Add("TypeName")
            _CompAlterRepDetatadble.Columns.Add("TypeCode")
            _CompAlterRepDetatadble.Columns.Add("BagNo")
            _CompAlterRepDetatadble.Columns.Add("RackName")
            _CompAlterRepDetatadble.Columns.Add("RackCode")
            _CompAlterRepDetatadble.Columns.Add("BloodVolume")
            _CompAlterRepDetatadble.Columns.Add("BloodPer")
            _CompAlterRepDetatadble.Columns.Add("ExpiryDate")
            _CompAlterRepDetatadble.Columns.Add("ExpiryPeriodDays")
            _CompAlterRepDetatadble.Columns.Add("SegmentNo")
            _CompAlterRepDetatadble.Columns.Add("Remarks")
            rptItemSelection.DataSource = _CompAlterRepDetatadble
            rptItemSelection.DataBind()
            Return True
        Catch Ex As Exception
            Dim _Genfunctions As New GenFunction
            _Genfunctions.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + Ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, Ex, "", "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Recomputes expiry dates from the processed date. The date is parsed with en-GB formats, so
    ''' 10/05 means 10 May. No Try surrounds this handler, so an empty or invalid processed date
    ''' throws from Convert.ToDateTime.
    ''' </summary>
    Protected Sub btnUpdateExpiryDate_ServerClick(sender As Object, e As EventArgs) Handles btnUpdateExpiryDate.ServerClick
        Dim _GenFun As New GenFunction
        Dim dateinold As String = String.Format("{0}", txtProcessedDate.Value.Trim())
        Dim dataInFormat As IFormatProvider = CultureInfo.CreateSpecificCulture("en-GB").DateTimeFormat
        Dim dateprocessed As Date = Convert.ToDateTime(dateinold, dataInFormat)
        Dim currentDate As Date = Nothing
        ' The footer expiry is recomputed only when a component name, an expiry date and a
        ' positive day count are all present; otherwise it is blanked. For example, processed
        ' 10/05 with 5 days gives 15/05.
        With rptItemSelection.Controls(rptItemSelection.Controls.Count() - 1).Controls(0)
            Dim compLen As Integer = DirectCast(.FindControl("txtComponentName"), TextBox).Text.Trim().Length()
            Dim expDate As Integer = DirectCast(.FindControl("txtComponentExpiryDate"), TextBox).Text.Trim().Length()
            Dim expdayCount As Integer = Val(DirectCast(.FindControl("hidExpiryDayVal"), HtmlInputHidden).Value)
            If compLen > 0 And expDate > 0 And expdayCount > 0 Then
                currentDate = dateprocessed.AddDays(Val(DirectCast(.FindControl("hidExpiryDayVal"), HtmlInputHidden).Value))
                DirectCast(.FindControl("txtComponentExpiryDate"), TextBox).Text = _GenFun.GetDateString(currentDate, "dd/MM/yyyy")
            Else
                DirectCast(.FindControl("txtComponentExpiryDate"), TextBox).Text = ""
            End If
        End With

        If rptItemSelection.Items.Count > 0 Then
            Dim newexpindays As Integer = Nothing
            For u = 0 To rptItemSelection.Items.Count - 1
                currentDate = Nothing
                ' Assigning the hidden text to an Integer converts it, so every bound row must
                ' carry a numeric expiry period, or the conversion throws. Both the hidden expiry
                ' date and the visible label receive processed date plus those days.
                newexpindays = DirectCast(rptItemSelection.Items(u).FindControl("hidExpiryPeriodDays"), HtmlInputHidden).Value
                currentDate = dateprocessed.AddDays(newexpindays)
                DirectCast(rptItemSelection.Items(u).FindControl("hidExpiryDate"), HtmlInputHidden).Value = _GenFun.GetDateString(currentDate, "dd/MM/yyyy")
                DirectCast(rptItemSelection.Items(u).FindControl("LBLexpiryDate"), Label).Text = _GenFun.GetDateString(currentDate, "dd/MM/yyyy")
                DirectCast(rptItemSelection.Items(u).FindControl("hidExpiryPeriodDays"), HtmlInputHidden).Value = newexpindays
            Next
        End If
        ' For an RBC entry, the Type input is made mandatory and re-enabled again, because the
        ' postback reset its client-side state.
        If DirectCast(rptItemSelection.Controls(rptItemSelection.Controls.Count() - 1).Controls(0).FindControl("txtComponentName"), TextBox).Text.Trim().ToUpper() = "RBC" Then
            RunScript("$('#rptItemSelection_txtTypeName').addClass('Mandatory');$('#rptItemSelection_txtTypeName').removeAttr('disabled');", True)
            RunScript("$('#rptItemSelection_txtTypeName').attr('placeholder', 'Type');$('#rptItemSelection_txtTypeName').css('color', 'black');", True)
        End If
        ' If a technician is chosen, focus goes to the footer component name; otherwise the field
        ' is blanked and focused.
        If txtProcessedBy.Value.Trim.Length > 0 Then
            Dim txtcomponent As TextBox = DirectCast(Me.rptItemSelection.Controls(Me.rptItemSelection.Controls.Count - 1).Controls(0).FindControl("txtComponentName"), TextBox)
            txtcomponent.Focus()
        Else
            txtProcessedBy.Value = ""
            txtProcessedBy.Focus()
        End If

    End Sub
    Sub clear()
    End Sub
    ''' <summary>
    ''' Registers scripts that disable the Processed Date and Processed By inputs. AddRow calls it
    ''' on most validation failures.
    ''' </summary>
    Sub disabledefault()
        RunScript("$('#txtProcessedDate').attr('disabled', 'disabled');", True)
        RunScript("$('#txtProcessedBy').attr('disabled', 'disabled');", True)
    End Sub

    ''' <summary>
    ''' Handles AddRow, DeleteRow, EditRow and ClearRow for the main component list. There is no
    ''' stored row collection: each command rebuilds the table from the hidden inputs of the bound
    ''' items, changes it and rebinds.
    ''' </summary>
    Protected Sub rptItemSelection_ItemCommand(source As Object, e As RepeaterCommandEventArgs) Handles rptItemSelection.ItemCommand
        Try
            Dim _BloodBankBLL As New BloodBankBLL()
            Dim _CompAlterRepDetatadble As New DataTable
            Dim _NewRowAdded As DataRow
            Dim _slnonumber As Integer = 0
            Dim _slnononenu As Integer = 0
            Dim disablcontrol As Boolean = False
            _CompAlterRepDetatadble.Columns.Add("SLno")
            _CompAlterRepDetatadble.Columns.Add("ComponentName")
            _CompAlterRepDetatadble.Columns.Add("ComponentCode")
            _CompAlterRepDetatadble.Columns.Add("TypeName")
            _CompAlterRepDetatadble.Columns.Add("TypeCode")
            _CompAlterRepDetatadble.Columns.Add("BagNo")
            _CompAlterRepDetatadble.Columns.Add("RackName")
            _CompAlterRepDetatadble.Columns.Add("RackCode")
            _CompAlterRepDetatadble.Columns.Add("UnformattedBagNo")
            _CompAlterRepDetatadble.Columns.Add("BloodVolume")
            _CompAlterRepDetatadble.Columns.Add("BloodPer")
            _CompAlterRepDetatadble.Columns.Add("ExpiryDate")
            _CompAlterRepDetatadble.Columns.Add("ExpiryPeriodDays")
            _CompAlterRepDetatadble.Columns.Add("SegmentNo")
            _CompAlterRepDetatadble.Columns.Add("Remarks")

            ' Cleared on every command; set to "Y" only after a successful add.
            ViewState("Added") = ""
            ' Session("statusBaseControl") must already be set, which initializeData does. If it
            ' is Nothing, ToString throws and the catch block shows the message as a warning.
            If Session("statusBaseControl").ToString() = "disabled" Then
                disablcontrol = True
            End If

            Select Case e.CommandName
                Case "AddRow":
                    ' Checks run in a fixed order: name, RBC type, bag number, bag uniqueness,
                    ' segment, segment uniqueness, mandatory rack, then volume. Each failure shows
                    ' a warning, focuses the field, reapplies the bag-mode scripts and returns
                    ' without rebinding, so the footer keeps its values.
                    setSegmentNo()

                    Dim _RepControl As Control = Me.rptItemSelection.Controls(rptItemSelection.Controls.Count() - 1).Controls(0)
                    If DirectCast(_RepControl.FindControl("txtComponentName"), TextBox).Text.Trim = "" Then
                        RunScript("ShowError('Warning','Component name cannot be blank');")
                        DirectCast(_RepControl.FindControl("txtComponentName"), TextBox).Focus()
                        BloodBagValidation()
                        disabledefault()
                        Return
                    End If
                    ' The comparison is case-insensitive, so "rbc" also requires a Type. The And
                    ' operator evaluates both sides, which is harmless here because both only read
                    ' control text.
                    If DirectCast(_RepControl.FindControl("txtComponentName"), TextBox).Text.Trim.ToUpper = "RBC" And DirectCast(_RepControl.FindControl("txtTypeName"), TextBox).Text = "" Then
                        RunScript("ShowError('Warning','Type cannot be blank if component is RBC');")
                        RunScript("$('#rptItemSelection_txtTypeName').val('');$('#rptItemSelection_txtTypeName').addClass('Mandatory');$('#rptItemSelection_txtTypeName').removeAttr('disabled');", True)
                        RunScript("$('#rptItemSelection_txtTypeName').attr('placeholder', 'Type');$('#rptItemSelection_txtTypeName').css('color', 'black');", True)
                        RunScript("$('#rptItemSelection_txtTypeName').focus(); $('#rptItemSelection_txtTypeName').click();", True)
                        DirectCast(_RepControl.FindControl("txtTypeName"), TextBox).Focus()
                        BloodBagValidation()
                        Return
                    End If
                    If DirectCast(_RepControl.FindControl("txtComponentBagNo"), TextBox).Text.Trim = "" Then
                        RunScript("ShowError('Warning','Bag # cannot be blank');")
                        DirectCast(_RepControl.FindControl("txtComponentBagNo"), TextBox).Focus()
                        BloodBagValidation()
                        disabledefault()
                        Return
                    End If
                    ' The bag number is upper-cased and the "cb" argument is passed as it stands.
                    ' A reply of "Y" means the bag exists, which blocks the add only while
                    ' Val(hidEditval) is 0. Val of blank or non-numeric text is 0, so a new
                    ' separation always checks, while an EditVal such as "12" skips the check.
                    Dim _ConfirmwhetherBagNumIsAlreadyexists As Object = _BloodBankBLL.ConfirmWhetherBagNumExists(DirectCast(_RepControl.FindControl("txtComponentBagNo"), TextBox).Text.Trim.ToUpper, "cb", Trim(Session("HoCode")))
                    If Len(_ConfirmwhetherBagNumIsAlreadyexists.ToString().Trim()) > 0 Then
                        If _ConfirmwhetherBagNumIsAlreadyexists.ToString.Trim = "Y" Then
                            If Val(hidEditval.Value) = 0 Then
                                RunScript("ShowError('Warning','Entered bag number already exists');")
                                DirectCast(_RepControl.FindControl("txtComponentBagNo"), TextBox).Focus()
                                BloodBagValidation()
                                disabledefault()
                                Return
                            End If
                        End If
                    End If
                    If DirectCast(_RepControl.FindControl("txtSegmentNo"), TextBox).Text.Trim = "" Then
                        RunScript("ShowError('Warning','Segment number cannot be blank');")
                        DirectCast(_RepControl.FindControl("txtSegmentNo"), TextBox).Focus()
                        BloodBagValidation()
                        disabledefault()
                        Return
                    End If
                    _ConfirmwhetherBagNumIsAlreadyexists = New Object
                    ' The segment check is scoped to the session HoCode and this bleeding code,
                    ' and the same EditVal bypass applies.
                    _ConfirmwhetherBagNumIsAlreadyexists = _BloodBankBLL.ConfirmWhetherSegementNumExists(DirectCast(_RepControl.FindControl("txtSegmentNo"), TextBox).Text.Trim.ToUpper, Trim(Session("HoCode")), Trim(txtBleededCode.Value))
                    If Len(_ConfirmwhetherBagNumIsAlreadyexists.ToString().Trim()) > 0 Then
                        If _ConfirmwhetherBagNumIsAlreadyexists.ToString.Trim = "Y" Then
                            If Val(hidEditval.Value) = 0 Then
                                RunScript("ShowError('Warning','Entered segment number already exists');")
                                DirectCast(_RepControl.FindControl("txtSegmentNo"), TextBox).Focus()
                                BloodBagValidation()
                                disabledefault()
                                Return
                            End If
                        End If
                    End If
                    ' Rack is required only when the module's mandatory table has the
                    ' ENTERBLEEDINGDETAILS/BB_Rack entry. When the rack is blank but not required,
                    ' LoadMandatoryFields runs again to reapply the rack input's CSS class for
                    ' this response.
                    If DirectCast(_RepControl.FindControl("txtComponentRack"), TextBox).Text.Trim = "" Then
                        If Not IsNothing(ViewState("Mandatory")) Then
                            Dim _LoadMandatory As DataTable = DirectCast(ViewState("Mandatory"), DataTable)
                            If _LoadMandatory.Select("[MDC_SCREEN]='ENTERBLEEDINGDETAILS' AND [MDC_FIELD]='BB_Rack'").Count() > 0 Then
                                RunScript("ShowError('Warning','Rack cannot be blank');")
                                If DirectCast(_RepControl.FindControl("txtComponentName"), TextBox).Text.Trim.ToUpper = "RBC" Then
                                    RunScript("$('#rptItemSelection_txtTypeName').addClass('Mandatory');$('#rptItemSelection_txtTypeName').removeAttr('disabled');", True)
                                    RunScript("$('#rptItemSelection_txtTypeName').attr('placeholder', 'Type');$('#rptItemSelection_txtTypeName').css('color', 'black');", True)
                                End If
                                DirectCast(_RepControl.FindControl("txtComponentRack"), TextBox).Focus()
                                BloodBagValidation()
                                disabledefault()
                                Return
                            End If
                        End If
                        LoadMandatoryFields()
                    End If
                    ' Only a blank volume is rejected. Non-numeric text passes and later becomes 0
                    ' through Val.
                    If DirectCast(_RepControl.FindControl("txtComponentBloodVolume"), TextBox).Text.Trim = "" Then
                        RunScript("ShowError('Warning','Blood volume cannot be blank');")
                        If DirectCast(_RepControl.FindControl("txtComponentName"), TextBox).Text.Trim.ToUpper = "RBC" Then
                            RunScript("$('#rptItemSelection_txtTypeName').addClass('Mandatory');$('#rptItemSelection_txtTypeName').removeAttr('disabled');", True)
                            RunScript("$('#rptItemSelection_txtTypeName').attr('placeholder', 'Type');$('#rptItemSelection_txtTypeName').css('color', 'black');", True)
                        End If
                        DirectCast(_RepControl.FindControl("txtComponentBloodVolume"), TextBox).Focus()
                        BloodBagValidation()
                        disabledefault()
                        Return
                    End If
                    ' Rebuilds the list from the hidden inputs of the rendered rows and renumbers
                    ' SLno from 1 in display order. Serial numbers therefore shift after deletes
                    ' and are only valid within the current render.
                    Dim _ReItemSele As Repeater = Me.rptItemSelection
                    _CompAlterRepDetatadble.Clear()
                    For I As Integer = 0 To Me.rptItemSelection.Items.Count - 1

                        _NewRowAdded = _CompAlterRepDetatadble.NewRow()
                        _slnonumber = _slnonumber + 1
                        _NewRowAdded("SLno") = _slnonumber
                        _NewRowAdded("ComponentCode") = DirectCast(_ReItemSele.Items(I).FindControl("hidComponentCode"), HtmlInputHidden).Value
                        _NewRowAdded("ComponentName") = DirectCast(_ReItemSele.Items(I).FindControl("hidComponentName"), HtmlInputHidden).Value
                        _NewRowAdded("TypeCode") = DirectCast(_ReItemSele.Items(I).FindControl("hidTypeCode"), HtmlInputHidden).Value
                        _NewRowAdded("TypeName") = DirectCast(_ReItemSele.Items(I).FindControl("hidTypeName"), HtmlInputHidden).Value
                        _NewRowAdded("BagNo") = DirectCast(_ReItemSele.Items(I).FindControl("hidBagNo"), HtmlInputHidden).Value
                        _NewRowAdded("UnformattedBagNo") = DirectCast(_ReItemSele.Items(I).FindControl("hidUnformattedBagNo"), HtmlInputHidden).Value
                        _NewRowAdded("RackCode") = DirectCast(_ReItemSele.Items(I).FindControl("hidRackCode"), HtmlInputHidden).Value
                        _NewRowAdded("RackName") = DirectCast(_ReItemSele.Items(I).FindControl("hidRackName"), HtmlInputHidden).Value
                        ' Val reads the leading numeric part of the text, so "120ml" becomes 120
                        ' and "abc" becomes 0.
                        _NewRowAdded("BloodVolume") = Val(DirectCast(_ReItemSele.Items(I).FindControl("hidComponentBloodVolume"), HtmlInputHidden).Value) ' formattedbloodvol can be pass further
                        _NewRowAdded("BloodPer") = Val(DirectCast(_ReItemSele.Items(I).FindControl("HidBloodPer"), HtmlInputHidden).Value)
                        _NewRowAdded("ExpiryDate") = DirectCast(_ReItemSele.Items(I).FindControl("hidExpiryDate"), HtmlInputHidden).Value
                        _NewRowAdded("ExpiryPeriodDays") = DirectCast(_ReItemSele.Items(I).FindControl("hidExpiryPeriodDays"), HtmlInputHidden).Value
                        _NewRowAdded("SegmentNo") = DirectCast(_ReItemSele.Items(I).FindControl("hidSegmentNo"), HtmlInputHidden).Value
                        _NewRowAdded("Remarks") = DirectCast(_ReItemSele.Items(I).FindControl("hidRemarks"), HtmlInputHidden).Value
                        _slnononenu = _NewRowAdded("SLno")
                        _CompAlterRepDetatadble.Rows.Add(_NewRowAdded)
                    Next
                    _ReItemSele = Nothing
                    Dim _RepControl1 As Control = Me.rptItemSelection.Controls(rptItemSelection.Controls.Count() - 1).Controls(0)
                    If _CompAlterRepDetatadble.Rows.Count() > 0 Then
                        ' In add mode, once rows exist, the footer segment must match the segment
                        ' of at least one existing row. For example, with existing rows on "S1",
                        ' entering "S2" is rejected. In edit mode (hdnMode "E") this check is
                        ' skipped.
                        If _CompAlterRepDetatadble.Select("SegmentNo='" & DirectCast(_RepControl1.FindControl("txtSegmentNo"), TextBox).Text & "'").Count() = 0 And Not hdnMode.Value = "E" Then
                            RunScript("ShowError('Warning','Segment should be same for this seperation');")
                            DirectCast(_RepControl1.FindControl("txtSegmentNo"), TextBox).Focus()
                            BloodBagValidation()
                            disabledefault()
                            Return
                        End If

                    End If
                    Dim _StorMode As String = hdnMode.Value
                    Dim _SubSlno As String = DirectCast(_RepControl1.FindControl("hidFootItemSlno"), HtmlInputHidden).Value
                    Dim _StorBagno As String = DirectCast(_RepControl1.FindControl("txtComponentBagNo"), TextBox).Text
                    ' When EditRow has put a row's SLno into hidFootItemSlno and the mode is "E",
                    ' that existing row is updated in place and the mode is cleared. Otherwise a
                    ' new row is built only if no row has the same bag number; a duplicate shows a
                    ' warning and stops.
                    If Not (_CompAlterRepDetatadble.Select("SLno='" & DirectCast(_RepControl1.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").Count() = 0) And hdnMode.Value = "E" Then
                        hdnMode.Value = ""
                        _NewRowAdded = _CompAlterRepDetatadble.Select("SLno='" & DirectCast(_RepControl1.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").FirstOrDefault()
                    Else
                        If _CompAlterRepDetatadble.Select(" BagNo='" & DirectCast(_RepControl1.FindControl("txtComponentBagNo"), TextBox).Text & "'").Count() = 0 Then
                            _NewRowAdded = _CompAlterRepDetatadble.NewRow()
                            _slnonumber = _slnonumber + 1
                            _NewRowAdded("SlNo") = _slnonumber
                        Else
                            RunScript("ShowError('Warning','Component already added');")
                            DirectCast(_RepControl1.FindControl("txtComponentName"), TextBox).Focus()
                            If DirectCast(_RepControl1.FindControl("txtComponentName"), TextBox).Text.Trim.ToUpper = "RBC" Then
                                RunScript("$('#rptItemSelection_txtTypeName').addClass('Mandatory');$('#rptItemSelection_txtTypeName').removeAttr('disabled');", True)
                                RunScript("$('#rptItemSelection_txtTypeName').attr('placeholder', 'Type');$('#rptItemSelection_txtTypeName').css('color', 'black');", True)
                            Else
                                disabledefault()
                            End If
                            Return
                        End If
                    End If
                    ' Codes come from the hidden companions of the footer text boxes, while the
                    ' names and other values come from the text boxes themselves. This row will be
                    ' shown with hidden inputs holding these same values.
                    _NewRowAdded("ComponentCode") = DirectCast(_RepControl1.FindControl("txtComponentNamehideList"), HtmlInputHidden).Value
                    _NewRowAdded("ComponentName") = DirectCast(_RepControl1.FindControl("txtComponentName"), TextBox).Text

                    _NewRowAdded("TypeCode") = DirectCast(_RepControl1.FindControl("txtTypeNamehideList"), HtmlInputHidden).Value
                    _NewRowAdded("TypeName") = DirectCast(_RepControl1.FindControl("txtTypeName"), TextBox).Text
                    _NewRowAdded("BagNo") = DirectCast(_RepControl1.FindControl("txtComponentBagNo"), TextBox).Text
                    _NewRowAdded("UnformattedBagNo") = DirectCast(_RepControl1.FindControl("txtUnformattedBagNohideList"), HtmlInputHidden).Value
                    _NewRowAdded("BloodVolume") = Val(DirectCast(_RepControl1.FindControl("txtComponentBloodVolume"), TextBox).Text)
                    _NewRowAdded("RackCode") = DirectCast(_RepControl1.FindControl("hidComponentRack"), HtmlInputHidden).Value
                    _NewRowAdded("RackName") = DirectCast(_RepControl1.FindControl("txtComponentRack"), TextBox).Text
                    _NewRowAdded("BloodPer") = Val(DirectCast(_RepControl1.FindControl("txtBloodPer"), TextBox).Text)
                    _NewRowAdded("ExpiryDate") = DirectCast(_RepControl1.FindControl("txtComponentExpiryDate"), TextBox).Text
                    _NewRowAdded("ExpiryPeriodDays") = DirectCast(_RepControl1.FindControl("hidExpiryDayVal"), HtmlInputHidden).Value
                    _NewRowAdded("SegmentNo") = DirectCast(_RepControl1.FindControl("txtSegmentNo"), TextBox).Text
                    _NewRowAdded("Remarks") = DirectCast(_RepControl1.FindControl("txtComponentRemarks"), TextBox).Text
                    _slnononenu = _NewRowAdded("SLno")
                    ' The row is appended only when no row has the same component name. A new FFP
                    ' entry next to an existing FFP row is therefore silently dropped. An edited
                    ' row is already in the table, so it is updated without being added again.
                    Dim _repCount As Integer = _CompAlterRepDetatadble.Select("ComponentName='" & DirectCast(_RepControl1.FindControl("txtComponentName"), TextBox).Text & "'").Count()
                    If _repCount = 0 Then
                        _CompAlterRepDetatadble.Rows.Add(_NewRowAdded)
                    End If
                    ' After rebinding, SetDatatable runs again on the client and the utilized
                    ' total is recomputed from the new rows, using the same rounding as
                    ' initializeData.
                    _CompAlterRepDetatadble.AcceptChanges()
                    rptItemSelection.DataSource = _CompAlterRepDetatadble
                    rptItemSelection.DataBind()
                    RunScript("SetDatatable();", True)
                    hidTotalBloodUtrilized.Value = "0"
                    Dim _TotalUtrilizedBloodQty As Integer = 0
                    For K As Integer = 0 To rptItemSelection.Items.Count - 1
                        _TotalUtrilizedBloodQty = Math.Round(Val(DirectCast(rptItemSelection.Items(K).FindControl("hidComponentBloodVolume"), HtmlInputHidden).Value))
                        If _TotalUtrilizedBloodQty > 0 Then
                            hidTotalBloodUtrilized.Value = Val(hidTotalBloodUtrilized.Value) + _TotalUtrilizedBloodQty
                        End If
                    Next
                    ViewState("Added") = "Y"
                    ' Focus returns to the footer component name, and a click on it is triggered
                    ' on the client so the next entry can start at once.
                    Me.rptItemSelection.Controls(Me.rptItemSelection.Controls.Count - 1).Controls(0).FindControl("txtComponentName").Focus()
                    RunScript("$('#rptItemSelection_txtComponentName').click();")
                    ' In edit mode, the header inputs are disabled again and the dictionary panel
                    ' is hidden, because a postback reverts client-side changes.
                    If Session("statusBaseControl").ToString() = "disabled" Then
                        RunScript("$('#txtProcessedDate').attr('disabled', 'disabled');", True)
                        RunScript("$('#txtProcessedBy').attr('disabled', 'disabled');", True)
                        RunScript("$('#divDictionary').hide();", True)
                    End If
                    _RepControl1 = Nothing

                ' CommandArgument holds the SLno of the clicked row. Every other row is copied in
                ' order and renumbered, so deleting row 2 of rows 1, 2, 3 leaves rows 1 and 2,
                ' where the new 2 is the old 3. The total is then recomputed.
                Case "DeleteRow":
                    Dim _DisplayReItemSele As Repeater = Me.rptItemSelection
                    _CompAlterRepDetatadble.Clear()
                    For z As Integer = 0 To Me.rptItemSelection.Items.Count - 1
                        If e.CommandArgument <> DirectCast(_DisplayReItemSele.Items(z).FindControl("hidSLno"), HtmlInputHidden).Value Then
                            _NewRowAdded = _CompAlterRepDetatadble.NewRow()
                            _slnonumber = _slnonumber + 1
                            _NewRowAdded("SlNo") = _slnonumber
                            _NewRowAdded("ComponentCode") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidComponentCode"), HtmlInputHidden).Value
                            _NewRowAdded("ComponentName") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidComponentName"), HtmlInputHidden).Value
                            _NewRowAdded("TypeCode") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidTypeCode"), HtmlInputHidden).Value
                            _NewRowAdded("TypeName") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidTypeName"), HtmlInputHidden).Value
                            _NewRowAdded("BagNo") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidBagNo"), HtmlInputHidden).Value
                            _NewRowAdded("UnformattedBagNo") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidUnformattedBagNo"), HtmlInputHidden).Value
                            _NewRowAdded("RackCode") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidRackCode"), HtmlInputHidden).Value
                            _NewRowAdded("RackName") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidRackName"), HtmlInputHidden).Value
                            _NewRowAdded("BloodVolume") = Val(DirectCast(_DisplayReItemSele.Items(z).FindControl("hidComponentBloodVolume"), HtmlInputHidden).Value)
                            _NewRowAdded("BloodPer") = Val(DirectCast(_DisplayReItemSele.Items(z).FindControl("HidBloodPer"), HtmlInputHidden).Value)
                            _NewRowAdded("ExpiryDate") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidExpiryDate"), HtmlInputHidden).Value
                            _NewRowAdded("ExpiryPeriodDays") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidExpiryPeriodDays"), HtmlInputHidden).Value
                            _NewRowAdded("Remarks") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidRemarks"), HtmlInputHidden).Value
                            _NewRowAdded("SegmentNo") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidSegmentNo"), HtmlInputHidden).Value
                            _CompAlterRepDetatadble.Rows.Add(_NewRowAdded)
                        End If
                    Next
                    _DisplayReItemSele = Nothing
                    _CompAlterRepDetatadble.AcceptChanges()
                    rptItemSelection.DataSource = _CompAlterRepDetatadble
                    rptItemSelection.DataBind()
                    hidTotalBloodUtrilized.Value = "0"
                    Dim _TotalUtrilizedBloodQty As Integer = 0
                    For K As Integer = 0 To rptItemSelection.Items.Count - 1
                        _TotalUtrilizedBloodQty = Math.Round(Val(DirectCast(rptItemSelection.Items(K).FindControl("hidComponentBloodVolume"), HtmlInputHidden).Value))
                        If _TotalUtrilizedBloodQty > 0 Then
                            hidTotalBloodUtrilized.Value = Val(hidTotalBloodUtrilized.Value) + _TotalUtrilizedBloodQty
                        End If
                    Next
                ' Sets hdnMode to "E" and copies the chosen row into the footer, including its
                ' SLno in hidFootItemSlno. The row stays in the list unchanged until the next
                ' AddRow replaces it in place.
                Case "EditRow":
                    hdnMode.Value = "E"
                    Dim _DisplayReItemSele As Repeater = Me.rptItemSelection
                    _CompAlterRepDetatadble.Clear()
                    For z As Integer = 0 To Me.rptItemSelection.Items.Count - 1
                        If e.CommandArgument = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidSLno"), HtmlInputHidden).Value Then
                            Dim _RepControl As Control = Me.rptItemSelection.Controls(Me.rptItemSelection.Controls.Count() - 1).Controls(0)
                            DirectCast(_RepControl.FindControl("txtComponentNameactiveList"), HtmlInputHidden).Value = DirectCast(rptItemSelection.Items(z).FindControl("hidComponentName"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtComponentName"), TextBox).Text = DirectCast(rptItemSelection.Items(z).FindControl("hidComponentName"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtComponentNamehideList"), HtmlInputHidden).Value = DirectCast(rptItemSelection.Items(z).FindControl("hidComponentCode"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtTypeNameactiveList"), HtmlInputHidden).Value = DirectCast(rptItemSelection.Items(z).FindControl("hidTypeName"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtTypeName"), TextBox).Text = DirectCast(rptItemSelection.Items(z).FindControl("hidTypeName"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtTypeNamehideList"), HtmlInputHidden).Value = DirectCast(rptItemSelection.Items(z).FindControl("hidTypeCode"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtComponentBagNo"), TextBox).Text = DirectCast(rptItemSelection.Items(z).FindControl("hidBagNo"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtUnformattedBagNohideList"), HtmlInputHidden).Value = DirectCast(rptItemSelection.Items(z).FindControl("hidUnformattedBagNo"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtComponentRack"), TextBox).Text = DirectCast(rptItemSelection.Items(z).FindControl("hidRackName"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("hidComponentRack"), HtmlInputHidden).Value = DirectCast(rptItemSelection.Items(z).FindControl("hidRackCode"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtComponentBloodVolume"), TextBox).Text = DirectCast(rptItemSelection.Items(z).FindControl("hidComponentBloodVolume"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtBloodPer"), TextBox).Text = DirectCast(rptItemSelection.Items(z).FindControl("HidBloodPer"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtComponentExpiryDate"), TextBox).Text = DirectCast(rptItemSelection.Items(z).FindControl("hidExpiryDate"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("hidExpiryDayVal"), HtmlInputHidden).Value = DirectCast(rptItemSelection.Items(z).FindControl("hidExpiryPeriodDays"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("hidFootItemSlno"), HtmlInputHidden).Value = DirectCast(rptItemSelection.Items(z).FindControl("hidSLno"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtSegmentNo"), TextBox).Text = DirectCast(rptItemSelection.Items(z).FindControl("hidSegmentNo"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("hidSegmentNo"), HtmlInputHidden).Value = DirectCast(rptItemSelection.Items(z).FindControl("hidSegmentNo"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtComponentRemarks"), TextBox).Text = DirectCast(rptItemSelection.Items(z).FindControl("hidRemarks"), HtmlInputHidden).Value

                        End If
                    Next
                    _DisplayReItemSele = Nothing
                    ' disablcontrol reflects the session flag read at the start of this handler.
                    If disablcontrol Then
                        RunScript("$('#txtProcessedDate').attr('disabled', 'disabled');", True)
                        RunScript("$('#txtProcessedBy').attr('disabled', 'disabled');", True)
                        RunScript("$('#divDictionary').hide();", True)
                    End If
                    ' Re-enables and marks the Type input when the loaded component is RBC, then
                    ' focuses the component name after the DOM is ready.
                    If DirectCast(rptItemSelection.Controls(Me.rptItemSelection.Controls.Count - 1).Controls(0).FindControl("txtComponentName"), TextBox).Text.Trim.ToUpper = "RBC" Then
                        RunScript("$('#rptItemSelection_txtTypeName').addClass('Mandatory');$('#rptItemSelection_txtTypeName').removeAttr('disabled');", True)
                        RunScript("$('#rptItemSelection_txtTypeName').attr('placeholder', 'Type');$('#rptItemSelection_txtTypeName').css('color', 'black');", True)
                    End If
                    RunScript("$('#rptItemSelection_txtComponentName').focus();", True)
                ' Blanks the visible footer inputs only. Hidden code values, hidFootItemSlno and
                ' hdnMode keep whatever they held.
                Case "ClearRow":
                    Dim _RepControl As Control = Me.rptItemSelection.Controls(rptItemSelection.Controls.Count() - 1).Controls(0)
                    DirectCast(_RepControl.FindControl("txtComponentName"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtTypeName"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtComponentBagNo"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtComponentBloodVolume"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtBloodPer"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtComponentExpiryDate"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtSegmentNo"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtComponentRack"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtComponentRemarks"), TextBox).Text = ""
            End Select
            ' Runs after every command that did not return early, so the bag-number input keeps
            ' its mode after the postback.
            BloodBagValidation()
        Catch ex As Exception
            ' The exception text is encoded as a JavaScript string before being put inside
            ' ShowError, so quotes in the message cannot end the script literal.
            RunScript("ShowError('Warning','" & HttpUtility.JavaScriptStringEncode(ex.Message) & "');")
            Dim _Genfuncrtions As New GenFunction
            _Genfuncrtions.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the separation. Any pending footer entry is added first, then the header is validated.
    ''' If no infection is ticked, the components are saved; if any are ticked, the bleeding is
    ''' marked inactive.
    ''' </summary>
    Protected Sub btnRegistration_ServerClick(sender As Object, e As EventArgs) Handles btnRegistration.ServerClick
        Dim IsSuccessOrFailure As Boolean
        Dim _TotalUtrilizedBloodQty As Integer

        Dim _BloodComponentHeaderDTO As BloodBankComponentSeperationHEADERDto
        Try
            ' When the footer has a component name, a click on the footer's imgAdd is simulated by
            ' building its command arguments and calling ItemCommand directly. If that add is
            ' rejected, its warning is shown but saving still continues with the rows already
            ' listed.
            If DirectCast(Me.rptItemSelection.Controls(rptItemSelection.Controls.Count() - 1).Controls(0).FindControl("txtComponentName"), TextBox).Text <> "" Then
                Dim _ImgAdd = DirectCast(Me.rptItemSelection.Controls(rptItemSelection.Controls.Count() - 1).Controls(0).FindControl("imgAdd"), ImageButton)
                Dim _argsImage = New CommandEventArgs(_ImgAdd.CommandName, _ImgAdd.CommandArgument)
                Dim _argsEventArgs = New RepeaterCommandEventArgs(rptItemSelection.Controls(rptItemSelection.Controls.Count() - 1), _ImgAdd, _argsImage)
                rptItemSelection_ItemCommand(_ImgAdd, _argsEventArgs)
            End If
            ' validateMandatoryData returns True when a check fails, and it has already shown the
            ' warning. In edit mode, the header inputs are disabled again before returning.
            If validateMandatoryData() Then
                If Session("statusBaseControl").ToString() = "disabled" Then
                    RunScript("$('#txtProcessedDate').attr('disabled', 'disabled');", True)
                    RunScript("$('#txtProcessedBy').attr('disabled', 'disabled');", True)
                    RunScript("$('#divDictionary').hide();", True)
                End If
                Return
            End If
            Dim _choseninfections As Integer = 0
            Dim _BloodInfectionsDTO As New BloodBankBloodInfectionsDto()
            Dim _BloodInfectionameDTO As New BloodInfectionamesDTO()
            Dim _BloodNames As New List(Of BloodInfectionamesDTO)
            Dim _DatesValidationArray(10) As String
            ' With hdnparam "N", each ticked infection code among the fixed set turns on one flag
            ' of the infection DTO. In any other mode, each ticked code is added to InfectNames.
            ' In both modes every tick is counted.
            For w As Integer = 0 To ChkInfections.Items.Count - 1
                If ChkInfections.Items(w).Selected = True Then

                    If hdnparam.Value.Trim = "N" Then

                        _choseninfections += 1

                        If ChkInfections.Items(w).Value = "H003" Then

                            _BloodInfectionsDTO.AbnormalHb = "Y"

                        ElseIf ChkInfections.Items(w).Value = "A001" Then
                            _BloodInfectionsDTO.AntiHiv = "Y"


                        ElseIf ChkInfections.Items(w).Value = "H001" Then
                            _BloodInfectionsDTO.HBSAG = "Y"

                        ElseIf ChkInfections.Items(w).Value = "H002" Then
                            _BloodInfectionsDTO.HCV = "Y"

                        ElseIf ChkInfections.Items(w).Value = "B001" Then
                            _BloodInfectionsDTO.HIGHLOWBP = "Y"

                        ElseIf ChkInfections.Items(w).Value = "I001" Then
                            _BloodInfectionsDTO.IRREGUD_ANTIB = "Y"

                        ElseIf ChkInfections.Items(w).Value = "M001" Then
                            _BloodInfectionsDTO.MP = "Y"

                        ElseIf ChkInfections.Items(w).Value = "S001" Then
                            _BloodInfectionsDTO.SURGICAL_CAUSE = "Y"
                        ElseIf ChkInfections.Items(w).Value = "V001" Then
                            _BloodInfectionsDTO.VDRL = "Y"
                        End If
                    Else
                        _choseninfections += 1

                        _BloodInfectionameDTO = New BloodInfectionamesDTO()
                        _BloodInfectionameDTO.BIC_CODE = ChkInfections.Items(w).Value
                        _BloodNames.Add(_BloodInfectionameDTO)
                    End If

                End If
            Next


            _BloodInfectionsDTO.InfectNames = _BloodNames
            IsSuccessOrFailure = False
            Dim _bloodbankBlL As New BloodBankBLL()
            ' No ticked infections means the components are saved. One or more ticked infections
            ' skips the components entirely and marks the bleeding inactive further down.
            If _choseninfections <= 0 Then
                _BloodComponentHeaderDTO = New BloodBankComponentSeperationHEADERDto()
                Dim _ComponentSeperationDETAILDto As BloodBankComponentSeperationDETAILDto
                Dim _ComponentSeperationSubDETAILDto As BloodBankComponentSeperationDETAILDto
                Dim _ComponentSeperationDETAILList As New List(Of BloodBankComponentSeperationDETAILDto)
                Dim _ComponentSeperationSubDETAILList As New List(Of BloodBankComponentSeperationDETAILDto)
                Dim _GenFun As New GenFunction
                Dim _temptable As New DataTable
                Dim currentDate As Date = Nothing
                ' An empty processed date leaves currentDate at the default Date value.
                ' validateMandatoryData has already rejected an empty date, so in practice a
                ' failed parse is what raises the exception here.
                If txtProcessedDate.Value <> "" Then
                    If Not _GenFun.ConvertToDate(txtProcessedDate.Value, currentDate, "dd/MM/yyyy") Then
                        Throw New Exception("Invalid Process Date")
                    End If
                End If
                ' Val turns the bleeding code text into a number, so "1203" becomes 1203 and text
                ' without a leading number becomes 0.
                _BloodComponentHeaderDTO.BleedCode = Val(txtBleededCode.Value.Trim())
                _BloodComponentHeaderDTO.ProcessCode = Nothing
                _BloodComponentHeaderDTO.ProcessDate = currentDate
                _BloodComponentHeaderDTO.ProcessBy = hidBleededBy.Value.Trim()
                _BloodComponentHeaderDTO.UserCode = Session("UserCode")
                _BloodComponentHeaderDTO.LotNo = txtLotNo.Value

                ' SelectedIndex 0 is the "--Select--" entry inserted by the loaders. With neither
                ' chosen, all three fields are Nothing; with a group only, only its name is sent;
                ' with both, the name and RH type are sent. validateMandatoryData requires both,
                ' so in practice only the last branch runs.
                If DRPbloodGroups.SelectedIndex = 0 AndAlso DRPBloodPolarity.SelectedIndex = 0 Then
                    _BloodComponentHeaderDTO.NameBloodGroup = Nothing
                    _BloodComponentHeaderDTO.RHtypeBloodGroup = Nothing
                    _BloodComponentHeaderDTO.BloodGroup = Nothing
                ElseIf DRPbloodGroups.SelectedIndex <> 0 AndAlso DRPBloodPolarity.SelectedIndex = 0 Then
                    _BloodComponentHeaderDTO.NameBloodGroup = DRPbloodGroups.SelectedItem.Text.Trim
                    _BloodComponentHeaderDTO.RHtypeBloodGroup = Nothing
                    _BloodComponentHeaderDTO.BloodGroup = Nothing
                ElseIf DRPbloodGroups.SelectedIndex <> 0 AndAlso DRPBloodPolarity.SelectedIndex <> 0 Then
                    _BloodComponentHeaderDTO.NameBloodGroup = DRPbloodGroups.SelectedItem.Text.Trim
                    _BloodComponentHeaderDTO.RHtypeBloodGroup = DRPBloodPolarity.SelectedValue
                End If
                Dim _ReItemSele As Repeater = Me.rptItemSelection
                ' Each bound row becomes one detail DTO with a 1-based SortOrder. Type is sent
                ' only for RBC. BagNo takes the unformatted number and FinalBagNo takes the
                ' displayed one.
                For I As Integer = 0 To Me.rptItemSelection.Items.Count - 1

                    _ComponentSeperationDETAILDto = New BloodBankComponentSeperationDETAILDto
                    _ComponentSeperationDETAILDto.HeaderCode = Nothing
                    _ComponentSeperationDETAILDto.SortOrder = I + 1
                    _ComponentSeperationDETAILDto.Component = DirectCast(_ReItemSele.Items(I).FindControl("hidComponentCode"), HtmlInputHidden).Value
                    If DirectCast(_ReItemSele.Items(I).FindControl("hidComponentName"), HtmlInputHidden).Value.Trim.ToUpper = "RBC" Then
                        _ComponentSeperationDETAILDto.Type = DirectCast(_ReItemSele.Items(I).FindControl("hidTypeCode"), HtmlInputHidden).Value
                    Else
                        _ComponentSeperationDETAILDto.Type = Nothing
                    End If
                    _ComponentSeperationDETAILDto.BagNo = DirectCast(_ReItemSele.Items(I).FindControl("hidUnformattedBagNo"), HtmlInputHidden).Value
                    _ComponentSeperationDETAILDto.FinalBagNo = DirectCast(_ReItemSele.Items(I).FindControl("hidBagNo"), HtmlInputHidden).Value
                    ' Adding a Val result to the Integer total converts each intermediate sum back
                    ' to Integer, rounding ties to even. For example, 0 + 150.5 gives 150, then
                    ' 150 + 200.5 = 350.5 gives 350.
                    _TotalUtrilizedBloodQty = _TotalUtrilizedBloodQty + Val(DirectCast(_ReItemSele.Items(I).FindControl("hidComponentBloodVolume"), HtmlInputHidden).Value)
                    _ComponentSeperationDETAILDto.BloodVolume = Val(DirectCast(_ReItemSele.Items(I).FindControl("hidComponentBloodVolume"), HtmlInputHidden).Value) 'formattedbloodvol can be pass further
                    _ComponentSeperationDETAILDto.BloodPer = Val(DirectCast(_ReItemSele.Items(I).FindControl("HidBloodPer"), HtmlInputHidden).Value)
                    currentDate = Nothing
                    ' A blank expiry leaves the default Date; text that does not parse as
                    ' day/month/year aborts the save with an exception.
                    If DirectCast(_ReItemSele.Items(I).FindControl("hidExpiryDate"), HtmlInputHidden).Value.Trim <> "" Then
                        If Not _GenFun.ConvertToDate(DirectCast(_ReItemSele.Items(I).FindControl("hidExpiryDate"), HtmlInputHidden).Value.Trim, currentDate, "dd/MM/yyyy") Then
                            Throw New Exception("Invalid Componet Expiry Date")
                        End If
                    End If
                    _ComponentSeperationDETAILDto.ExpiryDate = currentDate
                    _ComponentSeperationDETAILDto.ExpiryPeriodDays = DirectCast(_ReItemSele.Items(I).FindControl("hidExpiryPeriodDays"), HtmlInputHidden).Value
                    _ComponentSeperationDETAILDto.Remarks = DirectCast(_ReItemSele.Items(I).FindControl("hidRemarks"), HtmlInputHidden).Value
                    _ComponentSeperationDETAILDto.Rack = DirectCast(_ReItemSele.Items(I).FindControl("hidRackCode"), HtmlInputHidden).Value
                    _ComponentSeperationDETAILDto.SegmentNo = DirectCast(_ReItemSele.Items(I).FindControl("hidSegmentNo"), HtmlInputHidden).Value
                    _ComponentSeperationDETAILDto.LotNo = txtLotNo.Value

                    ' The bleeded date is parsed with a pattern that includes time and AM/PM,
                    ' while initializeData writes this field as day/month/year only. The success
                    ' flag is not checked here, unlike the expiry dates.
                    _GenFun.ConvertToDate(txtBleededDate.Value.ToString.Trim(), _ComponentSeperationDETAILDto.BleededDate, "dd/MM/yyyy hh:mm:ss tt")
                    _ComponentSeperationDETAILList.Add(_ComponentSeperationDETAILDto)

                    ' Rows in the child repeater become a new SeperatedComponentList on the parent
                    ' detail. Each carries the parent's component code as RootComponentCode, and
                    ' its SortOrder restarts at 1 for each parent.
                    Dim rptclht As Repeater = DirectCast(_ReItemSele.Items(I).FindControl("rptr_CompAlter"), Repeater)
                    If rptclht.Items.Count > 0 Then
                        _ComponentSeperationSubDETAILList = New List(Of BloodBankComponentSeperationDETAILDto)
                        Dim _innerRptrSele As Repeater = rptclht
                        For ut As Integer = 0 To rptclht.Items.Count - 1
                            _ComponentSeperationSubDETAILDto = New BloodBankComponentSeperationDETAILDto
                            _ComponentSeperationSubDETAILDto.HeaderCode = Nothing
                            _ComponentSeperationSubDETAILDto.SortOrder = ut + 1
                            _ComponentSeperationSubDETAILDto.RootComponentCode = DirectCast(_ReItemSele.Items(I).FindControl("hidComponentCode"), HtmlInputHidden).Value

                            _ComponentSeperationSubDETAILDto.Component = DirectCast(_innerRptrSele.Items(ut).FindControl("hidComponentCode"), HtmlInputHidden).Value
                            If DirectCast(_innerRptrSele.Items(ut).FindControl("hidComponentName"), HtmlInputHidden).Value.Trim.ToUpper = "RBC" Then
                                _ComponentSeperationSubDETAILDto.Type = DirectCast(_innerRptrSele.Items(ut).FindControl("hidTypeCode"), HtmlInputHidden).Value
                            Else
                                _ComponentSeperationSubDETAILDto.Type = Nothing
                            End If
                            _ComponentSeperationSubDETAILDto.BagNo = DirectCast(_innerRptrSele.Items(ut).FindControl("hidUnformattedBagNo"), HtmlInputHidden).Value
                            _ComponentSeperationSubDETAILDto.FinalBagNo = DirectCast(_innerRptrSele.Items(ut).FindControl("hidBagNo"), HtmlInputHidden).Value
                            _ComponentSeperationSubDETAILDto.BloodVolume = Val(DirectCast(_innerRptrSele.Items(ut).FindControl("hidComponentBloodVolume"), HtmlInputHidden).Value) 'formattedbloodvol can be pass further
                            _ComponentSeperationSubDETAILDto.BloodPer = Val(DirectCast(_innerRptrSele.Items(ut).FindControl("HidBloodPer"), HtmlInputHidden).Value)
                            currentDate = Nothing
                            If DirectCast(_innerRptrSele.Items(ut).FindControl("hidExpiryDate"), HtmlInputHidden).Value.Trim <> "" Then
                                If Not _GenFun.ConvertToDate(DirectCast(_innerRptrSele.Items(ut).FindControl("hidExpiryDate"), HtmlInputHidden).Value.Trim, currentDate, "dd/MM/yyyy") Then
                                    Throw New Exception("Invalid Componet Expiry Date")
                                End If
                            End If
                            _ComponentSeperationSubDETAILDto.ExpiryDate = currentDate
                            _ComponentSeperationSubDETAILDto.ExpiryPeriodDays = DirectCast(_innerRptrSele.Items(ut).FindControl("hidExpiryPeriodDays"), HtmlInputHidden).Value
                            _ComponentSeperationSubDETAILDto.Remarks = DirectCast(_innerRptrSele.Items(ut).FindControl("hidRemarks"), HtmlInputHidden).Value
                            _ComponentSeperationSubDETAILDto.Rack = DirectCast(_innerRptrSele.Items(ut).FindControl("hidRackCode"), HtmlInputHidden).Value
                            _ComponentSeperationSubDETAILDto.SegmentNo = DirectCast(_innerRptrSele.Items(ut).FindControl("hidSegmentNo"), HtmlInputHidden).Value
                            _ComponentSeperationSubDETAILDto.LotNo = txtLotNo.Value

                            _GenFun.ConvertToDate(txtBleededDate.Value.ToString.Trim(), _ComponentSeperationSubDETAILDto.BleededDate, "dd/MM/yyyy hh:mm:ss tt")
                            _ComponentSeperationSubDETAILList.Add(_ComponentSeperationSubDETAILDto)
                        Next
                        _ComponentSeperationDETAILDto.SeperatedComponentList = _ComponentSeperationSubDETAILList
                    End If
                Next
                _ReItemSele = Nothing
                _BloodComponentHeaderDTO.ComponentList = _ComponentSeperationDETAILList

                ' The save is refused when the components need more than the bag holds. For
                ' example, a 450 bag with 200 + 260 = 460 is rejected. This Return still runs the
                ' Finally block, which re-enables the save button.
                If _TotalUtrilizedBloodQty > Val(txtBloodVolume.Value) Then
                    IsSuccessOrFailure = False
                    RunScript("ShowError('Warning','Total blood volume of components cannot be greater than actual volume');")
                    Return
                End If
                ' The save button is disabled on the client while the save runs. A non-empty
                ' hidEditval is passed so the BLL receives the edit marker; the other arguments
                ' are passed as they stand.
                If rptItemSelection.Items.Count > 0 Then
                    RunScript("$('#btnRegistration').attr('disabled', 'disabled');", False)
                    If hidEditval.Value.Trim.Length > 0 Then
                        IsSuccessOrFailure = _bloodbankBlL.InsertBloodComponentsSeperated(_BloodComponentHeaderDTO, hidEditval.Value.Trim, "NS", False, "", "", False, Trim(Session("HoCode")))
                    Else
                        IsSuccessOrFailure = _bloodbankBlL.InsertBloodComponentsSeperated(_BloodComponentHeaderDTO, "", "NS", False, "", "", False, Trim(Session("HoCode")))
                    End If
                Else
                    IsSuccessOrFailure = False
                    RunScript("ShowError('Warning','No components added to save');")
                End If
            Else
                ' The infection path needs a bleeding code. It sends the infection DTO, either as
                ' flags or as a list of codes, to mark the bleeding inactive.
                If Len(txtBleededCode.Value) > 0 Then
                    RunScript("$('#btnRegistration').attr('disabled', 'disabled');", False)
                    IsSuccessOrFailure = _bloodbankBlL.UpdateBleedingAsInactive(txtBleededCode.Value.Trim(), _BloodInfectionsDTO, Trim(Session("HoCode")))
                Else
                    RunScript("ShowError('Warning','Bleeded code not found');")
                    RunScript("$('#btnRegistration').removeAttr('disabled');", False)
                    ' Exit Sub inside the Try still runs the Finally block.
                    Exit Sub
                End If

            End If
            ' On success, a message is shown and the close button is clicked after the DOM is
            ' ready. On failure, a generic error is shown and the button is enabled again.
            If IsSuccessOrFailure = True Then
                RunScript("ShowSuccess();", False)
                RunScript("$('#btnRegClose').click();", True)
            Else
                RunScript("ShowError('Warning','Sorry, Unable to save...Something went wrong');", False)
                RunScript("$('#btnRegistration').removeAttr('disabled');", False)
            End If
        Catch ex As Exception
            RunScript("ShowError('Error','" & HttpUtility.JavaScriptStringEncode(ex.Message) & "');")
            Dim _Genfuncrtions As New GenFunction
            _Genfuncrtions.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        Finally
            ' Registered on every path, including the early returns, so the save button is never
            ' left disabled by a script from this request.
            RunScript("$('#btnRegistration').removeAttr('disabled');", False)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True on the first failed check, not False. When any infection is ticked, each
    ''' failure also hides the component area and shows the rejection section, so the infection view
    ''' survives the postback. An exception is logged and returns False, which lets the save go
    ''' ahead.
    ''' </summary>
    Function validateMandatoryData() As Boolean
        Try
            Dim errorstate As Boolean = False
            Dim slectedCheckboxCount As Integer = 0
            For w As Integer = 0 To ChkInfections.Items.Count - 1
                If ChkInfections.Items(w).Selected = True Then

                    slectedCheckboxCount += 1
                End If
            Next
            If txtProcessedBy.Value = "" Then
                RunScript("ShowError('Warning','Processed By cannot be blank');")
                txtProcessedBy.Focus()
                errorstate = True
                If slectedCheckboxCount > 0 Then
                    RunScript("$('#divItemSelection').hide();", True)
                    RunScript("$('#LBLrejection').css('visibility', 'visible');", True)
                    RunScript(" $('#updPanel1').css('height', '93%');", True)
                    RunScript(" $('#rejection').show();", True)
                End If
                Return errorstate
            End If
            If txtProcessedDate.Value = "" Then
                RunScript("ShowError('Warning','Processed Date cannot be blank');")
                txtProcessedDate.Focus()
                errorstate = True
                If slectedCheckboxCount > 0 Then
                    RunScript("$('#divItemSelection').hide();", True)
                    RunScript("$('#LBLrejection').css('visibility', 'visible');", True)
                    RunScript(" $('#updPanel1').css('height', '93%');", True)
                    RunScript(" $('#rejection').show();", True)
                End If
                Return errorstate
            End If
            If DRPbloodGroups.SelectedIndex = 0 Then
                RunScript("ShowError('Warning','Please select blood group');")
                txtProcessedDate.Focus()
                errorstate = True
                If slectedCheckboxCount > 0 Then
                    RunScript("$('#divItemSelection').hide();", True)
                    RunScript("$('#LBLrejection').css('visibility', 'visible');", True)
                    RunScript(" $('#updPanel1').css('height', '93%');", True)
                    RunScript(" $('#rejection').show();", True)
                End If
                Return errorstate
            End If
            If DRPBloodPolarity.SelectedIndex = 0 Then
                RunScript("ShowError('Warning','Please select RH Typing');")
                txtProcessedDate.Focus()
                errorstate = True
                If slectedCheckboxCount > 0 Then
                    RunScript("$('#divItemSelection').hide();", True)
                    RunScript("$('#LBLrejection').css('visibility', 'visible');", True)
                    RunScript(" $('#updPanel1').css('height', '93%');", True)
                    RunScript(" $('#rejection').show();", True)
                End If
                Return errorstate
            End If
            ' Repeats the Page_Load expiry check at save time. A bag whose expiry date is before
            ' today cannot be saved, even when the page was opened before it expired.
            If txtExpiryDate.Value <> "" Then
                Dim genfunc As New GenFunction()
                Dim _fromdate As Date = Nothing
                If Not genfunc.ConvertToDate(txtExpiryDate.Value.Trim(), _fromdate, "dd/MM/yyyy") Then
                    RunScript("ShowError('Warning','Invalid whole blood expiry date');")
                    errorstate = True
                    If slectedCheckboxCount > 0 Then
                        RunScript("$('#divItemSelection').hide();", True)
                        RunScript("$('#LBLrejection').css('visibility', 'visible');", True)
                        RunScript(" $('#updPanel1').css('height', '93%');", True)
                        RunScript(" $('#rejection').show();", True)
                    End If
                    Return errorstate
                End If
                If _fromdate < Now.Date Then
                    RunScript("ShowError('Warning','Whole blood bag expired, Cannot be proceed');")
                    txtProcessedDate.Focus()
                    errorstate = True
                    If slectedCheckboxCount > 0 Then
                        RunScript("$('#divItemSelection').hide();", True)
                        RunScript("$('#LBLrejection').css('visibility', 'visible');", True)
                        RunScript(" $('#updPanel1').css('height', '93%');", True)
                        RunScript(" $('#rejection').show();", True)
                    End If
                    Return errorstate
                End If

            End If
            ' At least one component row or one ticked infection is needed; with neither, there is
            ' nothing to save.
            If rptItemSelection.Items.Count <= 0 AndAlso slectedCheckboxCount <= 0 Then
                RunScript("ShowError('Warning','Cannot be proceed since Components not included');")
                errorstate = True

                Return errorstate
            End If
            Return errorstate
        Catch ex As Exception
            Dim _Genfuncrtions As New GenFunction
            _Genfuncrtions.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Runs initializeData again from the query string and server data, so unsaved rows are
    ''' discarded. It then puts the default segment back into the footer.
    ''' </summary>
    Protected Sub btnRegClear_ServerClick(sender As Object, e As EventArgs) Handles btnRegClear.ServerClick
        initializeData()
        setSegmentNo()
    End Sub
    ''' <summary>
    ''' Binds the infection checkboxes, sorted by name. With hdnparam "N", only the eight codes
    ''' listed in the filter are shown. CopyToDataTable throws when none of them is returned;
    ''' initializeData's handler only logs that.
    ''' </summary>
    Sub loadBloodInfections()
        Dim _LoadBloodInfections As New BloodBankBLL()
        Dim _Bloodinfectiondt As New DataTable
        Dim _GetInfectionsForSelection As DataTable
        Dim _DataView As New DataView
        _GetInfectionsForSelection = New DataTable
        _Bloodinfectiondt = _LoadBloodInfections.GetBloodInfections()
        If _Bloodinfectiondt.Rows.Count > 0 Then
            If hdnparam.Value.Trim = "N" Then
                _GetInfectionsForSelection = _Bloodinfectiondt.Select("[BIC_CODE] IN ('H003','A001','H001','H002','B001','I001','M001','V001')").CopyToDataTable()
                _DataView = _GetInfectionsForSelection.DefaultView
            Else
                _GetInfectionsForSelection = _Bloodinfectiondt
                _DataView = _Bloodinfectiondt.DefaultView
            End If
        End If
        _DataView.Sort = "BIC_Name asc"
        ChkInfections.Items.Clear()
        ChkInfections.DataSource = _DataView
        ChkInfections.DataTextField = "BIC_Name"
        ChkInfections.DataValueField = "BIC_Code"
        ChkInfections.DataBind()
    End Sub
    ''' <summary>
    ''' Copies the blood bank's infection-type setting into hdnparam. The value "N" selects the
    ''' fixed flag mode used by loadBloodInfections and btnRegistration_ServerClick.
    ''' </summary>
    Private Sub LoadParamInfection()
        Dim BloodBankBLL As New BloodBankBLL()
        Dim BloodBankDTO As New BloodBankParamSetingDTO()
        BloodBankDTO = BloodBankBLL.GetBloodBankParaMeterSettings(Trim(Session("HoCode")))
        hdnparam.Value = BloodBankDTO.Infectionstypes.Trim()
    End Sub
    ''' <summary>
    ''' Reads the default bag number mode and stores it upper-cased in hdnBagGenType. AUTO disables
    ''' the bag input and limits it to digits with at most 10 characters; TYPE1 and TYPE2 make it
    ''' editable free text. The comparisons use the trimmed value as returned, before upper-casing.
    ''' </summary>
    Sub BloodBagValidation()
        Dim _Bloodbag As New BloodBankBLL()
        Dim _bagmode As Object
        _bagmode = _Bloodbag.DefaultBagGenType()
        If Len(_bagmode.ToString().Trim()) > 0 Then
            Me.hdnBagGenType.Value = UCase(_bagmode.ToString().Trim())
            If _bagmode.ToString().Trim() = "AUTO" Then
                RunScript("$('span[id*=LBLbagno]').text(' (Automatic)');", True)
                RunScript("$('input[id*=txtComponentBagNo]').attr('disabled','disabled');", True)
                RunScript("$('input[id*=txtComponentBagNo]').attr('onkeypress','return NumbersOnly(event);');", True)
                RunScript("$('input[id*=txtComponentBagNo]').attr('maxlength','10');", True)
            ElseIf _bagmode.ToString().Trim() = "TYPE1" Then
                RunScript("$('span[id*=LBLbagno]').text(' (TYPE 1)');", True)
                RunScript("$('input[id*=txtComponentBagNo]').removeAttr('disabled');", True)
                RunScript("$('input[id*=txtComponentBagNo]').removeAttr('onkeypress');", True)
                RunScript("$('input[id*=txtComponentBagNo]').removeAttr('maxlength');", True)
            ElseIf _bagmode.ToString().Trim() = "TYPE2" Then
                RunScript("$('span[id*=LBLbagno]').text(' (TYPE 2)');", True)
                RunScript("$('input[id*=txtComponentBagNo]').removeAttr('disabled');", True)
                RunScript("$('input[id*=txtComponentBagNo]').removeAttr('onkeypress');", True)
                RunScript("$('input[id*=txtComponentBagNo]').removeAttr('maxlength');", True)
            End If
        Else
            Me.hdnBagGenType.Value = ""
        End If

    End Sub
    ''' <summary>
    ''' Copies hdnSegmentNo into the main footer's segment input on the client once the DOM is
    ''' ready. It does nothing when no default segment is known.
    ''' </summary>
    Sub setSegmentNo()
        If hdnSegmentNo.Value.Trim.Length > 0 Then
            RunScript("$('#rptItemSelection_txtSegmentNo').val($('#hdnSegmentNo').val())", True)
        End If
    End Sub
    ''' <summary>
    ''' Loads the mandatory-field list for module "BB" into ViewState, so AddRow can check the rack
    ''' rule on later postbacks. It also toggles the Mandatory class on the footer rack input. An
    ''' empty list clears the ViewState entry, and failures show an error and are logged.
    ''' </summary>
    Private Sub LoadMandatoryFields()
        Dim _GenFunc As New GenFunction()
        Try
            Dim _SettingsBLL As New SettingsBLL()
            Dim _MandatoryTable As DataTable = _SettingsBLL.GetMandatoryFieldsForModule("BB")
            If _MandatoryTable.Rows.Count > 0 Then
                Me.ViewState("Mandatory") = _MandatoryTable
                If _MandatoryTable.Select("[MDC_SCREEN]='ENTERBLEEDINGDETAILS' AND [MDC_FIELD]='BB_Rack'").Count() > 0 Then
                    _GenFunc.RunScript(Me, "$('#rptItemSelection_txtComponentRack').addClass('Mandatory');", True)
                Else
                    _GenFunc.RunScript(Me, "$('#rptItemSelection_txtComponentRack').removeClass('Mandatory');", True)
                End If
            Else
                Me.ViewState("Mandatory") = Nothing
                _GenFunc.RunScript(Me, "$('#rptItemSelection_txtComponentRack').removeClass('Mandatory');", True)
            End If
        Catch ex As Exception
            _GenFunc.RunScript(Me, "ShowError('Error','Failed to load mandatory fields !');", True)
            _GenFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' ItemCreated fires both when binding and when items are rebuilt from ViewState on a postback.
    ''' Attaching the child handlers here on every request is what lets a click inside a child
    ''' repeater reach _RptrAlterComponent_ItemCommand.
    ''' </summary>
    Protected Sub rptItemSelection_ItemCreated(ByVal sender As Object, ByVal e As RepeaterItemEventArgs) Handles rptItemSelection.ItemCreated
        Dim _Childrepeater As New Repeater()
        _Childrepeater = DirectCast(e.Item.FindControl("rptr_CompAlter"), Repeater)
        If _Childrepeater IsNot Nothing Then
            AddHandler _Childrepeater.ItemDataBound, AddressOf _RptrAlterComponent_ItemDataBound
            AddHandler _Childrepeater.ItemCommand, AddressOf _RptrAlterComponent_ItemCommand
        End If


    End Sub

    ''' <summary>
    ''' In the child repeater, a row whose hdnIstestdose is "True" gets the testdoseselected class
    ''' on its test-dose block; otherwise the block is hidden. Header and footer items are left
    ''' alone.
    ''' </summary>
    Private Sub _RptrAlterComponent_ItemDataBound(sender As Object, e As RepeaterItemEventArgs)
        Dim _GenFunctions As New GenFunction()
        Try
            If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
                Dim _IsTestDose As String = DirectCast(e.Item.FindControl("hdnIstestdose"), HtmlInputHidden).Value
                If _IsTestDose = "True" Then
                    Dim _DivItemTestDose As HtmlGenericControl = DirectCast(e.Item.FindControl("divItemTestDose"), HtmlGenericControl)
                    _DivItemTestDose.Attributes.Add("class", "testdoseselected")
                Else
                    DirectCast(e.Item.FindControl("divItemTestDose"), HtmlGenericControl).Style("display") = "none"
                End If
            End If
        Catch ex As Exception
            _GenFunctions.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Handles the same four commands as the main list, but for the child repeater that raised the
    ''' event (source). It uses hdnSubMode for edit state and caps the sub-component volume at
    ''' hdnBloodVol. ShowLastOpenedRow is run on each path so the expanded parent row stays open
    ''' after the postback.
    ''' </summary>
    Private Sub _RptrAlterComponent_ItemCommand(source As Object, e As RepeaterCommandEventArgs)
        Dim _GenFunctions As New GenFunction()
        Dim _Datatable As New DataTable()
        Dim _childRepeater As New Repeater()
        Dim _BloodBankBLL As New BloodBankBLL()
        Dim _NewRowAdded As DataRow
        Dim _slnonumber As Integer = 0
        Dim _slnononenu As Integer = 0
        Dim disablcontrol As Boolean = False
        Try
            _Datatable.Columns.Add("SLno")
            _Datatable.Columns.Add("ComponentName")
            _Datatable.Columns.Add("ComponentCode")
            _Datatable.Columns.Add("TypeName")
            _Datatable.Columns.Add("TypeCode")
            _Datatable.Columns.Add("BagNo")
            _Datatable.Columns.Add("UnformattedBagNo")
            ' BloodVolume is typed as Int32 so Compute can sum it as numbers further down; the
            ' other columns default to String.
            _Datatable.Columns.Add("BloodVolume", GetType(Int32))
            _Datatable.Columns.Add("BloodPer")
            _Datatable.Columns.Add("ExpiryDate")
            _Datatable.Columns.Add("ExpiryPeriodDays")
            _Datatable.Columns.Add("SegmentNo")
            _Datatable.Columns.Add("RackName")
            _Datatable.Columns.Add("RackCode")
            _Datatable.Columns.Add("Remarks")
            _childRepeater = DirectCast(source, Repeater)
            'Handle Events by CommandName
            Select Case e.CommandName
                Case "AddRow":
                    setSegmentNo()
                    Dim _RepControl As Control = _childRepeater.Controls(_childRepeater.Controls.Count() - 1).Controls(0)

                    If DirectCast(_RepControl.FindControl("txtComponentName"), TextBox).Text.Trim = "" Then
                        RunScript("ShowError('Warning','Component name cannot be blank');")
                        DirectCast(_RepControl.FindControl("txtComponentName"), TextBox).Focus()
                        BloodBagValidation()
                        disabledefault()
                        RunScript("ShowLastOpenedRow();", True)
                        Return
                    End If
                    If DirectCast(_RepControl.FindControl("txtComponentName"), TextBox).Text.Trim.ToUpper = "RBC" And DirectCast(_RepControl.FindControl("txtTypeName"), TextBox).Text = "" Then
                        RunScript("ShowError('Warning','Type cannot be blank if component is RBC');")
                        DirectCast(_RepControl.FindControl("txtTypeName"), TextBox).Focus()
                        BloodBagValidation()
                        RunScript("ShowLastOpenedRow();", True)
                        Return
                    End If
                    If DirectCast(_RepControl.FindControl("txtComponentBagNo"), TextBox).Text.Trim = "" Then
                        RunScript("ShowError('Warning','Bag # cannot be blank');")
                        DirectCast(_RepControl.FindControl("txtComponentBagNo"), TextBox).Focus()
                        BloodBagValidation()
                        disabledefault()
                        RunScript("ShowLastOpenedRow();", True)
                        Return
                    End If
                    Dim _ConfirmwhetherBagNumIsAlreadyexists As Object = _BloodBankBLL.ConfirmWhetherBagNumExists(DirectCast(_RepControl.FindControl("txtComponentBagNo"), TextBox).Text.Trim.ToUpper, "cb", Trim(Session("HoCode")))
                    If Len(_ConfirmwhetherBagNumIsAlreadyexists.ToString().Trim()) > 0 Then
                        If _ConfirmwhetherBagNumIsAlreadyexists.ToString.Trim = "Y" Then
                            If Val(hidEditval.Value) = 0 Then
                                RunScript("ShowError('Warning','Entered bag number already exists');")
                                DirectCast(_RepControl.FindControl("txtComponentBagNo"), TextBox).Focus()
                                BloodBagValidation()
                                disabledefault()
                                RunScript("ShowLastOpenedRow();", True)
                                Return
                            End If
                        End If
                    End If
                    If DirectCast(_RepControl.FindControl("txtSegmentNo"), TextBox).Text.Trim = "" Then
                        RunScript("ShowError('Warning','Segment number cannot be blank');")
                        DirectCast(_RepControl.FindControl("txtSegmentNo"), TextBox).Focus()
                        BloodBagValidation()
                        disabledefault()
                        RunScript("ShowLastOpenedRow();", True)
                        Return
                    End If
                    _ConfirmwhetherBagNumIsAlreadyexists = New Object
                    _ConfirmwhetherBagNumIsAlreadyexists = _BloodBankBLL.ConfirmWhetherSegementNumExists(DirectCast(_RepControl.FindControl("txtSegmentNo"), TextBox).Text.Trim.ToUpper, Trim(Session("HoCode")), Trim(txtBleededCode.Value))
                    If Len(_ConfirmwhetherBagNumIsAlreadyexists.ToString().Trim()) > 0 Then
                        If _ConfirmwhetherBagNumIsAlreadyexists.ToString.Trim = "Y" Then
                            If Val(hidEditval.Value) = 0 Then
                                RunScript("ShowError('Warning','Entered segment number already exists');")
                                DirectCast(_RepControl.FindControl("txtSegmentNo"), TextBox).Focus()
                                BloodBagValidation()
                                disabledefault()
                                RunScript("ShowLastOpenedRow();", True)
                                Return
                            End If
                        End If
                    End If
                    ' Same rack rule as the main list: the rack is required only when the
                    ' mandatory table has the ENTERBLEEDINGDETAILS/BB_Rack entry.
                    If DirectCast(_RepControl.FindControl("txtComponentRack"), TextBox).Text.Trim = "" Then
                        If Not IsNothing(ViewState("Mandatory")) Then
                            Dim _LoadMandatory As DataTable = DirectCast(ViewState("Mandatory"), DataTable)
                            If _LoadMandatory.Select("[MDC_SCREEN]='ENTERBLEEDINGDETAILS' AND [MDC_FIELD]='BB_Rack'").Count() > 0 Then
                                RunScript("ShowError('Warning','Rack cannot be blank');")
                                DirectCast(_RepControl.FindControl("txtComponentRack"), TextBox).Focus()
                                BloodBagValidation()
                                disabledefault()
                                RunScript("ShowLastOpenedRow();", True)
                                Return
                            End If
                        End If
                        LoadMandatoryFields()
                    End If
                    If DirectCast(_RepControl.FindControl("txtComponentBloodVolume"), TextBox).Text.Trim = "" Then
                        RunScript("ShowError('Warning','Blood volume cannot be blank');")
                        If DirectCast(_RepControl.FindControl("txtComponentName"), TextBox).Text.Trim.ToUpper = "RBC" Then
                            ' The client ids here are fixed to index 0, so these scripts act on
                            ' the child repeater of the first main row and click that row's
                            ' separation toggle.
                            RunScript("$('#rptItemSelection_rptr_CompAlter_0_txtTypeName').addClass('Mandatory');$('#rptItemSelection_rptr_CompAlter_0_txtTypeName').removeAttr('disabled');", True)
                            RunScript("$('#rptItemSelection_rptr_CompAlter_0_txtTypeName').attr('placeholder', 'Type');$('#rptItemSelection_rptr_CompAlter_0_txtTypeName').css('color', 'black');", True)
                        End If
                        RunScript("$('#rptItemSelection_imgSeperation_0').click();", False)
                        DirectCast(_RepControl.FindControl("txtComponentBloodVolume"), TextBox).Focus()
                        BloodBagValidation()
                        disabledefault()
                        RunScript("ShowLastOpenedRow();", True)
                        Return
                    End If
                    Dim _ReItemSele As Repeater = _childRepeater
                    _Datatable.Clear()
                    For I As Integer = 0 To _childRepeater.Items.Count - 1
                        _NewRowAdded = _Datatable.NewRow()
                        _slnonumber = _slnonumber + 1
                        _NewRowAdded("SLno") = _slnonumber
                        _NewRowAdded("ComponentCode") = DirectCast(_ReItemSele.Items(I).FindControl("hidComponentCode"), HtmlInputHidden).Value
                        _NewRowAdded("ComponentName") = DirectCast(_ReItemSele.Items(I).FindControl("hidComponentName"), HtmlInputHidden).Value
                        _NewRowAdded("TypeCode") = DirectCast(_ReItemSele.Items(I).FindControl("hidTypeCode"), HtmlInputHidden).Value
                        _NewRowAdded("TypeName") = DirectCast(_ReItemSele.Items(I).FindControl("hidTypeName"), HtmlInputHidden).Value
                        _NewRowAdded("BagNo") = DirectCast(_ReItemSele.Items(I).FindControl("hidBagNo"), HtmlInputHidden).Value
                        _NewRowAdded("UnformattedBagNo") = DirectCast(_ReItemSele.Items(I).FindControl("hidUnformattedBagNo"), HtmlInputHidden).Value
                        _NewRowAdded("RackCode") = DirectCast(_ReItemSele.Items(I).FindControl("hidRackCode"), HtmlInputHidden).Value
                        _NewRowAdded("RackName") = DirectCast(_ReItemSele.Items(I).FindControl("hidRackName"), HtmlInputHidden).Value
                        _NewRowAdded("BloodVolume") = Val(DirectCast(_ReItemSele.Items(I).FindControl("hidComponentBloodVolume"), HtmlInputHidden).Value) ' formattedbloodvol can be pass further
                        _NewRowAdded("BloodPer") = Val(DirectCast(_ReItemSele.Items(I).FindControl("HidBloodPer"), HtmlInputHidden).Value)
                        _NewRowAdded("ExpiryDate") = DirectCast(_ReItemSele.Items(I).FindControl("hidExpiryDate"), HtmlInputHidden).Value
                        _NewRowAdded("ExpiryPeriodDays") = DirectCast(_ReItemSele.Items(I).FindControl("hidExpiryPeriodDays"), HtmlInputHidden).Value
                        _NewRowAdded("SegmentNo") = DirectCast(_ReItemSele.Items(I).FindControl("hidSegmentNo"), HtmlInputHidden).Value
                        _NewRowAdded("Remarks") = DirectCast(_ReItemSele.Items(I).FindControl("hidRemarks"), HtmlInputHidden).Value
                        _slnononenu = _NewRowAdded("SLno")
                        _Datatable.Rows.Add(_NewRowAdded)
                    Next
                    _ReItemSele = Nothing
                    Dim _RepControl1 As Control = _childRepeater.Controls(_childRepeater.Controls.Count() - 1).Controls(0)
                    If _Datatable.Rows.Count() > 0 Then
                        ' Uses hdnSubMode, not hdnMode, so the child list's edit state is separate
                        ' from the main list's.
                        If _Datatable.Select("SegmentNo='" & DirectCast(_RepControl1.FindControl("txtSegmentNo"), TextBox).Text & "'").Count() = 0 And Not hdnSubMode.Value = "E" Then
                            RunScript("ShowError('Warning','Segment should be same for this seperation');")
                            DirectCast(_RepControl1.FindControl("txtSegmentNo"), TextBox).Focus()
                            BloodBagValidation()
                            disabledefault()
                            RunScript("ShowLastOpenedRow();", True)
                            Return
                        End If

                    End If
                    Dim _StorMode As String = hdnSubMode.Value
                    Dim _SubSlno As String = DirectCast(_RepControl1.FindControl("hidFootItemSlno"), HtmlInputHidden).Value
                    Dim _StorBagno As String = DirectCast(_RepControl1.FindControl("txtComponentBagNo"), TextBox).Text
                    If Not (_Datatable.Select("SLno='" & DirectCast(_RepControl1.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").Count() = 0) And hdnSubMode.Value = "E" Then
                        hdnSubMode.Value = ""
                        _NewRowAdded = _Datatable.Select("SLno='" & DirectCast(_RepControl1.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").FirstOrDefault()
                    Else
                        If _Datatable.Select(" BagNo='" & DirectCast(_RepControl1.FindControl("txtComponentBagNo"), TextBox).Text & "'").Count() = 0 Then
                            _NewRowAdded = _Datatable.NewRow()
                            _slnonumber = _slnonumber + 1
                            _NewRowAdded("SlNo") = _slnonumber
                        Else
                            RunScript("ShowError('Warning','Component already added');")
                            DirectCast(_RepControl1.FindControl("txtComponentName"), TextBox).Focus()
                            If DirectCast(_RepControl1.FindControl("txtComponentName"), TextBox).Text.Trim.ToUpper = "RBC" Then
                                RunScript("$('#rptItemSelection_rptr_CompAlter_0_txtTypeName').addClass('Mandatory');$('#rptItemSelection_rptr_CompAlter_0_txtTypeName').removeAttr('disabled');", True)
                                RunScript("$('#rptItemSelection_rptr_CompAlter_0_txtTypeName').attr('placeholder', 'Type');$('#rptItemSelection_rptr_CompAlter_0_txtTypeName').css('color', 'black');", True)
                            Else
                                disabledefault()
                            End If
                            RunScript("ShowLastOpenedRow();", True)
                            Return
                        End If
                    End If
                    _NewRowAdded("ComponentCode") = DirectCast(_RepControl1.FindControl("txtComponentNamehideList"), HtmlInputHidden).Value
                    _NewRowAdded("ComponentName") = DirectCast(_RepControl1.FindControl("txtComponentName"), TextBox).Text

                    _NewRowAdded("TypeCode") = DirectCast(_RepControl1.FindControl("txtTypeNamehideList"), HtmlInputHidden).Value
                    _NewRowAdded("TypeName") = DirectCast(_RepControl1.FindControl("txtTypeName"), TextBox).Text
                    _NewRowAdded("BagNo") = DirectCast(_RepControl1.FindControl("txtComponentBagNo"), TextBox).Text
                    _NewRowAdded("UnformattedBagNo") = DirectCast(_RepControl1.FindControl("txtUnformattedBagNohideList"), HtmlInputHidden).Value
                    _NewRowAdded("BloodVolume") = Val(DirectCast(_RepControl1.FindControl("txtComponentBloodVolume"), TextBox).Text)
                    _NewRowAdded("RackCode") = DirectCast(_RepControl1.FindControl("hidComponentRack"), HtmlInputHidden).Value
                    _NewRowAdded("RackName") = DirectCast(_RepControl1.FindControl("txtComponentRack"), TextBox).Text
                    _NewRowAdded("BloodPer") = Val(DirectCast(_RepControl1.FindControl("txtBloodPer"), TextBox).Text)
                    _NewRowAdded("ExpiryDate") = DirectCast(_RepControl1.FindControl("txtComponentExpiryDate"), TextBox).Text
                    _NewRowAdded("ExpiryPeriodDays") = DirectCast(_RepControl1.FindControl("hidExpiryDayVal"), HtmlInputHidden).Value
                    _NewRowAdded("SegmentNo") = DirectCast(_RepControl1.FindControl("txtSegmentNo"), TextBox).Text
                    _NewRowAdded("Remarks") = DirectCast(_RepControl1.FindControl("txtComponentRemarks"), TextBox).Text
                    _slnononenu = _NewRowAdded("SLno")
                    Dim _repCount As Integer = _Datatable.Select("ComponentName='" & DirectCast(_RepControl1.FindControl("txtComponentName"), TextBox).Text & "'").Count()
                    If _repCount = 0 Then
                        _Datatable.Rows.Add(_NewRowAdded)
                    End If

                    _Datatable.AcceptChanges()

                    ' The sum includes the row just added or edited, and is checked before
                    ' rebinding. For example, with hdnBloodVol at 300, existing 120 plus a new 200
                    ' gives 320 and is rejected; because the table is then discarded, the new row
                    ' is not shown.
                    Dim _bloodvolsum As Integer = Convert.ToInt32(_Datatable.Compute("SUM(BloodVolume)", "[BloodVolume] is not null"))
                    If _bloodvolsum > Val(hdnBloodVol.Value) Then
                        RunScript("ShowError('Warning','Total component volume should be less than or equal to parent component');")
                        _childRepeater.Controls(_childRepeater.Controls.Count() - 1).Controls(0).FindControl("txtComponentBloodVolume").Focus()
                        RunScript("ShowLastOpenedRow();", True)
                        Return
                    End If
                    _childRepeater.DataSource = _Datatable
                    _childRepeater.DataBind()

                    RunScript("SetDatatable();", True)
                    ' The utilized total is recomputed from the main list only; sub-component
                    ' volumes are not part of it.
                    hidTotalBloodUtrilized.Value = "0"
                    Dim _TotalUtrilizedBloodQty As Integer = 0
                    For K As Integer = 0 To rptItemSelection.Items.Count - 1
                        _TotalUtrilizedBloodQty = Math.Round(Val(DirectCast(rptItemSelection.Items(K).FindControl("hidComponentBloodVolume"), HtmlInputHidden).Value))
                        If _TotalUtrilizedBloodQty > 0 Then
                            hidTotalBloodUtrilized.Value = Val(hidTotalBloodUtrilized.Value) + _TotalUtrilizedBloodQty
                        End If
                    Next

                    ViewState("Added") = "Y"
                    _childRepeater.Controls(_childRepeater.Controls.Count() - 1).Controls(0).FindControl("txtComponentName").Focus()
                    If Session("statusBaseControl").ToString() = "disabled" Then
                        RunScript("$('#txtProcessedDate').attr('disabled', 'disabled');", True)
                        RunScript("$('#txtProcessedBy').attr('disabled', 'disabled');", True)
                    End If
                    _RepControl1 = Nothing
                    RunScript("$('#divDictionary').hide();", True)
                    RunScript("ShowLastOpenedRow();", True)
                ' Loads the chosen sub-component into this child's footer and sets hdnSubMode to
                ' "E", so the next AddRow updates the row in place. Type is re-enabled for RBC
                ' through the index-0 client ids.
                Case "EditRow":
                    hdnSubMode.Value = "E"
                    Dim _DisplayReItemSele As Repeater = _childRepeater
                    _Datatable.Clear()
                    For z As Integer = 0 To _childRepeater.Items.Count - 1
                        If e.CommandArgument = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidSLno"), HtmlInputHidden).Value Then
                            Dim _RepControl As Control = _childRepeater.Controls(_childRepeater.Controls.Count() - 1).Controls(0)
                            DirectCast(_RepControl.FindControl("txtComponentNameactiveList"), HtmlInputHidden).Value = DirectCast(_childRepeater.Items(z).FindControl("hidComponentName"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtComponentName"), TextBox).Text = DirectCast(_childRepeater.Items(z).FindControl("hidComponentName"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtComponentNamehideList"), HtmlInputHidden).Value = DirectCast(_childRepeater.Items(z).FindControl("hidComponentCode"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtTypeNameactiveList"), HtmlInputHidden).Value = DirectCast(_childRepeater.Items(z).FindControl("hidTypeName"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtTypeName"), TextBox).Text = DirectCast(_childRepeater.Items(z).FindControl("hidTypeName"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtTypeNamehideList"), HtmlInputHidden).Value = DirectCast(_childRepeater.Items(z).FindControl("hidTypeCode"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtComponentBagNo"), TextBox).Text = DirectCast(_childRepeater.Items(z).FindControl("hidBagNo"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtUnformattedBagNohideList"), HtmlInputHidden).Value = DirectCast(_childRepeater.Items(z).FindControl("hidUnformattedBagNo"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtComponentRack"), TextBox).Text = DirectCast(_childRepeater.Items(z).FindControl("hidRackName"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("hidComponentRack"), HtmlInputHidden).Value = DirectCast(_childRepeater.Items(z).FindControl("hidRackCode"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtComponentBloodVolume"), TextBox).Text = DirectCast(_childRepeater.Items(z).FindControl("hidComponentBloodVolume"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtBloodPer"), TextBox).Text = DirectCast(_childRepeater.Items(z).FindControl("HidBloodPer"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtComponentExpiryDate"), TextBox).Text = DirectCast(_childRepeater.Items(z).FindControl("hidExpiryDate"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("hidExpiryDayVal"), HtmlInputHidden).Value = DirectCast(_childRepeater.Items(z).FindControl("hidExpiryPeriodDays"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("hidFootItemSlno"), HtmlInputHidden).Value = DirectCast(_childRepeater.Items(z).FindControl("hidSLno"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtSegmentNo"), TextBox).Text = DirectCast(_childRepeater.Items(z).FindControl("hidSegmentNo"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("hidSegmentNo"), HtmlInputHidden).Value = DirectCast(_childRepeater.Items(z).FindControl("hidSegmentNo"), HtmlInputHidden).Value
                            DirectCast(_RepControl.FindControl("txtComponentRemarks"), TextBox).Text = DirectCast(_childRepeater.Items(z).FindControl("hidRemarks"), HtmlInputHidden).Value

                        End If
                    Next
                    _DisplayReItemSele = Nothing
                    If disablcontrol Then
                        RunScript("$('#txtProcessedDate').attr('disabled', 'disabled');", True)
                        RunScript("$('#txtProcessedBy').attr('disabled', 'disabled');", True)
                        RunScript("$('#divDictionary').hide();", True)
                    End If

                    If DirectCast(_childRepeater.Controls(_childRepeater.Controls.Count() - 1).Controls(0).FindControl("txtComponentName"), TextBox).Text.Trim.ToUpper = "RBC" Then
                        RunScript("$('#rptItemSelection_rptr_CompAlter_0_txtTypeName').addClass('Mandatory');$('#rptItemSelection_rptr_CompAlter_0_txtTypeName').removeAttr('disabled');", True)
                        RunScript("$('#rptItemSelection_rptr_CompAlter_0_txtTypeName').attr('placeholder', 'Type');$('#rptItemSelection_rptr_CompAlter_0_txtTypeName').css('color', 'black');", True)
                    End If
                    RunScript("$('#rptItemSelection_rptr_CompAlter_0_txtComponentName').focus();", True)
                    RunScript("ShowLastOpenedRow();", True)
                ' Drops the row whose SLno matches CommandArgument and renumbers the rest from 1,
                ' then rebinds only this child repeater.
                Case "DeleteRow":
                    Dim _DisplayReItemSele As Repeater = _childRepeater
                    _Datatable.Clear()
                    For z As Integer = 0 To _childRepeater.Items.Count - 1
                        If e.CommandArgument <> DirectCast(_DisplayReItemSele.Items(z).FindControl("hidSLno"), HtmlInputHidden).Value Then
                            _NewRowAdded = _Datatable.NewRow()
                            _slnonumber = _slnonumber + 1
                            _NewRowAdded("SlNo") = _slnonumber
                            _NewRowAdded("ComponentCode") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidComponentCode"), HtmlInputHidden).Value
                            _NewRowAdded("ComponentName") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidComponentName"), HtmlInputHidden).Value
                            _NewRowAdded("TypeCode") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidTypeCode"), HtmlInputHidden).Value
                            _NewRowAdded("TypeName") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidTypeName"), HtmlInputHidden).Value
                            _NewRowAdded("BagNo") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidBagNo"), HtmlInputHidden).Value
                            _NewRowAdded("UnformattedBagNo") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidUnformattedBagNo"), HtmlInputHidden).Value
                            _NewRowAdded("RackCode") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidRackCode"), HtmlInputHidden).Value
                            _NewRowAdded("RackName") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidRackName"), HtmlInputHidden).Value
                            _NewRowAdded("BloodVolume") = Val(DirectCast(_DisplayReItemSele.Items(z).FindControl("hidComponentBloodVolume"), HtmlInputHidden).Value)
                            _NewRowAdded("BloodPer") = Val(DirectCast(_DisplayReItemSele.Items(z).FindControl("HidBloodPer"), HtmlInputHidden).Value)
                            _NewRowAdded("ExpiryDate") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidExpiryDate"), HtmlInputHidden).Value
                            _NewRowAdded("ExpiryPeriodDays") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidExpiryPeriodDays"), HtmlInputHidden).Value
                            _NewRowAdded("Remarks") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidRemarks"), HtmlInputHidden).Value
                            _NewRowAdded("SegmentNo") = DirectCast(_DisplayReItemSele.Items(z).FindControl("hidSegmentNo"), HtmlInputHidden).Value
                            _Datatable.Rows.Add(_NewRowAdded)
                        End If
                    Next
                    _DisplayReItemSele = Nothing
                    _Datatable.AcceptChanges()
                    _childRepeater.DataSource = _Datatable
                    _childRepeater.DataBind()
                    RunScript("ShowLastOpenedRow();", True)
                ' Blanks the visible inputs of this child's footer. Hidden values and hdnSubMode
                ' are left as they are.
                Case "ClearRow":
                    Dim _RepControl As Control = _childRepeater.Controls(_childRepeater.Controls.Count() - 1).Controls(0)
                    DirectCast(_RepControl.FindControl("txtComponentName"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtTypeName"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtComponentBagNo"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtComponentBloodVolume"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtBloodPer"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtComponentExpiryDate"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtSegmentNo"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtComponentRack"), TextBox).Text = ""
                    DirectCast(_RepControl.FindControl("txtComponentRemarks"), TextBox).Text = ""
                    RunScript("ShowLastOpenedRow();", True)
            End Select

        Catch ex As Exception
            _GenFunctions.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The separation column appears on data rows whenever LoadingForEditing is non-empty, with any
    ''' value. The header cell check covers Header and Item types, so alternating items keep the
    ''' visibility set in markup.
    ''' </summary>
    Protected Sub rptItemSelection_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles rptItemSelection.ItemDataBound
        Dim _GenFunctions As New GenFunction()
        Try
            If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
                If Not Request("LoadingForEditing").Trim.Length <= 0 Then
                    DirectCast(e.Item.FindControl("tdSeperate"), HtmlTableCell).Visible = True
                Else
                    DirectCast(e.Item.FindControl("tdSeperate"), HtmlTableCell).Visible = False
                End If
            End If
            If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.Header Then
                If Not Request("LoadingForEditing").Trim.Length <= 0 Then
                    DirectCast(e.Item.FindControl("hdrSeperation"), HtmlTableCell).Visible = True
                Else
                    DirectCast(e.Item.FindControl("hdrSeperation"), HtmlTableCell).Visible = False
                End If
            End If
        Catch ex As Exception
            _GenFunctions.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Rebinds the RH list whenever the blood group changes.
    ''' </summary>
    Protected Sub DRPbloodGroups_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DRPbloodGroups.SelectedIndexChanged
        loadBloodPolarity()
    End Sub
    ''' <summary>
    ''' Binds the distinct blood group names in ascending order. "--Select--" is inserted at index
    ''' 0, which is why other methods treat SelectedIndex 0 as "no group chosen".
    ''' </summary>
    Sub loadBloodGroups()
        Dim _BloodBankBLL As New BloodBankBLL()
        Dim _Bloodgroupsdatatable As New DataTable
        Dim _DataView As New DataView
        _Bloodgroupsdatatable = _BloodBankBLL.GetBloodGroups("")
        _Bloodgroupsdatatable = _Bloodgroupsdatatable.DefaultView.ToTable(True, "BGC_NAME")
        _DataView = _Bloodgroupsdatatable.DefaultView
        _DataView.Sort = "BGC_NAME asc"
        DRPbloodGroups.Items.Clear()
        DRPbloodGroups.DataSource = _DataView
        DRPbloodGroups.DataTextField = "BGC_NAME"
        DRPbloodGroups.DataValueField = "BGC_NAME"
        DRPbloodGroups.DataBind()
        DRPbloodGroups.Items.Insert(0, "--Select--")
    End Sub
    ''' <summary>
    ''' Binds the RH choices for the selected group, with alias as the text and BGC_RHTYPE as the
    ''' value. With no group selected, no new DataSource is set and the list keeps only
    ''' "--Select--". A group with no RH rows makes CopyToDataTable throw, which is logged.
    ''' </summary>
    Sub loadBloodPolarity()
        Dim genFunc As New GenFunction()
        Dim bloodBankBll As New BloodBankBLL()
        Dim valueDT As New DataTable()
        Try
            valueDT = bloodBankBll.loadBloodPolarity()
            If valueDT.Rows.Count() > 0 Then
                If Me.DRPbloodGroups.SelectedIndex() > 0 Then
                    Me.DRPBloodPolarity.DataSource = valueDT.Select("BGC_NAME='" & Me.DRPbloodGroups.SelectedItem.Value & "' ").CopyToDataTable()
                End If
                Me.DRPBloodPolarity.Items.Clear()
                Me.DRPBloodPolarity.DataTextField = "alias"
                Me.DRPBloodPolarity.DataValueField = "BGC_RHTYPE"
                Me.DRPBloodPolarity.DataBind()
                Me.DRPBloodPolarity.Items.Insert(0, "--Select--")
            End If
        Catch exp As Exception
            genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + exp.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, exp, "", "")
        End Try
    End Sub
End Class
