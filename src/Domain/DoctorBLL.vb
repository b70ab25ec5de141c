Namespace Cylaza.Mediware.CAS.Domain

    Public Class DoctorBLL

        ''' <summary>
        ''' The doctors that meet every condition of the criteria (fields are the doctor table's columns: DoCode, DocName).
        ''' </summary>
        Public Function Retrieve(ByVal Criteria As Criteria) As List(Of DoctorDto)
            Dim where As New Text.StringBuilder
            Dim values As New List(Of Object)
            For Each condition As Object() In Criteria.Items
                If values.Count > 0 Then where.Append(" " & If(condition(3) = "", "AND", condition(3)) & " ")
                where.Append(condition(0) & " " & condition(1) & " @p" & values.Count)
                values.Add(condition(2))
            Next
            Dim dt As DataTable = GetTable("SELECT docname FROM doctor" & If(values.Count > 0, " WHERE " & where.ToString(), "") & " ORDER BY docname", values.ToArray())
            Return dt.Rows.Cast(Of DataRow).Select(Function(row) New DoctorDto With {.DocName = row("docname")}).ToList()
        End Function
    End Class
End Namespace
