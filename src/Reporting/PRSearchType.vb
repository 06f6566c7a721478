Namespace Reporting
''' <summary>The model search of the likelihood calculator (AnalysisInput.SearchType); the code states no numbers, so they run in order.</summary>
Public Enum PRSearchType
    NoSearch = 0
    ForwardWithSwitching = 1
End Enum
End Namespace
