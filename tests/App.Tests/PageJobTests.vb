Imports System.Globalization
Imports Cylaza.Sysatro.CAS.Core
Imports Xunit

''' <summary>
''' The jobs of the entry form (../shared/DESIGN.md), one each, through the running site as a browser
''' posts them, on a bleeding the test inserts.
''' </summary>
Public Class PageJobTests

    ''' <summary>
    ''' Gives today shifted by offset days as dd/MM/yyyy text, the way the page shows dates.
    ''' Invariant culture keeps the "/" separator whatever the machine's culture. For example,
    ''' Day(-1) is yesterday.
    ''' </summary>
    Private Shared Function Day(offset As Integer) As String
        Return Today.AddDays(offset).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>A new separation of a fresh bleeding, with Processed By picked.</summary>
    Private Shared Function NewSeparation(ByRef bleedCode As Integer) As SiteSession
        ' bleedCode is ByRef so a caller can use the new bleeding afterwards. Callers passing the
        ' literal 0 get a temporary copy, and the code is discarded.
        bleedCode = InsertBleeding()
        ' "no" opens a new separation. Processed By is set both as the visible name and as the
        ' hidden technician code LT01, because the form posts both.
        Return New SiteSession().Open(bleedCode, "no").SetField("txtProcessedBy", "Anna Thomas").SetField("hidBleededBy", "LT01")
    End Function

    <Fact>
    Public Sub Job01_OpensANewSeparationOfARecordedBleeding()
        Dim bleedCode As Integer = InsertBleeding()
        Dim page = New SiteSession().Open(bleedCode, "no")
        Assert.Equal(bleedCode.ToString(), page.Value("txtBleededCode"))
        ' The bleeding is dated yesterday, and whole blood expires on Day(34), 35 days after it
        ' was bled.
        Assert.Equal(Day(-1), page.Value("txtBleededDate"))
        Assert.Equal("450", page.Value("txtBloodVolume"))
        Assert.Equal(Day(34), page.Value("txtExpiryDate"))
        Assert.Equal(Day(0), page.Value("txtProcessedDate"))
        Assert.Equal({"Rack 1", "LOT1", "A", "POS", "TYPE1"}, {page.Value("txtRack"), page.Value("txtLotNo"), page.Value("DRPbloodGroups"), page.Value("DRPBloodPolarity"), page.Value("hdnBagGenType")})
        ' Splitting on the checkbox name prefix yields one more piece than there are matches, so 8
        ' infection checkboxes give 9 pieces.
        Assert.Equal(8, page.Html.Split({"name=""ChkInfections$"}, StringSplitOptions.None).Length - 1)
        Assert.Contains("$('#rptItemSelection_txtComponentRack').addClass('Mandatory');", page.Html)
    End Sub

    <Fact>
    Public Sub Job02_OpensASavedSeparationForEditing()
        Dim bleedCode As Integer
        Dim bagNo As String = Unique("B")
        ' The volumes 250.4 and 149.6 add to 400, which the reopened page must total as "400".
        NewSeparation(bleedCode).SetField("txtLotNo", "LOT9").AddComponent("RBC", "C01", bagNo, "250.4", "PRBC").AddComponent("FFP", "C02", Unique("B"), "149.6").Post("btnRegistration")

        ' "yes" with EditVal "1" reloads the saved separation for editing.
        Dim page = New SiteSession().Open(bleedCode, "yes", "1")
        Assert.Equal({"LOT9", Day(0), "Anna Thomas", "LT01"}, {page.Value("txtLotNo"), page.Value("txtProcessedDate"), page.Value("txtProcessedBy"), page.Value("hidBleededBy")})
        ' When editing, Processed By is locked by script.
        Assert.Contains("$('#txtProcessedBy').attr('disabled', 'disabled');", page.Html)
        Assert.Equal({"RBC", "FFP"}, page.Listed())
        ' The first listed row's hidden bag number must be the bag saved for RBC.
        Assert.Equal(bagNo, page.Value(page.Names("hidBagNo")(0)))
        Assert.Equal("400", page.Value("hidTotalBloodUtrilized"))
    End Sub

    <Fact>
    Public Sub Job03_WithoutLoadingForEditingTheUsersDefaultLabTechnicianProcesses()
        ' An empty LoadingForEditing makes the page fill Processed By from the signed-in user's
        ' default technician.
        Dim page = New SiteSession().Open(InsertBleeding(), "")
        Assert.Equal("Anna Thomas", page.Value("txtProcessedBy"))
        Assert.Equal("LT01", page.Value("hidBleededBy"))
    End Sub

    <Fact>
    Public Sub Job04_ChangingTheBloodGroupOffersItsRhTypes()
        ' Without a blood group the RH list holds a single empty option. Posting the group with
        ' the select as __EVENTTARGET acts as its automatic postback.
        Dim page = New SiteSession().Open(InsertBleeding(bloodGroup:=Nothing), "no")
        Assert.Equal({""}, page.Options("DRPBloodPolarity"))
        page.Post("DRPbloodGroups", "DRPbloodGroups", "B")
        Assert.Equal({"--Select--", "POS", "NEG"}, page.Options("DRPBloodPolarity"))
    End Sub

    <Fact>
    Public Sub Job05_AddsComponentsAndTotalsTheirVolume()
        Dim page = NewSeparation(0).AddComponent("RBC", "C01", Unique("B"), "250", "PRBC").AddComponent("FFP", "C02", Unique("B"), "150")
        Assert.Equal({"RBC", "FFP"}, page.Listed())
        Assert.Equal("400", page.Value("hidTotalBloodUtrilized"))
    End Sub

    <Fact>
    Public Sub Job06_EditsAListedComponentThroughTheEntryRow()
        Dim bagNo As String = Unique("B")
        Dim page = NewSeparation(0).AddComponent("RBC", "C01", bagNo, "250", "PRBC")
        ' Clicking the first row's edit image copies its values into the entry row and sets
        ' hdnMode to E.
        page.Post(page.Names("imgEdit")(0))
        Assert.Equal({"RBC", bagNo, "250", "E"}, {page.Value(page.Entry("txtComponentName")), page.Value(page.Entry("txtComponentBagNo")), page.Value(page.Entry("txtComponentBloodVolume")), page.Value("hdnMode")})
        ' Adding in edit mode with the same bag replaces the row rather than adding one, so one
        ' row stays and the total drops from 250 to 200.
        page.AddComponent("RBC", "C01", bagNo, "200", "PRBC")
        Assert.Equal({"RBC"}, page.Listed())
        Assert.Equal("200", page.Value("hidTotalBloodUtrilized"))
    End Sub

    <Fact>
    Public Sub Job07_DeletesAListedComponentAndRenumbers()
        Dim page = NewSeparation(0).AddComponent("RBC", "C01", Unique("B"), "250", "PRBC").AddComponent("FFP", "C02", Unique("B"), "150")
        ' Deleting the first of two rows renumbers the remaining FFP row to serial 1 and leaves a
        ' total of 150.
        page.Post(page.Names("imgDelete")(0))
        Assert.Equal({"FFP"}, page.Listed())
        Assert.Equal("1", page.Value(page.Names("hidSLno")(0)))
        Assert.Equal("150", page.Value("hidTotalBloodUtrilized"))
    End Sub

    <Fact>
    Public Sub Job08_ClearsTheEntryRow()
        Dim page = NewSeparation(0)
        ' The entry row's values are posted together with the Clear click, and the page must send
        ' all three back blank.
        page.Post(page.Entry("imgClear"), page.Entry("txtComponentName"), "FFP", page.Entry("txtComponentBagNo"), "B1", page.Entry("txtSegmentNo"), "SX")
        Assert.Equal({"", "", ""}, {page.Value(page.Entry("txtComponentName")), page.Value(page.Entry("txtComponentBagNo")), page.Value(page.Entry("txtSegmentNo"))})
    End Sub

    ''' <summary>A saved separation of a fresh bleeding with the given components, opened for editing with EditVal.</summary>
    Friend Shared Function SavedSeparation(ByRef bleedCode As Integer, ParamArray components() As String) As SiteSession
        ' Codes follow each name's position in the list, so RBC gives C01 and Platelets gives C03.
        ' A name not in the list gets IndexOf -1 and so "C00". Each row gets 200 and a type only
        ' for RBC, which requires one. The separation is then saved and reopened for editing.
        Dim page = NewSeparation(bleedCode)
        For Each component As String In components
            page.AddComponent(component, "C0" & (Array.IndexOf({"RBC", "FFP", "Platelets", "Cryo"}, component) + 1), Unique("B"), "200", If(component = "RBC", "PRBC", ""))
        Next
        page.Post("btnRegistration")
        Return New SiteSession().Open(bleedCode, "yes", "1")
    End Function

    <Fact>
    Public Sub Job09_AddsEditsDeletesAndClearsSubComponentsOfASavedSeparation()
        Dim page = SavedSeparation(0, "RBC")
        ' Opening the row's sub-components puts its volume, their cap, into hdnBloodVol.
        page.SetField("hdnBloodVol", "200")
        Dim plateletsBag As String = Unique("B")
        ' withinRow 0 works in the first listed row's sub-component list. 50 plus 60 is 110,
        ' within the 200 cap.
        page.AddComponent("Platelets", "C03", plateletsBag, "50", withinRow:=0).AddComponent("Cryo", "C04", Unique("B"), "60", withinRow:=0)
        Assert.Equal({"Platelets", "Cryo"}, page.Listed(0))

        ' Editing the first sub-component, then adding it again with the same bag, replaces 50
        ' with 40 and keeps the row order, giving 40 then 60.
        page.Post(page.Names("imgEdit", 0)(0))
        Assert.Equal("50", page.Value(page.Entry("txtComponentBloodVolume", 0)))
        page.AddComponent("Platelets", "C03", plateletsBag, "40", withinRow:=0)
        Assert.Equal({"40", "60"}, page.Names("hidComponentBloodVolume", 0).Select(Function(n) page.Value(n)))

        ' This deletes the second sub-component, Cryo.
        page.Post(page.Names("imgDelete", 0)(1))
        Assert.Equal({"Platelets"}, page.Listed(0))

        ' Clearing the sub-component entry row blanks only that row and leaves the outer list as
        ' it was.
        page.Post(page.Entry("imgClear", 0), page.Entry("txtComponentName", 0), "FFP")
        Assert.Equal("", page.Value(page.Entry("txtComponentName", 0)))
        Assert.Equal({"RBC"}, page.Listed())
    End Sub

    <Fact>
    Public Sub Job10_UpdatesTheExpiryDatesFromTheProcessedDate()
        Dim page = NewSeparation(0).AddComponent("Platelets", "C03", Unique("B"), "50", expiryDays:="5")
        ' Moving the processed date to yesterday with 5 expiry days gives Day(4). Expiry is
        ' counted from the processed date, not from today.
        page.Post("btnUpdateExpiryDate", "txtProcessedDate", Day(-1))
        Assert.Equal(Day(4), page.Value(page.Names("hidExpiryDate")(0)))
    End Sub

    <Fact>
    Public Sub Job11_SavesTheSeparationAndSavesItAgainInPlace()
        Dim bleedCode As Integer
        ' The first save creates the separation.
        Dim page = NewSeparation(bleedCode).AddComponent("RBC", "C01", Unique("B"), "250", "PRBC", expiryDays:="42").AddComponent("FFP", "C02", Unique("B"), "150").Post("btnRegistration")
        Assert.Contains("ShowSuccess();", page.Html)
        Dim bll As New BloodBankBLL()
        Dim processCode = bll.GetBloodComponentHeaderInfo(bleedCode, False, HoCode).Rows(0)("BCSH_PROCESSCODE")
        Assert.Equal(2, bll.GetBloodComponentSubDetailsInfo(processCode, HoCode, "").Rows.Count)

        ' Reopening with EditVal "1" and saving unchanged keeps the same process code and still
        ' two rows, so a second save replaces the rows instead of duplicating them.
        page = New SiteSession().Open(bleedCode, "yes", "1").Post("btnRegistration")
        Assert.Contains("ShowSuccess();", page.Html)
        Assert.Equal(processCode, bll.GetBloodComponentHeaderInfo(bleedCode, False, HoCode).Rows(0)("BCSH_PROCESSCODE"))
        Assert.Equal(2, bll.GetBloodComponentSubDetailsInfo(processCode, HoCode, "").Rows.Count)
    End Sub

    <Fact>
    Public Sub Job12_RejectsTheBleedingForTickedInfections()
        Dim bleedCode As Integer
        Dim page = NewSeparation(bleedCode)
        ' No components are added, yet the save succeeds, because a ticked infection rejects the
        ' bleeding instead. The test expects code H002 to set the HCV flag.
        page.Tick("H002").Post("btnRegistration")
        Assert.Contains("ShowSuccess();", page.Html)
        Assert.Equal("N", Sql("SELECT bbbd_active FROM bb_bleeding_details WHERE bbbd_code = @p0", bleedCode))
        Assert.Equal("Y", Sql("SELECT bbbd_hcv FROM bb_bleeding_details WHERE bbbd_code = @p0", bleedCode))
    End Sub

    <Fact>
    Public Sub Job13_ClearReloadsTheBleedingAndDropsUnsavedRows()
        Dim bleedCode As Integer
        ' Clear reloads the bleeding, so the unsaved FFP row is gone while the bleeding code
        ' stays.
        Dim page = NewSeparation(bleedCode).AddComponent("FFP", "C02", Unique("B"), "150").Post("btnRegClear")
        Assert.Empty(page.Listed())
        Assert.Equal(bleedCode.ToString(), page.Value("txtBleededCode"))
    End Sub

    <Fact>
    Public Sub Job14_CloseClosesThePopup()
        ' Close is handled only in the browser, by a script that closes the window.
        Assert.Contains("$(document).on('click', '#btnRegClose', function () { window.close(); });", NewSeparation(0).Html)
    End Sub

    <Fact>
    Public Sub ABlankComponentNameIsRefused()
        ' A blank name and code must raise the warning and leave the list empty.
        Dim page = NewSeparation(0).AddComponent("", "", Unique("B"), "150")
        Assert.True(page.Warns("Component name cannot be blank"))
        Assert.Empty(page.Listed())
    End Sub

End Class
