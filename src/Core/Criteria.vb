Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' The conditions of a Retrieve, all of which must hold: each a field, an operator and a value, which always travels
    ''' as a parameter. Arg4 is taken for the callers' form and has no bearing on the result.
    ''' </summary>
    Public Class Criteria
        Public ReadOnly Items As New List(Of Object())

        Public Sub Add(ByVal Field As String, ByVal [Operator] As String, ByVal Value As Object, ByVal Arg4 As String)
            Items.Add(New Object() {Field, [Operator], Value})
        End Sub
    End Class
End Namespace
