Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>A separation of one bleeding into components, as the entry form saves it.</summary>
    Public Class BloodBankComponentSeperationHEADERDto
        Public Property BleedCode As Long
        Public Property ProcessCode As String
        Public Property ProcessDate As Date
        ''' <summary>Code of the lab technician who processed the bag.</summary>
        Public Property ProcessBy As String
        Public Property UserCode As String
        Public Property LotNo As String
        Public Property NameBloodGroup As String
        Public Property RHtypeBloodGroup As String
        Public Property BloodGroup As String
        Public Property ComponentList As List(Of BloodBankComponentSeperationDETAILDto)
    End Class

    ''' <summary>One component bag of a separation, or a sub-component of one.</summary>
    Public Class BloodBankComponentSeperationDETAILDto
        Public Property HeaderCode As String
        Public Property SortOrder As Integer
        Public Property Component As String
        Public Property Type As String
        ''' <summary>The bag number as entered, unformatted.</summary>
        Public Property BagNo As String
        ''' <summary>The bag number as shown in the list.</summary>
        Public Property FinalBagNo As String
        Public Property BloodVolume As Double
        Public Property BloodPer As Double
        ''' <summary>Nothing (Date.MinValue) when the row has no expiry date.</summary>
        Public Property ExpiryDate As Date
        ''' <summary>Text from a hidden field; it may be empty.</summary>
        Public Property ExpiryPeriodDays As String
        Public Property Remarks As String
        Public Property Rack As String
        Public Property SegmentNo As String
        Public Property LotNo As String
        Public Property BleededDate As Date
        ''' <summary>Component code of the parent component; empty for a top-level component.</summary>
        Public Property RootComponentCode As String
        Public Property SeperatedComponentList As List(Of BloodBankComponentSeperationDETAILDto)
    End Class

    ''' <summary>The infections a bleeding is rejected for: "Y" flags, or codes in InfectNames.</summary>
    Public Class BloodBankBloodInfectionsDto
        Public Property AbnormalHb As String
        Public Property AntiHiv As String
        Public Property HBSAG As String
        Public Property HCV As String
        Public Property HIGHLOWBP As String
        Public Property IRREGUD_ANTIB As String
        Public Property MP As String
        Public Property SURGICAL_CAUSE As String
        Public Property VDRL As String
        Public Property InfectNames As List(Of BloodInfectionamesDTO)
    End Class

    Public Class BloodInfectionamesDTO
        Public Property BIC_CODE As String
    End Class

    Public Class BloodBankParamSetingDTO
        ''' <summary>"N": the fixed list of infection flags; anything else: every infection by code.</summary>
        Public Property Infectionstypes As String
    End Class

End Namespace
