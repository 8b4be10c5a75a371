' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.Support, which Mono does not ship. Format
' hands on to Visual Basic's own Format.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public NotInheritable Class Support
        Public Shared Function Format(ByVal expression As Object, Optional ByVal style As String = "") As String
            Return Strings.Format(expression, style)
        End Function
    End Class

End Namespace
