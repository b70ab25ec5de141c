Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' One favourite medicine as the page saves it, or the range and options of a copy from bills. DoctorCode holds
    ''' the department's code when a department's favourites are saved.
    ''' </summary>
    Public Class MedicineDto
        Public Property Favourites As Boolean
        Public Property MedicineCode As String
        Public Property ExternalMedicineCode As Integer
        Public Property DoctorCode As String
        Public Property ConsultType As String
        Public Property UnCode As String
        Public Property DefaultUOMCode As String
        Public Property Dosage As String
        Public Property FrequencyCode As String
        Public Property Period As String
        Public Property PeriodType As String
        Public Property Remarks As String
        Public Property UserCode As String
        Public Property FromDate As Date
        Public Property ToDate As Date
        Public Property MultiHospitalCode As String
        Public Property ChkIncludeFavMedi As Boolean
    End Class
End Namespace
