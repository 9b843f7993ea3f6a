Namespace Cylaza.Mediware.CAS.Core
    Public Class InPatientBLL
        ''' <summary>
        ''' Every pharmacy, with PH_CODE and PHC_NAME.
        ''' </summary>
        Public Function GetAllPharmacies() As DataTable
            Return XmlData.Lookup("Pharmacy", {}, {})
        End Function
    End Class
End Namespace
