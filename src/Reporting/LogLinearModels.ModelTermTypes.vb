Namespace Reporting
Partial Module LogLinearModels

    ''' <summary>
    ''' The mean hypothesis model: the classification variables with more than one level
    ''' (Vars, Levels, 1 To NumMuCols) and every combination of their levels (Mu(col, row),
    ''' 1 To NumMuRows).
    ''' </summary>
    Partial Public Structure HypoTestType
        Public Levels() As Integer
        Public Vars() As Factors.FactorType
        Public NumMuRows As Integer
        Public Mu(,) As Integer
    End Structure

    Partial Public Structure MLTermType
        ''' <summary>Levels of the term's first and second classification variable, as its tests count them.</summary>
        Public NumTestVar1, NumTestVar2 As Integer
    End Structure

    ''' <summary>
    ''' The rows of a regression: Row (the sheet row of each used observation), RowUsed (the
    ''' use code of every row), RowNM (rows with no missing value), RowNY (rows with a missing
    ''' response) and the residuals of the used rows (Resid).
    ''' </summary>
    <Serializable()>
    Public Structure MRArrayType : Implements ICloneable
        Public Row() As Integer
        Public RowUsed() As Integer
        Public RowNM() As Integer
        Public RowNY() As Integer
        Public Resid() As Double

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As MRArrayType = Me
            If Row IsNot Nothing Then copy.Row = CType(Row.Clone(), Integer())
            If RowUsed IsNot Nothing Then copy.RowUsed = CType(RowUsed.Clone(), Integer())
            If RowNM IsNot Nothing Then copy.RowNM = CType(RowNM.Clone(), Integer())
            If RowNY IsNot Nothing Then copy.RowNY = CType(RowNY.Clone(), Integer())
            If Resid IsNot Nothing Then copy.Resid = CType(Resid.Clone(), Double())
            Return copy
        End Function
    End Structure

End Module
End Namespace
