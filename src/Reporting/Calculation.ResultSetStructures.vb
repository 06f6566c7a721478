Namespace Reporting
Partial Module Calculation

    ''' <summary>
    ''' The inputs and results of one run of the paired-proportions equivalence and
    ''' non-inferiority report (PanelReportBuilder2): the four counts and their table, the
    ''' alpha levels and their texts, the number formats, the tests and the intervals the report
    ''' prints. Typed as PanelReportBuilder2 reads and writes them.
    ''' </summary>
    Public Structure ResultSet
        Public Direction As Integer
        Public Title As String
        Public DataType As Integer
        Public Form As Integer
        Public DataString As String
        Public FormName As String
        Public NumberFormat2 As String
        Public Tolerance As String
        Public AL1, AU2, BL1, BU2 As Double
        Public Coefficients As CountTable
        Public P1, Power, SSize, DiffPro, NIA, NIB As TestRecord
        Public Profile, Section, Geometry As TestRecord
        Public BoundedRange, TailBoundedRange As EstimateTypes.EquivTestType
        Public ReferenceRate As Double
        Public DoubleAlpha As Double
        Public DPTxt As String
        Public ProHat As Double
        Public Allocation As Double
        Public CDBiPro As Double
        Public DiffBiProStr As String
        Public RunLabel As String
        Public Proportion1, Proportion2 As EstimateTypes.ConLimType
        Public ReinforcementRatio, ShearRatio, RatioEstimate, MomentRatio As EstimateTypes.ConLimType

        ''' <summary>The two-by-two counts (first row AL1, AU2; second row BL1, BU2), margins and cell proportions.</summary>
        Public Structure CountTable
            Public AL1, AU2, BL1, BU2 As Double
            Public Row1Total, Row2Total, Col1Total, Col2Total, Total As Double
            Public Prop11, Prop12, Prop21, Prop22 As Double
        End Structure

        ''' <summary>One test row: its sidedness code, level, statistic and probability.</summary>
        Public Structure TestRecord
            Public Name2 As Double
            Public ReferenceRate As Double
            Public Statistic As Double
            Public Prob As Double
        End Structure
    End Structure

End Module
End Namespace
