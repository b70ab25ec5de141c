Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' The conditions of a Retrieve: each a field, an operator, a value and the conjunction (AND when empty) that joins
    ''' it to the condition before it. The value always travels as a parameter.
    ''' </summary>
    Public Class Criteria
        Public ReadOnly Items As New List(Of Object())

        Public Sub Add(ByVal Field As String, ByVal [Operator] As String, ByVal Value As Object, ByVal Conjunction As String)
            Items.Add(New Object() {Field, [Operator], Value, Conjunction})
        End Sub
    End Class
End Namespace
