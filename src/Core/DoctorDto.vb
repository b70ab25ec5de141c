Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' One doctor as DoctorBLL.Retrieve builds it; only the docname column is read.
    ''' </summary>
    Public Class DoctorDto
        Public Property DocName As String
    End Class
End Namespace
