' Stand-in for Microsoft.VisualBasic.Compatibility.VB6 (the VB6 compatibility library, not on this
' machine): the two Support functions the program calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support

        ' VB6 turns a numeric string into a number before applying a numeric style, so "3" with
        ' "00" gives "03"; any other string comes back unchanged.
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If TypeOf Expression Is String Then
                If Not IsNumeric(Expression) Then Return Expression
                Expression = CDbl(Expression)
            End If
            Return Strings.Format(Expression, Style)
        End Function

        ' App.Path: the program's folder, without a trailing separator.
        Public Function GetPath() As String
            Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar)
        End Function

    End Module

End Namespace
