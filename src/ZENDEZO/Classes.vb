Namespace ZENDEZO

Public NotInheritable Class MultiArray
    Implements IComparable

    Public Array1() As Object

    Public Sub New(ByVal Array1a() As Object, ByVal M As Long)
        ' Constructor for MultiArray
        ReDim Array1(M)
        Dim I As Long
        For I = 0 To M
            Array1(I) = Array1a(I)
        Next I
    End Sub

    Public Function CompareTo(ByVal Compare As Object) As Integer Implements IComparable.CompareTo
        ' Compare two arrays, and indicate which one is bigger
        ' or if they are equal
        Dim Compare1 As MultiArray
        Compare1 = CType(Compare, MultiArray)

        Dim I, N As Long
        N = Array1.Length - 1
        ' The first unequal position decides; the other array must be at least as long as this
        ' one.
        For I = 0 To N
            If Array1(I) < Compare1.Array1(I) Then Return -1
            If Array1(I) > Compare1.Array1(I) Then Return 1
        Next I
        Return 0
    End Function
End Class

Public NotInheritable Class OrdinalComparer
    Implements IComparer
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        ' Compares using CompareOrdinal instead of usual Compare method.
        Dim s1 As String = DirectCast(x, String)
        Dim s2 As String = DirectCast(y, String)
        ' Only the sign of the result counts, not its size.
        Compare = String.CompareOrdinal(s1, s2)
    End Function
End Class
End Namespace
