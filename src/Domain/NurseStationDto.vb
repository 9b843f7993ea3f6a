Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' The nurse-station settings of one outlet, as the settings page saves and loads them.
    ''' </summary>
    Public Class NurseStationDto
        ''' <summary>
        ''' OUCODE is the key of the stored row. SetNurseParam finds the NurseParam row whose OUCODE
        ''' column text equals it, and GetNurseParam compares that column with the outlet code asked
        ''' for. Its "" default keeps that comparison working on a fresh DTO.
        ''' </summary>
        Public Property OUCODE As String = ""

        ''' <summary>
        ''' Each Boolean is stored as its text, "True" or "False", and read back with
        ''' Convert.ChangeType, which parses that text. A fresh DTO, or a row with no value in a
        ''' column, leaves it False.
        ''' </summary>
        Public Property HIDEDRUGSCHCOLUMNS As Boolean
        Public Property SHOWSIGNIFICANTDATA As Boolean
        Public Property VERBALORDEREYEWITNESS As Boolean
        Public Property DISCHARGEDPATIENTS As Boolean
        Public Property BLOCKZEROSTOCKMEDICINE As Boolean
        Public Property QUCKRSLTAUTOVERIFCATION As Boolean
        Public Property LabtypeRequest As Boolean
        Public Property PathologyPro As Boolean
        Public Property DefaultPharmacy As Boolean
        Public Property BlockBillAfterverify As Boolean
        Public Property SchMedRefund As Boolean
        Public Property ShowDiscInBilling As Boolean
        Public Property EnablePharmReqOnSchedule As Boolean
        Public Property EnableSampleRejectNotify As Boolean
        Public Property SHOWBLADDERIRRGN As Boolean

        ''' <summary>
        ''' The string fields start as "" rather than Nothing. An outlet with no saved row, or a
        ''' column that is missing or DBNull, therefore loads as "", and the page can bind it
        ''' without a null check.
        ''' </summary>
        Public Property CN_PHCODE As String = ""
        Public Property OU_PHCODE As String = ""
        Public Property CNLABCODE As String = ""
        Public Property OULABCODE As String = ""
        Public Property TaxCode As String = ""
        Public Property ManufactCode As String = ""
        Public Property LMTENTRYHOURS As String = ""
        Public Property Default_OU_PHCODE As String = ""
        Public Property IntakeCategory1 As String = ""
        Public Property IntakeCategory2 As String = ""
        Public Property IntakeCategory3 As String = ""
        Public Property OutPutCategory1 As String = ""
        Public Property OutPutCategory2 As String = ""
        Public Property OutPutCategory3 As String = ""
        Public Property OutPutCategory4 As String = ""
        Public Property DefaultPhCode As String = ""
    End Class
End Namespace
