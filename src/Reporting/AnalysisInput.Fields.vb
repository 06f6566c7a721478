Namespace Reporting

Partial Structure AnalysisInput
    Public NumQuantVars As Integer
    Public SumFreq As Double
    Public NumVarsUsed As Integer
    Public TotCatCol As Double
    Public NumRowsUsed As Integer
    Public FreqNo As Double
    Public WeightNo As Double
    Public WeightVarNo As Double
    Public PrbNo As Double
    Public SumLogFact As Double
    Public SumYLogY As Double
    Public SumWeight As Double
    Public SumYLogWeight As Double
    Public SumY As Double
    Public FreqXNo As Double
    Public WeightXNo As Double
    Public ErrorText As String
    Public NullRate As Integer
    Public LogLikNull As Double
    Public LogLikSaturated As Double
    Public TotQuantInts As Double
    Public IXMax As Double
    Public SearchType As Integer
    Public PXLT() As Integer
    Public ErrorMessage As String
    Public LogLike As Double
    Public MaxTerms As Double
    Public LLINT As Double
    Public HierarchyType As Integer
    Public LL0 As Double
    Public PseudoRSquared As Double
    Public Delay As Double
    Public Decimals As Double
    Public Aliases() As Double
    Public Group As Double
    Public Fraction As Double
    Public Minimum As Double
    Public Mode As Integer
    Public Span As Double
    Public BeamCount As Integer
End Structure

End Namespace
