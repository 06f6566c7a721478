Namespace Reporting
''' <summary>
''' Records shared by the mixed model engine (covariance element derivatives, the nonzero G
''' elements, the per-subject V(i) blocks), the native data file reader and writer (ImportOptions
''' and its on-disk header GroupCounts) and the data set merge (CalcSettings). Fields are the ones
''' the callers read and write.
''' </summary>
Module DerivativeConstants

    ''' <summary>One parameter of a covariance element: its parameter list id, coefficient, power and current value.</summary>
    <Serializable()>
    Public Structure MxM_DerivViiType
        Implements ICloneable
        Dim PListId As Integer
        Dim Coef As Double
        Dim Power As Double
        Dim Value As Double

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me
        End Function
    End Structure

    ''' <summary>
    ''' One element of V(i): the formula that builds it from up to three parameters (slots 1 to 3 of
    ''' Parm) and its first and second derivatives (Gradient, slot 0 for the first derivatives).
    ''' </summary>
    <Serializable()>
    Public Structure MxM_ViiDetailType
        Implements ICloneable
        Dim Formula As Integer
        Dim Parm() As MxM_DerivViiType
        Dim Gradient(,) As Double

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim x As MxM_ViiDetailType = Me
            If Parm IsNot Nothing Then x.Parm = CType(Parm.Clone(), MxM_DerivViiType())
            If Gradient IsNot Nothing Then x.Gradient = CType(Gradient.Clone(), Double(,))
            Return x
        End Function
    End Structure

    ''' <summary>One nonzero element of a G matrix: its row, column and the parameter (GUid) it holds.</summary>
    <Serializable()>
    Public Structure MxM_GElementType
        Implements ICloneable
        Dim GRow As Integer
        Dim GCol As Integer
        Dim GUid As Integer

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me
        End Function
    End Structure

    ''' <summary>The nonzero elements of a G matrix, NonZero(1 To NumNonZero), with room for MaxNZ.</summary>
    <Serializable()>
    Public Structure MatrixNonZeroType
        Implements ICloneable
        Dim MaxNZ As Integer
        Dim NumNonZero As Integer
        Dim NonZero() As MxM_GElementType

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim x As MatrixNonZeroType = Me
            If NonZero IsNot Nothing Then x.NonZero = CType(NonZero.Clone(), MxM_GElementType())
            Return x
        End Function
    End Structure

    ''' <summary>The V(i) block kept for one subject: its size Ni and the Ni x Ni matrix VI.</summary>
    <Serializable()>
    Public Structure MxM_ViType
        Implements ICloneable
        Dim Ni As Integer
        Dim VI(,) As Double

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim x As MxM_ViType = Me
            If VI IsNot Nothing Then x.VI = CType(VI.Clone(), Double(,))
            Return x
        End Function
    End Structure

    <Serializable()>
    Public Structure MxM_DerivType
        Implements ICloneable

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me
        End Function
    End Structure

    <Serializable()>
    Public Structure ModelInfo
        Implements ICloneable

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me
        End Function
    End Structure

    ''' <summary>
    ''' An open native data file. Cost is the file number, Description the path, Limit 1 while
    ''' open. The file starts with its header (GroupCounts) and Page bytes of variable records;
    ''' each row then takes Slot bytes: Revision numeric cells of Priority bytes, then (at Channel)
    ''' Category text cells of Group + 4 bytes. Status is the row count.
    ''' </summary>
    Public Structure ImportOptions
        Dim Cost As Integer
        Dim Description As String
        Dim Limit As Integer
        Dim Bound As Integer
        Dim Turn As Integer
        Dim Node As Integer
        Dim Tier As Integer
        Dim Version As Integer
        Dim Revision As Integer
        Dim Status As Integer
        Dim Kind As Integer
        Dim Priority As Integer
        Dim Category As Integer
        Dim Group As Integer
        Dim Slot As Integer
        Dim Page As Integer
        Dim Channel As Integer
        Dim Margin As Integer
        Dim Shift As Integer
        Dim Span As Integer
        Dim Edge As Integer
    End Structure

    ''' <summary>The header written at byte 1 of a native data file (see ImportOptions).</summary>
    Public Structure GroupCounts
        Dim Version As Integer
        Dim Revision As Integer
        Dim Status As Integer
        Dim Kind As Integer
        Dim Priority As Integer
        Dim Category As Integer
        Dim Group As Integer
        Dim Slot As Integer
    End Structure

    ''' <summary>
    ''' One data set of a merge: its file (Title, split into Module and Signature), the name
    ''' prefix and suffix for its variables (Name, Path), its key variables (Terms(1 To Extent)),
    ''' the other variables (Coefficients(1 To Ordinal)), all of them (Factors, Variables,
    ''' Literals, 1 To Weight), its row count (Status) and its cells (Values(row, column)).
    ''' </summary>
    Public Structure CalcSettings
        Dim Title As String
        Dim [Module] As String
        Dim Signature As String
        Dim Name As String
        Dim Path As String
        Dim MinLine As Integer
        Dim MaxLine As Integer
        Dim Status As Integer
        Dim Extent As Integer
        Dim Ordinal As Integer
        Dim Revision As Integer
        Dim Weight As Integer
        Dim Terms() As Reporting.Factors.FactorType
        Dim Coefficients() As Reporting.Factors.FactorType
        Dim Factors() As Reporting.Factors.FactorType
        Dim Variables() As AppEnums.VarInfoType
        Dim Literals() As Reporting.Values.ValueType
        Dim Values(,) As Object
        Dim Location As AppEnums.ExportOptions
        Dim Comment As String
        Dim Scope As AppEnums.CombineType
        Dim IsOptimized As Boolean
        Dim IsChecked As Boolean
    End Structure

End Module
End Namespace
