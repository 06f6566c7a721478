Option Strict Off
Option Explicit On
Namespace Reporting
''' <summary>
''' The records of the two-by-two table procedures and of the linear and integer programming
''' procedures: the cells, margins and proportions of a paired table, and one row (variable or
''' constraint) of a program.
''' </summary>
Module Calculation

    ''' <summary>
    ''' A paired two-by-two table: cells A to D, margins, total N, the cell and margin
    ''' proportions, their difference and ratio, and the inputs of the quadrature routines.
    ''' </summary>
    Public Structure Cursor2
        Public CellA, CellB, CellC, CellD As Double
        Public Sum1, Sum2, Sum3, Sum4 As Double
        Public Row1, Row2, Col1, Col2 As Double
        Public N As Double
        Public P1, P2, P11, P12, P21, P22 As Double
        Public Difference, Ratio As Double
        Public Computed As Integer
        Public Value1, Value2, Value3, Value4, Value5, Value6, Value7 As Double
        Public Value8, Value9, Value10, Value11, Value12, Value13 As Double
    End Structure

    ''' <summary>
    ''' One row of a linear or integer program: a variable's coefficients or a constraint with its
    ''' type, right-hand side and dual value, and the labels the report prints.
    ''' </summary>
    Public Structure DataSeries
        Public Coefficients(), CoefI(), MathS() As Double
        Public ConsType, EQType, KnownNCA, EndModType, Group, RowNumber As Integer
        Public Rhs, Total, Constant, DualValue As Double
        Public Label, CoefStr, ChkAmt, Explanations, sCorrNum, EQSymbol As String
    End Structure

End Module
End Namespace
