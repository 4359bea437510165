Imports Npgsql
Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Bleedings, their separation into components and the blood bank masters. Bleeding and
    ''' process codes are read with Val, as the page reads them.
    ''' </summary>
    Public Class BloodBankBLL

        ''' <summary>
        ''' The active bleedings of the head office: those with a saved separation when separated is
        ''' True, those without when False. The nine filters of the bleeding list are not applied here.
        ''' </summary>
        Public Function GetBleededDonorsDetails(ByVal separated As Boolean, ByVal filter1 As String, ByVal filter2 As String, ByVal filter3 As String, ByVal filter4 As String, ByVal filter5 As String, ByVal filter6 As String, ByVal filter7 As String, ByVal filter8 As String, ByVal filter9 As String, ByVal hoCode As String) As DataTable
            Return Query("SELECT b.bbbd_code AS ""BleedingRefernceCode"", b.bbbd_bleeddate AS ""BleededDate"", b.bbbd_wholebloodbagno AS ""WholeBloodBagNo"", " &
                         "b.bbbd_regptno AS ""Dnc_Regptno"", b.bbbd_rack AS ""Rack"", b.bbbd_bloodvolume AS ""BloodVolumeInBag"", b.bbbd_segmentno AS ""BBBD_SEGMENTNO"", " &
                         "b.bbbd_lotno AS ""BBBD_LOTNO"", b.bbbd_bgc_code AS ""BloodGroup"", g.bgc_name AS ""BGC_NAME"", g.bgc_rhtype AS ""BGC_RHTYPE"" " &
                         "FROM bb_bleeding_details b LEFT JOIN bb_blood_group g ON g.bgc_code = b.bbbd_bgc_code " &
                         "WHERE b.bbbd_hocode = @ho AND b.bbbd_active = 'Y' " &
                         "AND EXISTS (SELECT 1 FROM bb_component_header h WHERE h.bcsh_bleedcode = b.bbbd_code) = @separated ORDER BY b.bbbd_code",
                         Param("ho", hoCode), Param("separated", separated))
        End Function

        ''' <summary>Days a whole blood bag of the group keeps at the head office; 0 when none is set.</summary>
        Public Function GetWholeBloodExpiryDateDays(ByVal bloodGroup As Object, ByVal hoCode As String) As Integer
            Return CInt(Val(Scalar("SELECT bwe_days FROM bb_wholeblood_expiry WHERE bwe_bgc_code = @group AND bwe_hocode = @ho", Param("group", bloodGroup), Param("ho", hoCode))))
        End Function

        ''' <summary>The saved separation header of the bleeding.</summary>
        Public Function getComponentHeader(ByVal bleedCode As Object) As DataTable
            Return Query("SELECT bcsh_processcode AS ""BCSH_PROCESSCODE"", bcsh_processdate AS ""BCSH_PROCESSDATE"", bcsh_processby AS ""BCSH_PROCESSBY"", bcsh_lotno AS ""BCSH_LOTNO"" " &
                         "FROM bb_component_header WHERE bcsh_bleedcode = @bleed", Param("bleed", CLng(Val(bleedCode))))
        End Function

        ''' <summary>That header at the head office, with the name of the lab technician who processed it.</summary>
        Public Function GetBloodComponentHeaderInfo(ByVal bleedCode As Object, ByVal flag As Boolean, ByVal hoCode As String) As DataTable
            Return Query("SELECT h.bcsh_processcode AS ""BCSH_PROCESSCODE"", h.bcsh_processdate AS ""BCSH_PROCESSDATE"", h.bcsh_processby AS ""BCSH_PROCESSBY"", " &
                         "h.bcsh_lotno AS ""BCSH_LOTNO"", l.ltc_desc AS ""LTC_DESC"" FROM bb_component_header h JOIN bb_lab_technician l ON l.lt_code = h.bcsh_processby " &
                         "WHERE h.bcsh_bleedcode = @bleed AND h.bcsh_hocode = @ho", Param("bleed", CLng(Val(bleedCode))), Param("ho", hoCode))
        End Function

        ''' <summary>
        ''' The stored components of the separation whose root component is rootComponentCode
        ''' (empty: the top-level components), in sort order, named from the masters.
        ''' </summary>
        Public Function GetBloodComponentSubDetailsInfo(ByVal processCode As Object, ByVal hoCode As String, ByVal rootComponentCode As String) As DataTable
            Return Query("SELECT d.bcsd_sortorder AS ""SLno"", d.bcsd_component AS ""ComponentCode"", c.bcm_name AS ""ComponentName"", d.bcsd_type AS ""TypeCode"", " &
                         "t.brt_name AS ""TypeName"", d.bcsd_finalbagno AS ""BagNo"", d.bcsd_bagno AS ""UnformattedBagNo"", d.bcsd_bloodvolume AS ""BloodVolume"", " &
                         "d.bcsd_bloodper AS ""BloodPer"", to_char(d.bcsd_expirydate, 'DD/MM/YYYY') AS ""ExpiryDate"", d.bcsd_expiryperioddays AS ""ExpiryPeriodDays"", " &
                         "d.bcsd_segmentno AS ""SegmentNo"", d.bcsd_rack AS ""RackCode"", r.brk_name AS ""RackName"", d.bcsd_remarks AS ""Remarks"" " &
                         "FROM bb_component_detail d JOIN bb_component_header h ON h.bcsh_processcode = d.bcsd_processcode " &
                         "LEFT JOIN bb_component c ON c.bcm_code = d.bcsd_component LEFT JOIN bb_rbc_type t ON t.brt_code = d.bcsd_type " &
                         "LEFT JOIN bb_rack r ON r.brk_code = d.bcsd_rack " &
                         "WHERE d.bcsd_processcode = @process AND h.bcsh_hocode = @ho AND COALESCE(d.bcsd_rootcomponent, '') = @root ORDER BY d.bcsd_sortorder",
                         Param("process", CLng(Val(processCode))), Param("ho", hoCode), Param("root", If(rootComponentCode, "")))
        End Function

        ''' <summary>
        ''' "Y" when a stored component bag of the head office has that number (upper-cased), else
        ''' "N". bagType is "cb", component bags, the only bags this module stores.
        ''' </summary>
        Public Function ConfirmWhetherBagNumExists(ByVal bagNo As String, ByVal bagType As String, ByVal hoCode As String) As String
            Return If(CBool(Scalar("SELECT EXISTS (SELECT 1 FROM bb_component_detail d JOIN bb_component_header h ON h.bcsh_processcode = d.bcsd_processcode " &
                                   "WHERE upper(d.bcsd_finalbagno) = upper(@bag) AND h.bcsh_hocode = @ho)", Param("bag", bagNo), Param("ho", hoCode))), "Y", "N")
        End Function

        ''' <summary>"Y" when the segment number is stored on the separation of another bleeding, else "N".</summary>
        Public Function ConfirmWhetherSegementNumExists(ByVal segmentNo As String, ByVal hoCode As String, ByVal bleedCode As Object) As String
            Return If(CBool(Scalar("SELECT EXISTS (SELECT 1 FROM bb_component_detail d JOIN bb_component_header h ON h.bcsh_processcode = d.bcsd_processcode " &
                                   "WHERE upper(d.bcsd_segmentno) = upper(@segment) AND h.bcsh_hocode = @ho AND h.bcsh_bleedcode <> @bleed)",
                                   Param("segment", segmentNo), Param("ho", hoCode), Param("bleed", CLng(Val(bleedCode))))), "Y", "N")
        End Function

        ''' <summary>
        ''' Stores the separation in one transaction: a new header with its components and each
        ''' component's sub-components, or, with editVal given and a separation already stored for the
        ''' bleeding, that header updated and its components replaced. The four options between status
        ''' and hoCode (the page passes False, "", "", False) are not stored by this module. Returns
        ''' False, with nothing kept and the error logged, when the database refuses it.
        ''' </summary>
        Public Function InsertBloodComponentsSeperated(ByVal header As BloodBankComponentSeperationHEADERDto, ByVal editVal As String, ByVal status As String, ByVal option1 As Boolean, ByVal option2 As String, ByVal option3 As String, ByVal option4 As Boolean, ByVal hoCode As String) As Boolean
            Try
                Using connection As NpgsqlConnection = Open(), transaction As NpgsqlTransaction = connection.BeginTransaction()
                    Dim processCode As Object = Nothing
                    If Not String.IsNullOrEmpty(editVal) Then
                        processCode = Command(connection, "SELECT bcsh_processcode FROM bb_component_header WHERE bcsh_bleedcode = @bleed AND bcsh_hocode = @ho",
                                              Param("bleed", header.BleedCode), Param("ho", hoCode)).ExecuteScalar()
                    End If
                    Dim values() As NpgsqlParameter = {Param("bleed", header.BleedCode), Param("ho", hoCode), Param("date", header.ProcessDate), Param("by", header.ProcessBy),
                        Param("user", header.UserCode), Param("lot", header.LotNo), Param("groupname", header.NameBloodGroup), Param("rh", header.RHtypeBloodGroup),
                        Param("group", header.BloodGroup), Param("status", status), Param("process", processCode)}
                    If processCode Is Nothing Then
                        processCode = Command(connection, "INSERT INTO bb_component_header (bcsh_bleedcode, bcsh_hocode, bcsh_processdate, bcsh_processby, bcsh_usercode, bcsh_lotno, " &
                                              "bcsh_bloodgroupname, bcsh_rhtype, bcsh_bloodgroup, bcsh_status) VALUES (@bleed, @ho, @date, @by, @user, @lot, @groupname, @rh, @group, @status) " &
                                              "RETURNING bcsh_processcode", values).ExecuteScalar()
                    Else
                        Command(connection, "UPDATE bb_component_header SET bcsh_processdate = @date, bcsh_processby = @by, bcsh_usercode = @user, bcsh_lotno = @lot, " &
                                "bcsh_bloodgroupname = @groupname, bcsh_rhtype = @rh, bcsh_bloodgroup = @group, bcsh_status = @status WHERE bcsh_processcode = @process", values).ExecuteNonQuery()
                        Command(connection, "DELETE FROM bb_component_detail WHERE bcsd_processcode = @process", Param("process", processCode)).ExecuteNonQuery()
                    End If
                    For Each component As BloodBankComponentSeperationDETAILDto In header.ComponentList
                        InsertDetail(connection, processCode, component)
                        For Each subComponent As BloodBankComponentSeperationDETAILDto In If(component.SeperatedComponentList, New List(Of BloodBankComponentSeperationDETAILDto))
                            InsertDetail(connection, processCode, subComponent)
                        Next
                    Next
                    transaction.Commit()
                End Using
                Return True
            Catch ex As NpgsqlException
                Call New GenFunction().AddToLogFile("Method : InsertBloodComponentsSeperated , Exception: " & ex.Message, ex, header.UserCode, "")
                Return False
            End Try
        End Function

        Private Sub InsertDetail(ByVal connection As NpgsqlConnection, ByVal processCode As Object, ByVal detail As BloodBankComponentSeperationDETAILDto)
            Command(connection, "INSERT INTO bb_component_detail (bcsd_processcode, bcsd_sortorder, bcsd_component, bcsd_type, bcsd_bagno, bcsd_finalbagno, bcsd_bloodvolume, " &
                    "bcsd_bloodper, bcsd_expirydate, bcsd_expiryperioddays, bcsd_remarks, bcsd_rack, bcsd_segmentno, bcsd_lotno, bcsd_bleededdate, bcsd_rootcomponent) " &
                    "VALUES (@process, @sort, NULLIF(@component, ''), NULLIF(@type, ''), @bag, @finalbag, @volume, @per, @expiry, @days, @remarks, NULLIF(@rack, ''), " &
                    "@segment, @lot, @bleeded, NULLIF(@root, ''))",
                    Param("process", processCode), Param("sort", detail.SortOrder), Param("component", detail.Component), Param("type", detail.Type),
                    Param("bag", detail.BagNo), Param("finalbag", detail.FinalBagNo), Param("volume", detail.BloodVolume), Param("per", detail.BloodPer),
                    Param("expiry", DateOrNull(detail.ExpiryDate)), Param("days", If(Trim(detail.ExpiryPeriodDays) = "", Nothing, CObj(CInt(Val(detail.ExpiryPeriodDays))))),
                    Param("remarks", detail.Remarks), Param("rack", detail.Rack), Param("segment", detail.SegmentNo), Param("lot", detail.LotNo),
                    Param("bleeded", DateOrNull(detail.BleededDate)), Param("root", detail.RootComponentCode)).ExecuteNonQuery()
        End Sub

        Private Shared Function DateOrNull(ByVal value As Date) As Object
            Return If(value = Nothing, Nothing, CObj(value))
        End Function

        ''' <summary>
        ''' Marks the bleeding of the head office inactive with the infections found: the "Y" flags and
        ''' the codes in InfectNames. False when no such bleeding is stored.
        ''' </summary>
        Public Function UpdateBleedingAsInactive(ByVal bleedCode As Object, ByVal infections As BloodBankBloodInfectionsDto, ByVal hoCode As String) As Boolean
            Using connection As NpgsqlConnection = Open(), transaction As NpgsqlTransaction = connection.BeginTransaction()
                Dim code As Long = CLng(Val(bleedCode))
                If Command(connection, "UPDATE bb_bleeding_details SET bbbd_active = 'N', bbbd_abnormalhb = @abnormalhb, bbbd_antihiv = @antihiv, bbbd_hbsag = @hbsag, " &
                           "bbbd_hcv = @hcv, bbbd_highlowbp = @highlowbp, bbbd_irregud_antib = @irregud, bbbd_mp = @mp, bbbd_surgical_cause = @surgical, bbbd_vdrl = @vdrl " &
                           "WHERE bbbd_code = @bleed AND bbbd_hocode = @ho",
                           Param("abnormalhb", infections.AbnormalHb), Param("antihiv", infections.AntiHiv), Param("hbsag", infections.HBSAG), Param("hcv", infections.HCV),
                           Param("highlowbp", infections.HIGHLOWBP), Param("irregud", infections.IRREGUD_ANTIB), Param("mp", infections.MP),
                           Param("surgical", infections.SURGICAL_CAUSE), Param("vdrl", infections.VDRL), Param("bleed", code), Param("ho", hoCode)).ExecuteNonQuery() = 0 Then
                    Return False
                End If
                For Each infection As BloodInfectionamesDTO In infections.InfectNames
                    Command(connection, "INSERT INTO bb_bleeding_infection (bbi_bleedcode, bbi_bic_code) VALUES (@bleed, @infection)",
                            Param("bleed", code), Param("infection", infection.BIC_CODE)).ExecuteNonQuery()
                Next
                transaction.Commit()
            End Using
            Return True
        End Function

        Public Function GetBloodInfections() As DataTable
            Return Query("SELECT bic_code AS ""BIC_CODE"", bic_name AS ""BIC_NAME"" FROM bb_infection")
        End Function

        Public Function GetBloodBankParaMeterSettings(ByVal hoCode As String) As BloodBankParamSetingDTO
            Return New BloodBankParamSetingDTO With {
                .Infectionstypes = Convert.ToString(Scalar("SELECT bps_infectionstypes FROM bb_param_setting WHERE bps_hocode = @ho", Param("ho", hoCode)))}
        End Function

        ''' <summary>The bag numbering mode in use: AUTO, TYPE1 or TYPE2.</summary>
        Public Function DefaultBagGenType() As String
            Return Convert.ToString(Scalar("SELECT bgt_code FROM bb_bag_gen_type WHERE bgt_default"))
        End Function

        ''' <summary>BGC_NAME of each blood group row, of the named group only when filter is given.</summary>
        Public Function GetBloodGroups(ByVal filter As String) As DataTable
            Return Query("SELECT bgc_name AS ""BGC_NAME"" FROM bb_blood_group WHERE @filter = '' OR bgc_name = @filter", Param("filter", filter))
        End Function

        ''' <summary>Each group's RH types, with the text shown for them.</summary>
        Public Function loadBloodPolarity() As DataTable
            Return Query("SELECT bgc_name AS ""BGC_NAME"", bgc_rhtype AS ""BGC_RHTYPE"", bgc_alias AS ""alias"" FROM bb_blood_group ORDER BY bgc_rhtype DESC")
        End Function

        ''' <summary>LT_CODE and LTC_DESC of the user's default lab technician; no row when none.</summary>
        Public Function GetDefaultLabTechnician(ByVal userCode As String) As DataTable
            Return Query("SELECT l.lt_code AS ""LT_CODE"", l.ltc_desc AS ""LTC_DESC"" FROM bb_user_lab_technician u JOIN bb_lab_technician l ON l.lt_code = u.lt_code " &
                         "WHERE u.ult_usercode = @user", Param("user", userCode))
        End Function

    End Class
End Namespace
