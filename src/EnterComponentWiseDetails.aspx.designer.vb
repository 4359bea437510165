Partial Public Class BloodBank_EnterComponentWiseDetails

    Protected WithEvents divPatientTitle As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager

    Protected WithEvents hidDonorId As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    Protected WithEvents hidRegptno As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    Protected WithEvents txtBleededCode As Global.System.Web.UI.HtmlControls.HtmlInputText

    Protected WithEvents hidHeaderCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    Protected WithEvents txtBleededDate As Global.System.Web.UI.HtmlControls.HtmlInputText

    Protected WithEvents txtWholeBloodBagNo As Global.System.Web.UI.HtmlControls.HtmlInputText

    Protected WithEvents hidWholeBloodBagNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    Protected WithEvents txtRack As Global.System.Web.UI.HtmlControls.HtmlInputText

    Protected WithEvents txtBloodVolume As Global.System.Web.UI.HtmlControls.HtmlInputText

    Protected WithEvents txtExpiryDate As Global.System.Web.UI.HtmlControls.HtmlInputText

    Protected WithEvents txtProcessedDate As Global.System.Web.UI.HtmlControls.HtmlInputText

    Protected WithEvents txtProcessedBy As Global.System.Web.UI.HtmlControls.HtmlInputText

    Protected WithEvents hidBleededBy As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    Protected WithEvents txtLotNo As Global.System.Web.UI.HtmlControls.HtmlInputText

    Protected WithEvents DRPbloodGroups As Global.System.Web.UI.WebControls.DropDownList

    Protected WithEvents DRPBloodPolarity As Global.System.Web.UI.WebControls.DropDownList

    Protected WithEvents btnLabresult As Global.System.Web.UI.HtmlControls.HtmlInputButton

    Protected WithEvents ChkInfections As Global.System.Web.UI.WebControls.CheckBoxList

    Protected WithEvents PNLdiagnosis As Global.System.Web.UI.WebControls.Panel

    Protected WithEvents PNLBleedingInfo As Global.System.Web.UI.WebControls.Panel

    Protected WithEvents LBLrejection As Global.System.Web.UI.WebControls.Label

    Protected WithEvents hdnMode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    Protected WithEvents hdnSubMode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    Protected WithEvents hdnBloodVol As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    Protected WithEvents hdnrow As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    Protected WithEvents rptItemSelection As Global.System.Web.UI.WebControls.Repeater

    Protected WithEvents updPanel1 As Global.System.Web.UI.UpdatePanel

    Protected WithEvents divRepeater As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    Protected WithEvents btnUpdateExpiryDate As Global.System.Web.UI.HtmlControls.HtmlInputButton

    Protected WithEvents hidEditval As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    Protected WithEvents hidTotalBloodUtrilized As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    Protected WithEvents hdnBagGenType As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    Protected WithEvents btnbarCode As Global.System.Web.UI.HtmlControls.HtmlInputButton

    Protected WithEvents btnRegistration As Global.System.Web.UI.HtmlControls.HtmlInputButton

    Protected WithEvents btnRegClear As Global.System.Web.UI.HtmlControls.HtmlInputButton

    Protected WithEvents btnRegClose As Global.System.Web.UI.HtmlControls.HtmlInputButton

    Protected WithEvents UPDpanel As Global.System.Web.UI.UpdatePanel

    Protected WithEvents hdnSegmentNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    Protected WithEvents hdnparam As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    Protected WithEvents btnCloseImgUpload As Global.System.Web.UI.HtmlControls.HtmlInputButton

    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected Shadows ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected Shadows ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property
End Class
