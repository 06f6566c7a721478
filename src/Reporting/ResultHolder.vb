' Declares a string constant and two large record structures that group counts, scalar values,
' labels, text, and one- and two-dimensional arrays for the reporting code. Neither structure has
' methods. Every array field starts as Nothing and must be allocated before use. Copying either
' structure by assignment copies only the array references, so both copies share the same arrays.
Namespace Reporting
Module ResultHolder

    ''' <summary>
    ''' This Friend constant is visible only inside the assembly, and its value is fixed at compile
    ''' time wherever it is used.
    ''' </summary>
    Friend Const ModeSuffix As String = "$S"

    ''' <summary>
    ''' Because Outcome is Friend, it cannot appear in the signature of any Public member.
    ''' </summary>
    Friend Structure Outcome
        Public TableCount As Integer
        ''' <summary>
        ''' Each array in this declaration is independent and stays Nothing until it is assigned.
        ''' </summary>
        Public VarianceValues(), LowerValues(), UpperValues(), MeanValues() As Double
        Public Level, Tolerance As Double
        Public Sizes() As Double
        ''' <summary>
        ''' The (,) form declares rectangular arrays indexed by row and column, not arrays of
        ''' arrays, so every row has the same length.
        ''' </summary>
        Public Matrix1(,), Matrix2(,), Matrix3(,), Matrix4(,) As Double
        Public Matrix5(,), Matrix6(,), Matrix7(,), Matrix8(,) As Double
        Public Matrix9(,), Matrix10(,), Matrix11(,), Matrix12(,) As Double
        Public Matrix13(,), Matrix14(,), Matrix15(,), Matrix16(,) As Double
        Public Matrix17(,), Matrix18(,), Matrix19(,), Matrix20(,) As Double
        Public Matrix21(,), Matrix22(,), Matrix23(,), Matrix24(,) As Double
        Public Matrix25(,) As Double
        Public RowLabels() As String, ColumnLabels() As String
        Public Value1 As Double
        Public Count1, Count2, Count3 As Integer
        Public Threshold, Value2, Value3, Value4 As Double
        Public Value5, Value6, Value7 As Double
        Public SourceName, SourceNote As String
    End Structure

    ''' <summary>
    ''' Some fields use types from Reporting2, so a change to those types changes this record as
    ''' well.
    ''' </summary>
    Public Structure ResultSet
        Public Mean As Double
        Public Value1, Value2 As Double
        Public Value3, Value4, Value5, Value6 As Double
        Public Value7, Value8, Value9 As Double
        Public Value10 As Double
        Public Count1, Count2, Count3 As Integer
        Public Grid(,) As Double
        Public GridText(,) As String
        Public Value11 As Double
        Public Labels() As String
        Public Count4, Count5, Count6, Count7 As Integer
        Public Title As String
        Public Count8 As Integer
        Public Grid2(,), Grid3(,) As Double
        Public Count9, Count10 As Integer
        Public Text1, Text2 As String
        Public Text3, Text4, Text5 As String
        Public Series1(), Series2() As Double
        Public Text6 As String
        Public Names() As String
        Public Count11 As Integer
        Public Statistics() As Double
        Public PValues() As Double
        Public Count12 As Integer
        Public Value12 As Double
        Public Levels() As Integer
        Public Series3() As Double
        Public Count13, Count14, Count15, Count16 As Integer
        Public LowerGrid(,) As Double
        Public Text7 As String
        Public Count17 As Integer
        Public Value13 As Double
        ''' <summary>
        ''' Rulers stays Nothing until it is allocated, so check it before reading its elements.
        ''' </summary>
        Public Rulers() As Reporting2.RulerType
        Public Count18 As Integer
        Public Count19 As Integer
        Public Indexes1(), Indexes2() As Integer
        Public Value14 As Double
        Public Indexes3() As Integer
        Public Text8 As String
        Public Text9 As String
        Public Count20 As Integer
        Public Notes() As String
        Public Value15, Value16 As Double
        Public Count21, Count22, Count23 As Integer
        ''' <summary>
        ''' IsEnabled is False in a newly declared ResultSet until a caller sets it.
        ''' </summary>
        Public IsEnabled As Boolean
        Public Format As Reporting2.DecimalFormatType
    End Structure

End Module

End Namespace
