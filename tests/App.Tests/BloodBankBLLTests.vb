Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain
Imports Xunit

Public Class BloodBankBLLTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each fact, so every test gets its own BLL and
    ''' no object state is shared between tests.
    ''' </summary>
    Private ReadOnly _bll As New BloodBankBLL()

    ''' <summary>
    ''' Builds one component row with BagNo and FinalBagNo equal, expiry five days ahead matching
    ''' ExpiryPeriodDays "5", rack R01 and bled today. SortOrder is always 1, so a test adding a
    ''' second top-level row sets its own. root is the parent component's code and stays Nothing for
    ''' a top-level row.
    ''' </summary>
    Private Shared Function Component(code As String, bagNo As String, volume As Double, segmentNo As String, Optional root As String = Nothing) As BloodBankComponentSeperationDETAILDto
        Return New BloodBankComponentSeperationDETAILDto With {.SortOrder = 1, .Component = code, .BagNo = bagNo, .FinalBagNo = bagNo, .BloodVolume = volume,
            .ExpiryDate = Today.AddDays(5), .ExpiryPeriodDays = "5", .Rack = "R01", .SegmentNo = segmentNo, .RootComponentCode = root, .BleededDate = Today}
    End Function

    ''' <summary>
    ''' Wraps the given components, one or several through the ParamArray, in a header for the
    ''' bleeding, processed today by LT01 with a fixed lot and blood group A POS.
    ''' </summary>
    Private Shared Function Header(bleedCode As Integer, ParamArray components() As BloodBankComponentSeperationDETAILDto) As BloodBankComponentSeperationHEADERDto
        Return New BloodBankComponentSeperationHEADERDto With {.BleedCode = bleedCode, .ProcessDate = Today, .ProcessBy = "LT01", .UserCode = "ADMIN",
            .LotNo = "LOT1", .NameBloodGroup = "A", .RHtypeBloodGroup = "POS", .ComponentList = components.ToList()}
    End Function

    ''' <summary>
    ''' Asks for the bleeded donors list with the separated flag and every filter left empty. It
    ''' then checks that exactly one row carries this bleeding's reference code, so a bleeding that
    ''' is missing or listed twice both give False.
    ''' </summary>
    Private Function IsListed(separated As Boolean, bleedCode As Integer) As Boolean
        Return _bll.GetBleededDonorsDetails(separated, "", "", "", "", "", "", "", "", "", HoCode).Select("BleedingRefernceCode = " & bleedCode).Length = 1
    End Function

    <Fact>
    Public Sub SaveStoresComponentsWithTheirSubComponentsAndMovesTheBleedingToSeparated()
        Dim bleedCode As Integer = InsertBleeding()
        ' A fresh bleeding shows only in the not-separated list, so the later asserts prove the
        ' save moves it rather than adding it to both lists.
        Assert.True(IsListed(False, bleedCode))
        Assert.False(IsListed(True, bleedCode))

        Dim rbc = Component("C01", Unique("B"), 250, "S1")
        ' With root C01 the sub-component is stored beneath RBC, not as a third top-level row,
        ' which the later count of one under C01 checks.
        rbc.SeperatedComponentList = New List(Of BloodBankComponentSeperationDETAILDto) From {Component("C02", Unique("B"), 100, "S1", "C01")}
        Dim plasma = Component("C02", Unique("B"), 150, "S1")
        ' The distinct sort order fixes the listing order RBC then FFP that is asserted below.
        plasma.SortOrder = 2
        ' An empty EditVal marks a new separation of the bleeding.
        Assert.True(_bll.InsertBloodComponentsSeperated(Header(bleedCode, rbc, plasma), "", "NS", False, "", "", False, HoCode))

        Assert.False(IsListed(False, bleedCode))
        Assert.True(IsListed(True, bleedCode))
        Dim processCode = _bll.GetBloodComponentHeaderInfo(bleedCode, False, HoCode).Rows(0)("BCSH_PROCESSCODE")
        ' An empty root code returns only top-level components. Passing a component's code, as
        ' with C01 further down, returns the rows stored under it.
        Dim top = _bll.GetBloodComponentSubDetailsInfo(processCode, HoCode, "")
        Assert.Equal({"RBC", "FFP"}, top.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ComponentName"))))
        ' Expiry comes back as dd/MM/yyyy text, here five days after today as set by Component.
        Assert.Equal(Today.AddDays(5).ToString("dd/MM/yyyy"), top.Rows(0)("ExpiryDate"))
        ' The stored rack code R01 is read back as its name "Rack 1".
        Assert.Equal("Rack 1", top.Rows(0)("RackName"))
        Dim subComponents = _bll.GetBloodComponentSubDetailsInfo(processCode, HoCode, "C01")
        Assert.Equal(1, subComponents.Rows.Count)
        Assert.Equal(rbc.SeperatedComponentList(0).BagNo, subComponents.Rows(0)("BagNo"))
    End Sub

    <Fact>
    Public Sub BagAndSegmentChecksFindStoredBagsAndOtherBleedingsSegments()
        Dim bleedCode As Integer = InsertBleeding()
        Dim bagNo As String = Unique("B"), segmentNo As String = Unique("S")
        ' Before anything is saved the bag is unknown.
        Assert.Equal("N", _bll.ConfirmWhetherBagNumExists(bagNo, "cb", HoCode))
        Assert.True(_bll.InsertBloodComponentsSeperated(Header(bleedCode, Component("C02", bagNo, 100, segmentNo)), "", "NS", False, "", "", False, HoCode))

        ' The lower-cased bag is still found, so the bag check ignores case. The same bag under
        ' head office HO2 is not found, so the check is per head office.
        Assert.Equal("Y", _bll.ConfirmWhetherBagNumExists(bagNo.ToLower(), "cb", HoCode))
        Assert.Equal("N", _bll.ConfirmWhetherBagNumExists(bagNo, "cb", "HO2"))
        ' The segment counts as taken when asked about another bleeding. It does not count for the
        ' bleeding that owns it, so re-saving that bleeding is not blocked by its own segment.
        Assert.Equal("Y", _bll.ConfirmWhetherSegementNumExists(segmentNo, HoCode, InsertBleeding()))
        Assert.Equal("N", _bll.ConfirmWhetherSegementNumExists(segmentNo, HoCode, bleedCode))
    End Sub

    <Fact>
    Public Sub SavingAgainReplacesTheComponentsOnlyWithEditVal()
        Dim bleedCode As Integer = InsertBleeding()
        Assert.True(_bll.InsertBloodComponentsSeperated(Header(bleedCode, Component("C01", Unique("B"), 200, "S1")), "", "NS", False, "", "", False, HoCode))
        ' The process code is kept so the edit below can be shown to reuse it rather than create a
        ' new header.
        Dim processCode = _bll.GetBloodComponentHeaderInfo(bleedCode, False, HoCode).Rows(0)("BCSH_PROCESSCODE")

        ' Without EditVal a second separation of the bleeding is refused and nothing changes.
        Assert.False(_bll.InsertBloodComponentsSeperated(Header(bleedCode, Component("C03", Unique("B"), 50, "S1")), "", "NS", False, "", "", False, HoCode))
        Assert.Equal("RBC", _bll.GetBloodComponentSubDetailsInfo(processCode, HoCode, "").Rows(0)("ComponentName"))

        Dim edited = Header(bleedCode, Component("C03", Unique("B"), 50, "S1"))
        edited.ProcessBy = "LT02"
        ' With EditVal "1" the save replaces the separation. The header keeps its process code,
        ' its technician changes to LT02, and the single RBC row gives way to one Platelets row.
        Assert.True(_bll.InsertBloodComponentsSeperated(edited, "1", "NS", False, "", "", False, HoCode))
        Dim headerInfo = _bll.GetBloodComponentHeaderInfo(bleedCode, False, HoCode)
        Assert.Equal(processCode, headerInfo.Rows(0)("BCSH_PROCESSCODE"))
        ' LTC_DESC follows the new ProcessBy, which shows the header row itself is updated and not
        ' only its components.
        Assert.Equal("Ravi Kumar", headerInfo.Rows(0)("LTC_DESC"))
        Dim components = _bll.GetBloodComponentSubDetailsInfo(processCode, HoCode, "")
        Assert.Equal(1, components.Rows.Count)
        Assert.Equal("Platelets", components.Rows(0)("ComponentName"))
    End Sub

    <Fact>
    Public Sub RejectionMarksTheBleedingInactiveWithItsInfections()
        Dim bleedCode As Integer = InsertBleeding()
        ' One flag, HCV, is set, along with one infection code, C001, which is expected in
        ' bb_bleeding_infection.
        Dim infections As New BloodBankBloodInfectionsDto With {.HCV = "Y",
            .InfectNames = New List(Of BloodInfectionamesDTO) From {New BloodInfectionamesDTO With {.BIC_CODE = "C001"}}}

        Assert.True(_bll.UpdateBleedingAsInactive(bleedCode.ToString(), infections, HoCode))

        ' A rejected bleeding leaves the not-separated list.
        Assert.False(IsListed(False, bleedCode))
        Assert.Equal("Y", Sql("SELECT bbbd_hcv FROM bb_bleeding_details WHERE bbbd_code = @p0", bleedCode))
        Assert.Equal("C001", Sql("SELECT bbi_bic_code FROM bb_bleeding_infection WHERE bbi_bleedcode = @p0", bleedCode))
        ' The same call under head office HO2 returns False, so the rejection only applies within
        ' the bleeding's own head office.
        Assert.False(_bll.UpdateBleedingAsInactive(bleedCode.ToString(), infections, "HO2"))
    End Sub

End Class
