Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain
Imports Xunit

''' <summary>The checks and branches the jobs rest on, through the running site.</summary>
Public Class PageRuleTests

    <Fact>
    Public Sub AnExpiredWholeBloodBagWarnsAndCloses()
        ' A bleeding 40 days old is past the 35 days that whole blood lasts. The page warns, then
        ' clicks Close from script.
        Dim page = New SiteSession().Open(InsertBleeding(bleedDaysAgo:=40), "no")
        Assert.True(page.Warns("Whole blood bag expired, cannot be proceed"))
        Assert.Contains("$('#btnRegClose').click();", page.Html)
    End Sub

    <Fact>
    Public Sub TheEntryRowIsCheckedBeforeAComponentIsAdded()
        ' A bag and a segment stored on another bleeding's separation.
        Dim storedBag As String = Unique("B"), storedSegment As String = Unique("S")
        ' The bag and segment are stored on a different bleeding straight through the BLL, with
        ' only the header fields the save needs.
        Dim stored As New BloodBankComponentSeperationDETAILDto With {.SortOrder = 1, .Component = "C02", .BagNo = storedBag, .FinalBagNo = storedBag, .BloodVolume = 100, .SegmentNo = storedSegment}
        Assert.True(New BloodBankBLL().InsertBloodComponentsSeperated(New BloodBankComponentSeperationHEADERDto With {.BleedCode = InsertBleeding(), .ProcessDate = Today,
            .ComponentList = New List(Of BloodBankComponentSeperationDETAILDto) From {stored}}, "", "NS", False, "", "", False, HoCode))

        Dim page = New SiteSession().Open(InsertBleeding(), "no")
        ' Each add below gets exactly one field wrong and expects that field's warning. Here an
        ' RBC row has no type.
        Assert.True(page.AddComponent("RBC", "C01", Unique("B"), "100").Warns("Type cannot be blank if component is RBC"))
        Assert.True(page.AddComponent("FFP", "C02", "", "100").Warns("Bag # cannot be blank"))
        ' The lower-cased stored bag is still refused, as the bag check ignores case.
        Assert.True(page.AddComponent("FFP", "C02", storedBag.ToLower(), "100").Warns("Entered bag number already exists"))
        Assert.True(page.AddComponent("FFP", "C02", Unique("B"), "100", segmentNo:="").Warns("Segment number cannot be blank"))
        ' A segment already stored on another bleeding counts as taken.
        Assert.True(page.AddComponent("FFP", "C02", Unique("B"), "100", segmentNo:=storedSegment).Warns("Entered segment number already exists"))
        Assert.True(page.AddComponent("FFP", "C02", Unique("B"), "100", rack:="").Warns("Rack cannot be blank"))
        Assert.True(page.AddComponent("FFP", "C02", Unique("B"), "").Warns("Blood volume cannot be blank"))
        Dim bagNo As String = Unique("B")
        ' This is the only valid add. It fixes the separation's segment and bag for the two checks
        ' that follow.
        Assert.Equal({"FFP"}, page.AddComponent("FFP", "C02", bagNo, "100").Listed())
        ' Every component of a separation shares one segment, so a new segment is refused. Reusing
        ' a listed bag is refused as already added.
        Assert.True(page.AddComponent("Cryo", "C04", Unique("B"), "50", segmentNo:=Unique("S")).Warns("Segment should be same for this seperation"))
        Assert.True(page.AddComponent("Cryo", "C04", bagNo, "50").Warns("Component already added"))
        ' None of the refused adds changed the list.
        Assert.Equal({"FFP"}, page.Listed())
    End Sub

    <Fact>
    Public Sub TheSaveIsCheckedBeforeItIsStored()
        Dim page = New SiteSession().Open(InsertBleeding(), "no")
        ' Each post fixes the previous fault and expects the next check's warning, which shows the
        ' order the save checks fields in.
        Assert.True(page.Post("btnRegistration").Warns("Processed By cannot be blank"))
        page.SetField("txtProcessedBy", "Anna Thomas").SetField("hidBleededBy", "LT01")
        Assert.True(page.Post("btnRegistration", "txtProcessedDate", "").Warns("Processed Date cannot be blank"))
        Assert.True(page.Post("btnRegistration", "txtProcessedDate", Today.ToString("dd/MM/yyyy"), "DRPbloodGroups", "--Select--").Warns("Please select blood group"))
        Assert.True(page.Post("btnRegistration", "DRPbloodGroups", "A", "DRPBloodPolarity", "--Select--").Warns("Please select RH Typing"))
        Assert.True(page.Post("btnRegistration", "DRPBloodPolarity", "POS").Warns("Cannot be proceed since Components not included"))
        ' 300 plus 200 is 500, more than the bleeding's 450, so the save is refused for volume.
        page.AddComponent("RBC", "C01", Unique("B"), "300", "PRBC").AddComponent("FFP", "C02", Unique("B"), "200")
        Assert.True(page.Post("btnRegistration").Warns("Total blood volume of components cannot be greater than actual volume"))
        ' None of the refused saves wrote a component header for this bleeding.
        Assert.Equal("N", Sql("SELECT CASE WHEN EXISTS (SELECT 1 FROM bb_component_header WHERE bcsh_bleedcode = @p0) THEN 'Y' ELSE 'N' END", CInt(page.Value("txtBleededCode"))))
    End Sub

    <Fact>
    Public Sub SubComponentsTogetherTakeNoMoreThanTheirComponent()
        ' The cap is the parent's 200. Platelets at 150 fits, but Cryo at 60 would make 210, so it
        ' is refused and only Platelets remains.
        Dim page = PageJobTests.SavedSeparation(0, "FFP").SetField("hdnBloodVol", "200")
        page.AddComponent("Platelets", "C03", Unique("B"), "150", withinRow:=0)
        Assert.True(page.AddComponent("Cryo", "C04", Unique("B"), "60", withinRow:=0).Warns("Total component volume should be less than or equal to parent component"))
        Assert.Equal({"Platelets"}, page.Listed(0))
    End Sub

    <Fact>
    Public Sub EachComponentsSubComponentsAreStoredOnceUnderIt()
        Dim bleedCode As Integer
        Dim page = PageJobTests.SavedSeparation(bleedCode, "RBC", "FFP")
        ' hdnBloodVol is set before each add because each parent row opens with its own cap. Row 0
        ' is RBC and row 1 is FFP.
        page.SetField("hdnBloodVol", "200").AddComponent("Platelets", "C03", Unique("B"), "50", withinRow:=0)
        page.SetField("hdnBloodVol", "200").AddComponent("Cryo", "C04", Unique("B"), "50", withinRow:=1)
        Assert.Contains("ShowSuccess();", page.Post("btnRegistration").Html)

        Dim bll As New BloodBankBLL()
        Dim processCode = bll.GetBloodComponentHeaderInfo(bleedCode, False, HoCode).Rows(0)("BCSH_PROCESSCODE")
        ' Each sub-component is stored only under its own parent: C01 holds only Platelets and C02
        ' holds only Cryo.
        Assert.Equal({"Platelets"}, bll.GetBloodComponentSubDetailsInfo(processCode, HoCode, "C01").Rows.Cast(Of DataRow).Select(Function(r) r("ComponentName")))
        Assert.Equal({"Cryo"}, bll.GetBloodComponentSubDetailsInfo(processCode, HoCode, "C02").Rows.Cast(Of DataRow).Select(Function(r) r("ComponentName")))
    End Sub

End Class
