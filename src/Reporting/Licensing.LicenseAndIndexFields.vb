Namespace Reporting
Partial Module Licensing

    ''' <summary>
    ''' Plain fields that callers read from the licence record. Nothing in the program fills them,
    ''' so they keep their default values: no expiry date, no trial days, no flag set.
    ''' </summary>
    Partial Public Structure LicenseDetails
        Public kMainProgramBuildName As String
        Public ExpirationDate As Double
        Public TrialDaysLeft As Integer
        Public IsRestricted As Boolean
        Public IsTestLabLicense As Boolean
        Public LicenseExists As Boolean
        Public TestingLanguage As Boolean
        Public DocumentName As String
        Public HelpTitle As String
    End Structure

    ''' <summary>
    ''' The fields of one procedure entry (GlobalSettings.ProcedureEntries) that its callers read
    ''' and set: names, help targets, images, and the open and status flags of its panel.
    ''' </summary>
    Partial Public Structure IndexEntry
        Public Name As String
        Public LongName As String
        Public ProcName As String
        Public ProcedureName As String
        Public PanelName As String
        Public AboutName As String
        Public ABBREVIATION As String
        Public CommandName As String
        Public CategoryText As String
        Public MenuText As String
        Public Label As String
        Public Key As String
        Public StudyTitle As String
        Public strFileName As String
        Public HelpFileName As String
        Public HelpPath As String
        Public HelpTargetKind As HelpMenuHandlers.HelpTarget
        Public Instructions As HelpMenuHandlers.HelpTarget
        Public VideoTarget As HelpMenuHandlers.HelpTarget
        Public LargeImage As Image
        Public MediumImage As Image

        Public RecordId As Integer
        Public Index As Integer
        Public StartMenuIndex As Integer
        Public GroupNum As Integer
        Public DialogNumber As Integer
        Public TemplateNumber As Integer
        Public VariableCount As Integer
        Public Active As Integer
        Public Status As Integer
        Public Selected As Integer
        Public OpenCount As Integer
        Public ProcessingComplete As Integer
        Public LoadFormHelpPage As Integer
        Public ConstRequiresDataHelp As Integer
        Public ConstRequiresLaunchHelp As Integer
        Public NeverActivated As Boolean
        Public SuppressSubheading As Boolean
    End Structure

End Module
End Namespace
