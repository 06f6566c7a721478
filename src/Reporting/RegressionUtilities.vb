Option Strict Off
Option Explicit On
Namespace Reporting
Module RegressionUtilities
    Friend Const DefaultMaxIter As Integer = 68
    Friend Const SummaryCode As String = "S"

    <Serializable>
    Structure RobustType
        Implements ICloneable

        Dim A As Double
        Dim Active As Double
        ''account id for average
        Dim Beta As Double(,)
        ''  This array contains the overall regression coefficients.
        Dim C As Double
        ''tuning constant for bisquare objective function
        Dim Cs As Double
        ''tuning constant for bisquare derivative
        Dim FormError As String
        Dim iter As Integer
        Dim Lambda As Double
        Dim LastBeta As Double()
        ''  BETA2 = prior beta values.
        Dim MAD As Double()
        ''  An array used to save the median absolute deviations.
        Dim MaxChange As Double()
        ''  An array used to save the maximum changes in U values for the 25th, 50th, and 75th
        ''  percentiles.
        Dim MaxIters As Integer
        ''  The maximum number of iterations is MXITER.
        Dim MaxWeight As Double
        ''  The maximum U (or weight) value allowed is MXU.
        Dim MinBetaChng As Double
        ''  The minimum acceptable change in beta values is DBETAC
        Dim R25 As Double()
        Dim R50 As Double()
        Dim R75 As Double()
        Dim R100 As Double()
        ''  An array of U (or weighted) residuals.  Each element of this array is associated
        ''  with a different column of the x matrix of independent variables.  Each element
        ''  in the X matrix is weighted by a function of its residual.  The elements of the
        ''  weighted residual matrix, RW, are called z, and the elements of R are the
        ''  unweighted residuals
        Dim RobustLimit As Double()
        ''  The robust fit limit-factor for each case is saved in an array.
        Dim bx As Integer
        ''bx old number (re-assigns 1..n if missing)
        Dim WCut As Double
        ''  WCUT(1) and WCUT(2) = critical values of the weighted absolute residuals;
        Friend Function Clone() As Object Implements ICloneable.Clone
            ' Scalars are assigned directly and each non-Nothing array is cloned, so a copy can be
            ' iterated further without changing the saved fit. Arrays that are Nothing stay
            ' Nothing.
            Dim d As New RobustType
            d.A = A
            d.Lambda = Lambda
            d.Active = Active
            ' Beta is two-dimensional. Array.Clone copies all of its elements, so no per-row copy
            ' is needed.
            If Not Beta Is Nothing Then d.Beta = Beta.Clone
            d.C = C
            d.Cs = Cs
            d.FormError = FormError
            d.iter = iter
            If Not LastBeta Is Nothing Then d.LastBeta = LastBeta.Clone
            If Not MAD Is Nothing Then d.MAD = MAD.Clone
            If Not MaxChange Is Nothing Then d.MaxChange = MaxChange.Clone
            d.MaxIters = MaxIters
            d.MaxWeight = MaxWeight
            d.MinBetaChng = MinBetaChng
            If Not R25 Is Nothing Then d.R25 = R25.Clone
            If Not R50 Is Nothing Then d.R50 = R50.Clone
            If Not R75 Is Nothing Then d.R75 = R75.Clone
            If Not R100 Is Nothing Then d.R100 = R100.Clone
            If Not RobustLimit Is Nothing Then d.RobustLimit = RobustLimit.Clone
            d.bx = bx
            d.WCut = WCut
            ' Every field of the structure is copied above. A field added later must be added
            ' here, or the copy leaves it at its default.
            Return d
        End Function
    End Structure

    <Serializable>
    Structure RpmType
        Implements ICloneable
        Dim Xtrans As Integer
        ''translation constant added to x (if x zero in ln, x**-1 or sqrt(x)
        Dim Ytrans As Integer
        ''translation constant added to y (if y zero in ln, Ty**-1 or sqrt(Ty)
        Dim MaxNumer As Integer
        ''max degree of the numerator polynomial
        Dim MaxDenom As Integer
        ''max degree of the denominator polynomial PLUS 1
        Dim Numer As Integer()
        ''powers of x in each term of the numerator.
        Dim Denom As Integer()
        ''powers of x in each term of the denominator.
        Dim Beta As Double()
        ''result
        Dim NumerStr As String
        ''numerator of function as a string
        Dim DenomStr As String
        ''denominator of function as a string
        Dim NumerStr1 As String
        ''numerator of function as a string without constant
        Dim DenomStr1 As String
        ''denominator of function as a string without constant
        Dim Model1 As Integer()
        ''model categories:
        Dim R2 As Double
        ''goodness of fit
        Dim NumXs As Integer
        ''number of perdictors
        Friend Function Clone() As Object Implements ICloneable.Clone
            ' The structure is a value type, so c starts with every field at its default. Each
            ' field is then filled from this instance.
            Dim c As New RpmType

            c.Xtrans = Xtrans
            c.Ytrans = Ytrans
            c.MaxNumer = MaxNumer
            c.MaxDenom = MaxDenom
            ' Numer, Denom, Beta and Model1 are cloned so that changing the copy's powers or
            ' coefficients leaves the source fit intact.
            If Not Numer Is Nothing Then c.Numer = Numer.Clone
            If Not Denom Is Nothing Then c.Denom = Denom.Clone
            If Not Beta Is Nothing Then c.Beta = Beta.Clone
            ' The four strings are assigned directly because strings are immutable.
            c.NumerStr = NumerStr
            c.DenomStr = DenomStr
            c.NumerStr1 = NumerStr1
            c.DenomStr1 = DenomStr1
            If Not Model1 Is Nothing Then c.Model1 = Model1.Clone
            c.R2 = R2
            c.NumXs = NumXs

            Return c
        End Function
    End Structure

    ''' <summary>
    ''' PivotInfo is not marked Serializable. Assigning it shares the Pivots array.
    ''' </summary>
    Structure PivotInfo
        Dim Pivots As Integer()
        Dim PivotCount As Integer
        Dim PivotValue As Double
        Dim PivotIndex As Integer
    End Structure

    ''' <summary>
    ''' TermInfo is not serializable either. Assigning it copies only the reference in TermTag, so
    ''' both copies point to the same object.
    ''' </summary>
    Structure TermInfo
        Dim TermOrder As Integer
        Dim TermDegree As Integer
        Dim TermWeight As Double
        Dim TermTag As Object
        Dim TermCount As Integer
        Dim TermBias As Double
    End Structure

    <Serializable>
    Structure CorrMatType
        Dim CorrFlag As Integer
        Dim CorrName As String
        Dim CronbachsFlag As Integer
        Dim CronbachsAlpha As Double
        Dim Dbl As Integer
        Dim DetEigenP As Integer
        Dim DetEigenS As Integer
        Dim DFmt As Reporting2.DecimalFormatType
        Dim EVecLabel As String
        Dim EValPctInLabel As Integer
        Dim MaxColumnUsed As Integer
        Dim ModVal As Integer ''  MAXIMUM number of variables to present in correlation matrix for each section
        Dim MaxCIndex As Integer
        Dim MaxRIndex As Integer
        Dim MissValDeletion As Integer
        Dim NumRows As Integer
        ''  NUMVAR = number of variables to be selected from the data file
        Dim NumVars As Integer
        Dim NumParVars As Integer
        ''  For CFI/RMSEA
        Dim NumXVars As Integer

        Dim RowStart As Integer
        Dim RowStop As Integer
        Dim StdCronbachsAlpha As Double
        Dim SumEigenValuesP As Double
        Dim SumLogEigenP As Double
        Dim SumEigenValuesS As Double
        Dim SumLogEigenS As Double
        Dim SectionCount As Integer
        ''  Variable Label: 0 = column number; 1 = label truncated in matrix

        Dim VariableLabels As Integer
        Dim ValueLabels As Integer
        Dim VariableNames As Integer
        ''  Justification of data in column (0 = centered on columnn width,
        ''  1 = left-justified, 2 = right-justified.)

        Dim ColumnJustifyType As Integer
        Dim ColumnWidthType As MatrixPrintHelpers.OutputTarget
        Dim CustomColumnWidthString As String

        Dim SplitColumnHeadings As Integer
        Dim OmitPercentSign As Integer
        Dim NumEigens As Integer
        ''  Matrix arrays
        ''  COLLAB array normally contains variable labels but may contain variable number in string form

        Dim Collab As String()
        Dim CorrP As Double(,)
        Dim CorrS As Double(,)
        Dim CorrD As Double(,)
        ''  The array EigenValP stores the eigenvalues and Eigenval#IndPct stores the eigenvalue percentages.
        Dim EigenValP As Double()
        ''' <summary>
        ''' The individual and cumulative percentage arrays are kept apart for the P and S
        ''' eigenvalues, so each one pairs with EigenValP or EigenValS.
        ''' </summary>
        Dim EigenvalPIndPct As Double()
        Dim EigenvalSIndPct As Double()
        Dim EigenvalPCumPct As Double()
        Dim EigenvalSCumPct As Double()
        Dim EigenVectorP As Double(,)
        Dim EigenValS As Double()
        Dim EigenVectorS As Double(,)
        ''  The array NumObs is used by the BuildCorrMat algorithm to store the number of
        ''  missing observations and the number of correct observations used (for pairwise deletion corr)
        ''  Element NumObs(i, j) or NumObs(j, i) is the number of correct observations used to find CORRP(i, j)
        ''  or CORRP(j, i).

        Dim NumObs As Integer(,)
        ''  Missing sum of squares and subtotals array

        Dim NumObsAll_P As Integer
        Dim NumObsAll_S As Integer
        ''  Spread Sheet arrays

        Dim SectionList As Reporting2.SectionListType()
        Dim ParVars As Integer()
        Dim Vars As Integer()
        Dim Vt As Values.ValueType()
        Dim VarLabels As String()
    End Structure

End Module
End Namespace
