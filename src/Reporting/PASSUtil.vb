' Declares a three-level enumeration and a large input record of settings, arrays and model
' choices, none with behaviour of its own. Both are Friend, so only code in the same assembly can
' use them.
Namespace Reporting

#Region " Enumerated Types "

    ''' <summary>
    ''' Members start at 1, so an unset Level variable holds 0, which matches no named member.
    ''' </summary>
    Friend Enum Level
        Low = 1
        Medium = 2
        High = 3
    End Enum

#End Region

#Region " Structures "

    ''' <summary>
    ''' Assigning the structure copies its fields. Names, Means, Indices and Levels are arrays,
    ''' though, so the copies still share their contents.
    ''' </summary>
    Friend Structure AnalysisInput

        Public Ratio As Double
        Public Title As String
        Public Names() As String
        Public Threshold As Double
        Public Offset As Double
        Public Means() As Double
        Public Notes As String
        Public Unit As String
        ''' <summary>
        ''' MinSubjects and MaxSubjects are independent fields, and nothing here keeps MinSubjects
        ''' at or below MaxSubjects.
        ''' </summary>
        Public MinSubjects As Integer
        Public MaxSubjects As Integer
        Public Iterations As Integer
        Public Seed As Integer
        Public Indices() As Integer
        Public Sd As Double
        Public Cv As Double
        Public Power As Double
        Public Significance As Double
        Public Dispersion As Double
        ''' <summary>
        ''' Model and CountKind take their types from LogLinearModels, so this structure depends on
        ''' that declaration.
        ''' </summary>
        Public Model As LogLinearModels.MdlModelType
        Public Shift As Double
        Public Scale As Double
        Public Arms As Integer
        Public Stages As Integer
        Public Risk As Double
        Public Events As Integer
        Public Cases As Integer
        Public Controls As Integer
        Public Strata As Integer
        Public CountKind As LogLinearModels.MLCountType
        Public Reps As Integer
        Public Cohorts As Integer
        Public Blocks As Integer
        Public Exposure As Double
        Public Eta As Double
        Public Width As Integer
        Public Sensitivity As Double
        Public Specificity As Double
        Public Rounds As Integer
        Public Visits As Integer
        Public Phases As Integer
        Public Drift As Double
        Public Levels() As Integer
        Public Location As Double
        Public Spread As Double
        Public Skew As Double
        Public Kurtosis As Double
        Public Baseline As Double
        Public Effect As Double
        Public Caption As String
        Public Order As Integer
        Public Position As Integer
        Public Footer As String
        Public Capacity As Integer
        Public Limit As Integer
        Public Tolerance As Double
    End Structure

#End Region

End Namespace
