Namespace Reporting
''' <summary>
''' The enums and small records the data window, its dialogs and the file readers share: a
''' variable's information block, filters, file information, value-label lists, group-by
''' settings and the option records of the stack, fill and sort dialogs.
''' </summary>
Partial Module AppEnums

    Public Enum ActiveTarget As Integer
        Normal = 0
        Pressed = 1
        Disabled = 2
    End Enum

    Public Enum AnalysisSession As Integer
        None = 0
        Unknown = 1
        Minor = 2
        Warning = 3
        Critical = 4
        Fatal = 5
    End Enum

    Public Enum ColumnType As Integer
        Left = 0
        Right = 1
        Center = 2
        Justify = 3
    End Enum

    Public Enum CombineType As Integer
        [And] = 0
        [Or] = 1
        Custom = 2
    End Enum

    Public Enum ConditionKind As Integer
        Equals = 0
        List = 1
        Range = 2
    End Enum

    Public Enum DataProcessor As Integer
        Read = 0
        Write = 1
        Prepare = 2
        Transform2 = 3
        ShowActiveCell = 4
    End Enum

    Public Enum DataStore As Integer
        Disabled = 0
        Enabled = 1
    End Enum

    Public Enum DefaultChoice As Integer
        Off = 0
        [On] = 1
        Mixed = 2
    End Enum

    Public Enum DisplayStyle As Integer
        Auto = 0
    End Enum

    Public Enum EncodingChoice As Integer
        Ansi = 0
        Ascii = 1
        Unicode = 2
        Utf8 = 3
    End Enum

    Public Enum ExportFormat As Integer
        Text = 0
        Csv = 1
        Excel = 2
    End Enum

    Public Enum ExportTarget As Integer
        Running = 0
        Completed = 1
        Failed = 2
        Cancelled = 3
    End Enum

    Public Enum FillKind As Integer
        Count = 0
        Sum = 1
        Mean = 2
        Minimum = 3
        Maximum = 4
        Variance = 5
    End Enum

    Public Enum LabelOrder As Integer
        Unset = 0
        [Set] = 1
    End Enum

    Public Enum LoadMode As Integer
        [Default] = 0
        [Partial] = 1
        Full = 2
    End Enum

    Public Enum MissingPolicy As Integer
        Skip = 0
        Ignore = 1
        Replace = 2
        Fill = 3
        DefaultValue = 4
        Strict = 5
        Warn = 6
        [Error] = 7
    End Enum

    Public Enum RangeOperator As Integer
        EqualTo = 0
        NotEqualTo = 1
        LessThan = 2
        GreaterThan = 3
        Between = 4
        Contains = 5
    End Enum

    Public Enum SelectionMode2 As Integer
        [Single] = 0
        Multiple = 1
        Extended = 2
    End Enum

    ''' <summary>Row numbers of the variable-information rows, named by their value.</summary>
    Public Enum SettingKey As Integer
        Minus2 = -2
        Minus1 = -1
        Zero = 0
        One = 1
        Two = 2
        Three = 3
        Four = 4
        Five = 5
        Six = 6
        Seven = 7
        Eight = 8
        Nine = 9
        Ten = 10
        Twenty = 20
    End Enum

    Public Enum StackMode As Integer
        Grid = 0
        Form = 1
    End Enum

    Public Enum Toggle As Integer
        Cleared = 0
        Selected = 1
    End Enum

    Public Enum ValueLabelSource As Integer
        Unsorted = 0
        Ascending = 1
        Descending = 2
        Named = 3
        Inline = 4
        File2 = 5
    End Enum

    ''' <summary>The information rows of one variable (column) of the data window.</summary>
    <Serializable()>
    Public Structure VarInfoType
        Public Name As String
        Public Label As String
        Public DataType As Values.DataKind
        Public Format As String
        Public ValueLabel As String
        Public ValueOrder As String
        Public Transform As String
        Public GroupBy As String
        Public Filter As String
        Public AdvancedFilter As String
        Public Note As String
    End Structure

    ''' <summary>One condition of a filter.</summary>
    <Serializable()>
    Public Structure FilterConditionType : Implements ICloneable
        Public VarName As String
        Public ConditionType As ConditionKind
        Public ConditionString As String
        Public AdvancedString As String
        Public ConditionComplete As Boolean
        Public HasError As Boolean
        Public ListLogic As RangeOperator
        Public ListValues As String
        Public RangeLogic1, RangeLogic2 As RangeOperator
        Public RangeValue1, RangeValue2 As String
        Public RangeCombineType As CombineType
        Public NumColumns As Integer
        Public Columns() As Integer

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As FilterConditionType = Me
            If Columns IsNot Nothing Then copy.Columns = CType(Columns.Clone(), Integer())
            Return copy
        End Function
    End Structure

    ''' <summary>A filter: its conditions (1 To NumConditions), how they combine and its statement.</summary>
    <Serializable()>
    Public Structure FilterType : Implements ICloneable
        Public NumConditions As Integer
        Public Conditions() As FilterConditionType
        Public ConditionCombineType As CombineType
        Public Statement As String
        Public HasError As Boolean

        Public Sub Initialize()
            NumConditions = 0
            ReDim Conditions(0)
            ConditionCombineType = CombineType.[And]
            Statement = ""
            HasError = False
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As FilterType = Me
            If Conditions IsNot Nothing Then
                copy.Conditions = New FilterConditionType(Conditions.GetUpperBound(0)) {}
                For i As Integer = 0 To Conditions.GetUpperBound(0)
                    copy.Conditions(i) = CType(Conditions(i).Clone(), FilterConditionType)
                Next i
            End If
            Return copy
        End Function
    End Structure

    ''' <summary>A list of value labels: Values(1 To NumValueLabels) and their Labels.</summary>
    <Serializable()>
    Public Structure ValueLabelListType : Implements ICloneable
        Public Name As String
        Public NumValueLabels As Integer
        Public Values() As String
        Public Labels() As String

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As ValueLabelListType = Me
            If Values IsNot Nothing Then copy.Values = CType(Values.Clone(), String())
            If Labels IsNot Nothing Then copy.Labels = CType(Labels.Clone(), String())
            Return copy
        End Function
    End Structure

    ''' <summary>The value-label lists saved with a data file.</summary>
    <Serializable()>
    Public Structure ExportOptions : Implements ICloneable
        Public Count As Integer
        Public Lists() As ValueLabelListType
        Public IsEmpty As Boolean
        Public WorksheetModified As Boolean

        ''' <summary>The lists and their count are read and written under these names too.</summary>
        Public Property ValueLabelLists As ValueLabelListType()
            Get
                Return Lists
            End Get
            Set(value As ValueLabelListType())
                Lists = value
            End Set
        End Property
        Public Property ValueLabel As ValueLabelListType()
            Get
                Return Lists
            End Get
            Set(value As ValueLabelListType())
                Lists = value
            End Set
        End Property
        Public Property cValueLabelLists As ValueLabelListType()
            Get
                Return Lists
            End Get
            Set(value As ValueLabelListType())
                Lists = value
            End Set
        End Property
        Public Property NumValueLabelLists As Integer
            Get
                Return Count
            End Get
            Set(value As Integer)
                Count = value
            End Set
        End Property
        Public Property LabelCount As Integer
            Get
                Return Count
            End Get
            Set(value As Integer)
                Count = value
            End Set
        End Property
        Public Property NumLists As Integer
            Get
                Return Count
            End Get
            Set(value As Integer)
                Count = value
            End Set
        End Property
        Public Property cNumberValueLabels As Integer
            Get
                Return Count
            End Get
            Set(value As Integer)
                Count = value
            End Set
        End Property

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As ExportOptions = Me
            If Lists IsNot Nothing Then
                copy.Lists = New ValueLabelListType(Lists.GetUpperBound(0)) {}
                For i As Integer = 0 To Lists.GetUpperBound(0)
                    copy.Lists(i) = CType(Lists(i).Clone(), ValueLabelListType)
                Next i
            End If
            Return copy
        End Function
    End Structure

    ''' <summary>The sheet options saved with a data file.</summary>
    <Serializable()>
    Partial Public Structure GroupByDefinition
        Public IsEnabled As Boolean
        Public ShowDetails As Boolean
        Public Filter As FilterType
        Public FilterDefined, FilterActive, FilterON, FilterChanged, UseSavedFilter As Boolean
        Public FreezeSubsetON, CaseIdActive, PickAndChoose As Boolean
        Public ImportCancelled, ImportedDataRefresh, RefreshNeeded As Boolean

        ''' <summary>The filter is read and written under this name too.</summary>
        Public Property FilterValue As FilterType
            Get
                Return Filter
            End Get
            Set(value As FilterType)
                Filter = value
            End Set
        End Property

        ''' <summary>Clears the filter and the flags. Returns True.</summary>
        Public Function ResetState() As Boolean
            Filter.Initialize() : ReDim ParseStates(0) : ReDim Layouts(0)
            FilterDefined = False : FilterActive = False : FilterON = False : FilterChanged = False
            UseSavedFilter = False : FreezeSubsetON = False : CaseIdActive = False : PickAndChoose = False
            ImportCancelled = False : ImportedDataRefresh = False : RefreshNeeded = False
            Return True
        End Function
    End Structure

    ''' <summary>The header of a data file: a number and a text.</summary>
    <Serializable()>
    Public Structure FileHeader : Implements ICloneable
        Public NumericValue As Double
        Public TextValue As String
        Public Name As String

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me
        End Function
    End Structure

    ''' <summary>What is known of the open data file and how it is read and written.</summary>
    <Serializable()>
    Public Structure FileInfoType : Implements ICloneable
        Public Type As Values._FileList
        Public Name() As String
        Public Directory As String
        Public Extension As String
        Public AutoRecoverFileName As String
        Public Header As FileHeader
        Public IsExample As Boolean
        Public Delimiter As String
        Public TextBetween As String
        Public MissingIndicator As String
        Public LinesPerObs As Integer
        Public ExportVarNames As Boolean
        Public VarNamesRow As Integer
        Public FixedTextFileFormat As String
        Public MinTextFieldWidth As Integer
        Public TextFieldLength As Integer
        Public ExtraTextFields As Integer
        Public ExtraTextFieldLength As Integer
        Public NumEmptyAddOnVars As Integer
        Public NumVarsToImport As Integer
        Public ImportVar() As Integer
        Public ImportFromMacro As Boolean
        Public NumTablesImported As Integer
        Public TablesImportedName() As String
        Public TableBaseName As String
        Public HasTables As Boolean
        Public HasSheets As Boolean
        Public NeedsEncoding As Boolean
        Public UseCustomEncoding As Boolean
        Public CustomEncoding As String
        Public NumSpecialDataTypes As Integer
        Public TablesImported() As Integer
        Public NumEncodingErrors As Integer
        Public AutoRecoverActive, FileAutoRecovered As Boolean
        Public ImportChoicePermanent As Integer
        Public AutoImportString, ImportListString As String
        Public SDTOrigVarNo() As Integer
        Public SDTNewVarNo() As Integer
        Public SDTDataType() As Values.DataKind

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As FileInfoType = Me
            If Name IsNot Nothing Then copy.Name = CType(Name.Clone(), String())
            If ImportVar IsNot Nothing Then copy.ImportVar = CType(ImportVar.Clone(), Integer())
            If TablesImportedName IsNot Nothing Then copy.TablesImportedName = CType(TablesImportedName.Clone(), String())
            If SDTOrigVarNo IsNot Nothing Then copy.SDTOrigVarNo = CType(SDTOrigVarNo.Clone(), Integer())
            If SDTNewVarNo IsNot Nothing Then copy.SDTNewVarNo = CType(SDTNewVarNo.Clone(), Integer())
            If SDTDataType IsNot Nothing Then copy.SDTDataType = CType(SDTDataType.Clone(), Values.DataKind())
            Return copy
        End Function
    End Structure

    ''' <summary>The group-by columns of the data window, their breaks and labels.</summary>
    Public Structure GroupBySystemType
        Public NumGroupByColumns As Integer
        Public inGroupByColumns() As Integer
        Public GroupByColumnList As String
        Public Bp As Reporting2.BreakParmType
        Public Break() As Factors.FactorType
        Public BreakValues(,) As Object
        Public Active As Integer
        Public GroupIndex As Integer
        Public MaxIndexValue As Integer
        Public VariableNames As Integer
        Public ValueLabels As Integer
        Public VariablesLabel As String
        Public GroupLabels() As String
        Public GroupStrings() As String
        Public DoTitleAdd As Boolean
        Public SetupComplete As Boolean
        Public GroupByON, GroupByChanged, ChangingGroupByState, HasBeenTurnedOn As Boolean
        Public PromptToActivate, GroupByValuesUsed, ShowGroupsInReportSubheading As Boolean
        Public HasError As Boolean
        Public ErrorString As String

        ''' <summary>Clears the groups; keeps the error only when keepError is set. Returns True.</summary>
        Public Function Reset(ByVal keepError As Boolean) As Boolean
            NumGroupByColumns = 0
            ReDim inGroupByColumns(0)
            GroupByColumnList = ""
            Bp.NumBreaks = 0
            Bp.MaxBreaks = 0
            ReDim Break(0)
            ReDim BreakValues(0, 0)
            Active = 0
            GroupIndex = 0
            MaxIndexValue = 0
            VariablesLabel = ""
            ReDim GroupLabels(0)
            ReDim GroupStrings(0)
            DoTitleAdd = False
            SetupComplete = False
            If Not keepError Then
                HasError = False
                ErrorString = ""
            End If
            Return True
        End Function
    End Structure

    ''' <summary>One entry of the column selection of the data window.</summary>
    <Serializable()>
    Public Structure ColumnGroupInfo : Implements ICloneable
        Public Index As Integer
        Public Alignment As ColumnType
        Public Level As Integer
        Public Width As Integer
        Public Children() As Integer
        Public IsVisible, IsLocked, IsSelected As Boolean

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As ColumnGroupInfo = Me
            If Children IsNot Nothing Then copy.Children = CType(Children.Clone(), Integer())
            Return copy
        End Function
    End Structure

    ''' <summary>The choices of the stack-columns dialog.</summary>
    Public Structure StackSettings
        Public Offset, Spacing, Margin, Gap, Left, Top, Depth, Limit, StartRow, Order As Integer
        Public SelectedRows() As Integer
        Public Widths() As Integer
        Public Direction As StackMode
        Public ToggleMode As LabelOrder
        Public IsSummary, IsLocked, IsVisible, IsEnabled As Boolean
    End Structure

    ''' <summary>The choices of the unstack dialog.</summary>
    Public Structure GroupLayout
        Public Offset, Spacing, Margin, Gap, Padding, StartRow, Level, Depth, Limit, Priority As Integer
        Public GroupCount, RowCount As Integer
        Public Mode As SelectionMode2
        Public Alignment As Toggle
        Public ToggleMode As LabelOrder
        Public SelectedRows() As Integer
        Public Widths() As Integer
        Public Indexes() As Integer
        Public GroupIndexes() As Integer
        Public Order() As Integer
        Public Cells(,) As Object
        Public IsVisible, IsEnabled, IsLocked As Boolean
    End Structure

    ''' <summary>The choices of the fill-data dialog.</summary>
    Public Structure FillSettings
        Public Count As Integer
        Public Counts() As Integer
        Public Minimum, Maximum, Size As Integer
        Public Digits As Integer
        Public Statistic As FillKind
        Public Unit As String
        Public ListText As String
        ''' <summary>The list the fill cycles through: the dialog keeps it as ListText.</summary>
        Public ReadOnly Property CycleString As String
            Get
                Return ListText
            End Get
        End Property
        Public [Step] As Double
        Public Sum, SumSquares, Mean, Shift, Lower, Upper As Double
        Public IsValid As Boolean
    End Structure

    ''' <summary>The choices of the sort dialog.</summary>
    Public Structure SortSettings
        Public Count, Limit, Offset, KeyColumn, Key, Position, Columns, Rows As Integer
        Public Order() As Integer
        Public PrimarySort, SecondarySort As DefaultChoice
        Public IsAscending As Boolean
        Public Expression As String
        ' The export and subset choices of the open data set.
        Public ShowPrompt As Boolean
        Public ExportColumnSelection, ExportRowSelection As DefaultChoice
        Public ExportSubsetSelected, ExportColumnSubsetSelected As DefaultChoice
        Public ExportSubsetSelectedPreference, ExportColumnSubsetPreference As DefaultChoice
        Public ExportSubsetExportString, ExportSubsetRowString As String
        Public ExportRowChoice, ExportVariableChoice, SavedRowChoice, SavedVariableChoice As Integer
        Public RowFilterMode, TrialFilterMode As DefaultChoice
        Public RowList, VariableList As String
        Public SelectedVariables(), SelectedVars() As Integer
        Public Header, TextVarNames As DefaultChoice
        Public SliceCount, TrialCount As Integer
        Public SliceStart(), SliceEnd(), TrialRows() As Integer
        Public HeaderName, TextVarNameList As String
    End Structure

    ''' <summary>Position and rows of a filtered listing.</summary>
    Public Structure ColumnLayout
        Public Row, Column, Index, Count As Integer
        Public Left, Top, Width, Height As Integer
        Public Values4() As Values.ValueType
    End Structure

    ''' <summary>One value of a listed row: its variable, kind and whether it is missing.</summary>
    Public Structure ColumnInfo
        Public VarNo As Integer
        Public InternalType As Integer
        Public IsMissing As Boolean
        Public Name2 As String
        Public Caption As String
        Public Tooltip As String
        Public Level As Integer
        Public Sequence As Integer
        Public Style As Values.ProcessingOption
    End Structure

    Public Structure BoundPair
        Public Index As Integer
        Public Position As Integer
        Public MinValue As Object
        Public MaxValue As Object
    End Structure

    Public Structure LabelPair
        Public Value As Object
        Public Label25 As Object
    End Structure

    Public Structure LogicEntry
        Public Mode As LoadMode
        Public Expression As String
    End Structure

    Public Structure ParseItem
        Public Items() As String
        Public Indexes() As Integer
        Public Start, Length As Integer
        Public Data As Object
    End Structure

End Module
End Namespace
