Namespace Reporting
Partial Module LogLinearModels

    ''' <summary>
    ''' The members of the least-squares means record that the error-bar and means reports of
    ''' ErrorBarPlotBuilder read (its Sections2): counts, names and methods of the analysis, and
    ''' the studies, variables, panels, groups, sums of squares, factors and blocks it plots.
    ''' </summary>
    Partial Public Structure StudyGroup
        Public NumXVars, NumVars, NumPanels, StudyCount, RowCount, NumYCols, NumGrps As Integer
        Public NumGrp1s, NumGrp2s, NumGroupVars, NumRows, NumSSs, BlockCount As Integer
        Public Count, ResponseCount, ComparisonCount As Integer
        Public ShowRestricted, ShowLSMeans, ShowAssumptions As Integer
        Public IsMissing As Boolean
        Public YVarName, GroupName, FactorName, AdjustmentName, tlabel, LSLabel, Grp2Name As String
        Public Mode, TypeOfScatter As GroupMode
        Public AdjustMethod, TestMethod As MultipleTestMethod
        Public Alternative As ZENDEZO.Enums._AlternativeHypo
        Public YInts(), YSlopes() As Double
        Public NReg() As Boolean
        Public Studies() As ErrorBarStudy
        Public Var() As ErrorBarVar
        Public P() As ErrorBarPanel
        Public Grp1Data() As ErrorBarGroup
        Public SSs() As ErrorBarSS
        Public SDS_F() As ErrorBarFactor
        Public Blocks() As ErrorBarBlock

        ''' <summary>A study: its results (1 To ResultCount, NumXCols or NumVars).</summary>
        Public Structure ErrorBarStudy
            Public Name, FullLabel As String
            Public NumXCols, LevelCount, ResultCount, NumVars As Integer
            Public Results() As ErrorBarResult
        End Structure

        ''' <summary>One result of a study, as estimated, unadjusted, adjusted and its limits.</summary>
        Public Structure ErrorBarResult
            Public Estimate, Unadjusted, Adjusted, Stats, Limits As LSMeanType
        End Structure

        ''' <summary>A variable or term and its cells (1 To NumCats).</summary>
        Public Structure ErrorBarVar
            Public VarNam As String
            Public VarType As GroupKind
            Public NumFactors, NumCats As Integer
            Public Data() As ErrorBarCell
        End Structure

        ''' <summary>A cell of a variable: its statistics and its levels.</summary>
        Public Structure ErrorBarCell
            Public S As LSMeanType
            Public LevelValues() As Object
            Public LevelIndex() As Integer
        End Structure

        ''' <summary>A plot panel: raw means (AV, 1 To NumGrp1) and least-squares means (LSA, 1 To NumLSGrp1).</summary>
        Public Structure ErrorBarPanel
            Public PanelType As GroupKind
            Public NumGrp1, NumLSGrp1 As Integer
            Public LabelSuffix As String
            Public AV(), LSA() As ErrorBarValue
        End Structure

        ''' <summary>One plotted value.</summary>
        Public Structure ErrorBarValue
            Public Val As LSMeanType
        End Structure

        ''' <summary>A first-level group and its second-level cells (1 To NumGrp2s).</summary>
        Public Structure ErrorBarGroup
            Public Label As String
            Public MissingRow As GroupKind
            Public NumGrp2s As Integer
            Public Data() As ErrorBarSummary
        End Structure

        ''' <summary>The summary of one cell.</summary>
        Public Structure ErrorBarSummary
            Public Summary As LSMeanType
        End Structure

        ''' <summary>A sum-of-squares term and its combinations (1 To NumXCs).</summary>
        Public Structure ErrorBarSS
            Public SSLab As String
            Public SSId As GroupKind
            Public NumXCs As Integer
            Public XC() As ErrorBarCombination
        End Structure

        ''' <summary>The statistics of one combination.</summary>
        Public Structure ErrorBarCombination
            Public StComb As LSMeanType
        End Structure

        ''' <summary>A factor and its levels.</summary>
        Public Structure ErrorBarFactor
            Public FactorName As String
            Public FClevels() As ErrorBarLevel
        End Structure

        ''' <summary>One level of a factor.</summary>
        Public Structure ErrorBarLevel
            Public LevelInfo As LSMeanType
        End Structure

        ''' <summary>A block of the restricted-model report: its rows (1 To RowCount).</summary>
        Public Structure ErrorBarBlock
            Public Title As String
            Public Kind As GroupKind
            Public RowCount As Integer
            Public Rows() As ErrorBarRow
        End Structure

        ''' <summary>One row of a block.</summary>
        Public Structure ErrorBarRow
            Public Term As String
            Public Stats As LSMeanType
        End Structure
    End Structure
End Module
End Namespace
