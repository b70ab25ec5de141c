Namespace Cylaza.Mediware.CAS.Domain

    Public Class DoctorBLL

        ''' <summary>
        ''' The doctors that meet every condition of the criteria (fields are columns of the doctor table: DoCode, DocName).
        ''' </summary>
        Public Function Retrieve(ByVal Criteria As Criteria) As List(Of DoctorDto)
            Dim conditions = Criteria.Items.Select(Function(condition, i) condition(0) & " " & condition(1) & " @p" & i)
            Dim values As Object() = Criteria.Items.Select(Function(condition) condition(2)).ToArray()
            Dim dt As DataTable = GetTable("SELECT docname FROM doctor" & If(values.Length > 0, " WHERE " & String.Join(" AND ", conditions), "") & " ORDER BY docname", values)
            Return dt.Rows.Cast(Of DataRow).Select(Function(row) New DoctorDto With {.DocName = row("docname")}).ToList()
        End Function
    End Class
End Namespace
