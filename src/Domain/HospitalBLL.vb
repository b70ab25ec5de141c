Namespace Cylaza.Mediware.CAS.Domain

    Public Class HospitalBLL

        ''' <summary>
        ''' The hospitals the user works in: MH_CODE and MHC_DESC.
        ''' </summary>
        Public Function GetMultiHospital(ByVal UserCode As String) As DataTable
            Return GetTable("SELECT h.mh_code AS ""MH_CODE"", h.mhc_desc AS ""MHC_DESC"" FROM hospital h JOIN user_hospital u ON u.mh_code = h.mh_code WHERE u.user_code = @p0 ORDER BY h.mhc_desc", UserCode)
        End Function
    End Class
End Namespace
