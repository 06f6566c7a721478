' Declares two value types that carry numbers between other code. One is a serializable record of
' doubles, integers, a name and an array. The other is a table with count fields and a
' two-dimensional array. Neither has methods, so the code that fills them must keep each count in
' line with its array.
Namespace Reporting
Module EquivalenceModule
    ''' <summary>
    ''' Serializable lets the whole record, including Name and the Ns array, be written by .NET
    ''' serialization. Copying the structure copies only the Ns reference, so both copies share one
    ''' array.
    ''' </summary>
    <Serializable()> Public Structure PASSEquivRType
        Public Alpha As Double
        Public AltHypo As Integer
        Public Beta As Double
        Public BetaTrial As Double
        Public CC As Integer
        Public COType As Integer
        Public COV As Double
        Public DesignType As Integer
        Public DF As Double
        Public EVal As Double
        Public Finish As Integer
        Public ForceEqual As Integer
        Public HighMeans As Integer
        Public iter As Integer
        Public J As Integer
        Public LimitsEqual As Integer
        Public LLVal As Double
        Public LnR0Val As Double
        Public LnRVal As Double
        Public M As Double
        Public N As Double
        Public N1 As Double
        Public N2 As Double
        Public Name As String
        Public NRatio As Double
        Public Ns() As Double
        ''' <summary>
        ''' NumNs is stored apart from Ns and is not taken from its length.
        ''' </summary>
        Public NumNs As Integer
        Public NumSeqs As Integer
        Public NumPeriods As Integer
        Public Old1 As Double
        Public Old2 As Double
        Public OR0 As Double
        Public OR1 As Double
        Public Power As Double
        Public PowerTrial As Double
        Public R0Val As Double
        Public RL As Double
        Public RMean As Double
        Public RU As Double
        Public RVal As Double
        Public S As Double
        Public Sigma As Double
        Public SigmaXbar As Double
        Public Sm As Double
        Public SType As Integer
        Public TestType As Integer
        Public ThetaL As Double
        Public ThetaU As Double
        Public TL As Double
        Public TMean As Double
        Public TU As Double
        Public ULVal As Double
        Public UseR As Integer
        Public Xa As Double
        Public Xa1 As Double
        Public Xa2 As Double
    End Structure

    Public Structure SeriesTable
        Dim RowCount As Integer
        Dim ColumnCount As Integer
        Dim LayerCount As Integer
        ''' <summary>
        ''' Values starts as Nothing, and setting RowCount or ColumnCount does not allocate or
        ''' resize it.
        ''' </summary>
        Dim Values(,) As Double
    End Structure
End Module
End Namespace
