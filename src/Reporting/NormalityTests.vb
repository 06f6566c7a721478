' Declares value-type records, inside a module, that carry results through the reporting code. One
' is a normality-test record that can be cloned; the others are plain records of doubles,
' integers, strings and arrays. No structure computes anything: callers fill the public fields and
' read them back. Only NormTestType has a copy method, and because its fields are all Double or
' Integer, its copy shares nothing with the source.
Namespace Reporting
Module NormalityTests

    ''' <summary>
    ''' Serializable lets serializers that honour the attribute write this record out. Every field
    ''' is primitive, so each serializes directly.
    ''' </summary>
    <Serializable()>
    Public Structure NormTestType
        Implements ICloneable

        Public N As Double
        Public MaxMoments As Integer
        Public SqrtB1 As Double
        ''' <summary>
        ''' These are seven separate fields declared in one statement. Clone copies each field by
        ''' hand, so any field added to this structure also needs a matching line in Clone.
        ''' </summary>
        Public SkewnessB1Z, Sb1Prob, B2, KurtosisB2Z, B2prob, OmniK, OmniProb As Double
        Public Skewness As Double
        Public Kurtosis As Double
        Public SkewnessSE, KurtosisSE As Double
        Public ShapiroWilk As Double
        Public ShapiroWilkProb As Double
        Public AndersonDarling As Double
        Public AndersonDarlingProb As Double

        ''' <summary>
        ''' Friend access limits direct calls to the assembly, but any code holding an ICloneable
        ''' reference can still reach Clone. The result is returned as Object, so callers must cast
        ''' it back to NormTestType, which unboxes a copy.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            ' A new structure starts with every field at zero. A field left out of the assignments
            ' below would be zero in the copy instead of carrying the source value.
            Dim Copy As New NormTestType

            Copy.N = N
            Copy.MaxMoments = MaxMoments
            Copy.SqrtB1 = SqrtB1
            Copy.SkewnessB1Z = SkewnessB1Z
            Copy.Sb1Prob = Sb1Prob
            Copy.B2 = B2
            Copy.KurtosisB2Z = KurtosisB2Z
            Copy.B2prob = B2prob
            Copy.OmniK = OmniK
            Copy.OmniProb = OmniProb
            Copy.Skewness = Skewness
            Copy.Kurtosis = Kurtosis
            Copy.SkewnessSE = SkewnessSE
            Copy.KurtosisSE = KurtosisSE
            Copy.ShapiroWilk = ShapiroWilk
            Copy.ShapiroWilkProb = ShapiroWilkProb
            Copy.AndersonDarling = AndersonDarling
            Copy.AndersonDarlingProb = AndersonDarlingProb
            ' Returning the structure as Object boxes it. Since every field is a value type, plain
            ' assignment already gives an independent copy, so this method matters mostly to code
            ' that works through ICloneable.
            Return Copy

        End Function
    End Structure

    ''' <summary>
    ''' This is a record with only Double and Integer fields and no behaviour, so copying it by
    ''' assignment duplicates every value.
    ''' </summary>
    Public Structure CellData
        Public Mean As Double
        Public Degrees As Integer
        Public Moments As Integer
        Public Statistic1 As Double
        Public Statistic2 As Double
        Public Variance As Double
        Public Probability As Double
        Public Threshold As Double
        Public Lower As Double
        Public Upper As Double
        Public Scale As Double
        Public Weight As Double
        ''' <summary>
        ''' The brackets let the reserved word Error serve as a field name.
        ''' </summary>
        Public [Error] As Double
    End Structure

    ''' <summary>
    ''' This summary holds only numbers, so a copy made by assignment is fully independent of the
    ''' original.
    ''' </summary>
    Public Structure DistributionSummary
        Public Count As Integer
        Public Level As Integer
        Public Value1 As Double
        Public LowLimit As Double
        Public HighLimit As Double
        Public Value2 As Double
        Public Value3 As Double
        Public RecordCount As Integer
        Public Total As Double
        Public Average As Double
        Public Spread As Double
        Public Ratio As Double
        Public Estimate As Double
        Public EstimateIndex As Integer
        Public PValue As Double
    End Structure

    ''' <summary>
    ''' Most fields are numbers, but the Values and Records arrays are references. Two CellItem
    ''' copies made by assignment therefore share the same array contents until one of them is given
    ''' a new array.
    ''' </summary>
    Public Structure CellItem
        Public Estimate As Double
        Public EstimateIndex As Integer
        Public FirstValue As Double
        Public SecondValue As Double
        Public Caption As String
        Public Count1 As Integer
        Public LowLimit As Double
        Public HighLimit As Double
        Public Count2 As Integer
        Public Value1 As Double
        Public Unit As Double
        Public EndValue As Double
        Public Value3 As Double
        Public Value4 As Double
        Public Value5 As Double
        Public Value6 As Double
        Public Value7 As Double
        Public Value8 As Double
        Public Value9 As Double
        Public Value10 As Double
        Public Value11 As Double
        Public Value12 As Double
        Public Value13 As Double
        Public Value14 As Double
        Public Footnote As String
        Public Value15 As Double
        Public Value16 As Double
        Public Value17 As Double
        Public Value18 As Double
        Public Value19 As Double
        Public Value20 As Double
        Public Value21 As Double
        Public Value22 As Double
        Public Result1 As Double
        Public Result2 As Double
        Public Value23 As Double
        Public Result3 As Double
        Public Value24 As Double
        Public Result4 As Double
        Public Result5 As Double
        Public Result6 As Double
        Public Average As Double
        Public Value25 As Double
        Public PValue As Double
        Public Value26 As Double
        Public Statistic As Double
        Public Value27 As Double
        Public Value28 As Double
        Public Value29 As Double
        Public Value30 As Double
        Public Count3 As Integer
        Public Count4 As Integer
        Public Value31 As Double
        Public Count5 As Integer
        Public Count6 As Integer
        ''' <summary>
        ''' Values is Nothing in a new CellItem and must be allocated with New or ReDim before it is
        ''' indexed.
        ''' </summary>
        Public Values() As Double
        Public Count7 As Integer
        Public LowerBound As Double
        Public UpperBound As Double
        Public MinValue2 As Double
        Public MaxValue2 As Double
        Public Mean2 As Double
        Public Deviation As Double
        Public Weight As Double
        Public Remarks As String
        Public Value32 As Double
        Public Value33 As Double
        Public Value34 As Double
        Public Factor As Double
        Public Offset As Double
        Public Scale As Double
        Public Shift2 As Double
        Public Stretch2 As Double
        Public Skew As Double
        Public Value35 As Double
        Public Value36 As Double
        Public Value37 As Double
        Public Value38 As Double
        Public Value39 As Double
        Public Value40 As Double
        Public Spread As Double
        Public Value41 As Double
        Public Value42 As Double
        Public Ratio As Double
        Public Value43 As Double
        Public Value44 As Double
        Public Value45 As Double
        Public Count8 As Integer
        Public Value46 As Double
        Public Result7 As Double
        Public Result8 As Double
        Public Value47 As Double
        Public Value48 As Double
        Public Value49 As Double
        Public Value50 As Double
        Public Value51 As Double
        Public Value52 As Double
        Public Value53 As Double
        Public Value54 As Double
        Public Value55 As Double
        Public Total As Double
        Public RecordCount As Integer
        ''' <summary>
        ''' Records is also Nothing until allocated, and its element type comes from
        ''' LogLinearModels, which ties this record to that module.
        ''' </summary>
        Public Records() As LogLinearModels.ColumnRecord
        Public Value56 As Double
        Public Value57 As Double
        Public Value58 As Double
        Public Value59 As Double
        Public Value60 As Double
        Public Value61 As Double
        Public FirstLabel As String
        Public SecondLabel As String
    End Structure

    ''' <summary>
    ''' Holds only Double fields, so assignment yields an independent copy.
    ''' </summary>
    Public Structure NormTestEntry
        Public FirstValue As Double
        Public SecondValue As Double
        Public Unit As Double
        Public Result1 As Double
        Public Result2 As Double
        Public Result3 As Double
        Public Result4 As Double
        Public Result5 As Double
        Public Result6 As Double
        Public Result7 As Double
        Public Result8 As Double
    End Structure

End Module


End Namespace
