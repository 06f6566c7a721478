' Reads the panel's settings and variable selections into the class's shared fields and merges the
' two selected variable lists into one combined list, which is held in two arrays and extended by
' any interaction variables. It then sizes the work arrays and runs the analysis and report steps
' in a fixed order. LoadPanelData is the entry point, and BuildMatrices runs after the page titles
' are set. BuildMatrices copies the matrix filled by ComputeCorrelations into RawData and, when
' there are at least two interaction variables, extracts the interaction blocks before releasing
' the working matrix. Steps report failure by setting ErrorText, and each check on it stops the
' sequence.
Imports FarPoint.Win.Spread
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports Extreme.Numerics
Imports Extreme.Statistics

Namespace Reporting
Friend NotInheritable Partial Class FactorAnalysis

    Friend Sub LoadPanelData(ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panelForm As ZENDEZO.PanelFrm)

        ' Later steps read PanelObjects and Panel from these shared fields, so they are stored
        ' before anything else runs.
        PanelObjects = panelObjs
        Panel = panelForm
        AutoReportModule.InitRuler(Report.TitleRuler)

        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        ParameterNames = New String(4) {}

        ' Runtime errors from here on jump to ErrorHandler. Validation failures instead set
        ' ErrorText and jump to ErrorExit.
        On Error GoTo ErrorHandler

        StringTables2.LoadStringTable(procId, MessageTable)
        ListSamples.LoadDefaultSizes([Nothing], 0)

        ValuePrecision = PanelObjects(11).V(0)
        ' A setting of 1 gives no decimal places, and any other value gives two.
        If ValuePrecision = 1 Then ValuePrecision = 0 Else ValuePrecision = 2
        PictureSizeMode = PanelObjects(9).V(0)

        GroupCount = SpecialFunctions.ToDouble2(PanelObjects(8).V(0))
        ' The setting is a digit count turned into a power of ten: a value of 6 gives 10^-6 =
        ' 0.000001.
        Tolerance = 10 ^ -SpecialFunctions.ToDouble2(PanelObjects(6).V(0))
        HeaderRows = PanelObjects(12).V(0)
        PrintedColumns = PanelObjects(13).V(0)
        PrintedRows = PanelObjects(14).V(0)
        LeftMargin = PanelObjects(15).V(0)
        HeaderColumns = PanelObjects(16).V(0)
        RightMargin = PanelObjects(17).V(0)
        FooterColumns = PanelObjects(18).V(0)
        FooterRows = PanelObjects(19).V(0)

        '   Find the number of the risk variables.
        '   These may be multiple entries
        ProcDataHelpers.InitializeFactors(PanelObjects(3).V(0),
                                          0, 0, ComponentCount, Factors)
        ' Each selection must contain at least one variable, and message 5 is shown for either
        ' empty list.
        If ComponentCount < 1 Then
            ErrorText = MessageTable(5)
            GoTo ErrorExit
        End If

        '   Find the number of the effect variables.
        '   These may be multiple entries
        ProcDataHelpers.InitializeFactors(PanelObjects(4).V(0),
                                          0, 0, NumericCount, SecondaryFactorRecords)
        If NumericCount < 1 Then
            ErrorText = MessageTable(5)
            GoTo ErrorExit
        End If

        '   The two variable lists will be swapped if necessary.
        If ComponentCount < NumericCount Then

            ' Re-reading both selections into exchanged targets leaves the longer list in Factors
            ' and ComponentCount. For example, 2 risk and 3 effect variables become 3 in Factors
            ' and 2 in SecondaryFactorRecords, and the labels are exchanged to match.
            ProcDataHelpers.InitializeFactors(PanelObjects(4).V(0),
                                              0, 0, ComponentCount, Factors)
            ProcDataHelpers.InitializeFactors(PanelObjects(3).V(0),
                                              0, 0, NumericCount, SecondaryFactorRecords)

            LabelPrefix = PanelObjects(2).V(0)
            LabelSuffix = PanelObjects(1).V(0)
        Else
            LabelPrefix = PanelObjects(1).V(0)
            LabelSuffix = PanelObjects(2).V(0)
        End If

        '   Find the number of the interaction variables.
        '   These may be multiple entries
        ProcDataHelpers.InitializeFactors(PanelObjects(5).V(0),
                                          0, 0, SupplementCount, SecondaryFactors)

        '   Redimension common variable arrays
        ColumnCount = SupplementCount + ComponentCount + NumericCount
        LabelIndex = 0

        ' Preserve keeps the entries already loaded while making room for the combined list.
        ' ColumnCount here is only this provisional size and is recomputed below.
        ReDim Preserve Factors(ColumnCount)
        ReDim Preserve SecondaryFactorRecords(ColumnCount)

        ChartHelpers.PollForCancel()

        ' Afterwards both counts equal the combined length and both arrays hold the same sequence.
        ' With 3 and 2 variables, Factors(4..5) receives the second list after Factors(1..3), and
        ' SecondaryFactorRecords(1..5) is then overwritten with that sequence.
        FactorCount = ComponentCount
        TotalItems = NumericCount
        ComponentCount = ComponentCount + NumericCount
        NumericCount = ComponentCount
        For ColumnCursor = 1 To TotalItems
            Factors(ColumnCursor + FactorCount) _
              = SecondaryFactorRecords(ColumnCursor)
        Next ColumnCursor
        For ColumnCursor = 1 To NumericCount
            SecondaryFactorRecords(ColumnCursor) _
              = Factors(ColumnCursor)
        Next ColumnCursor

        '   Create a temporary variable block
        If SupplementCount > 0 Then
            ' Interaction variables are appended to the end of both lists. ScoreFactors is used
            ' because ReDim without Preserve clears each array before it is refilled. For example,
            ' a combined length of 5 with 2 interaction variables gives 7 entries, with the
            ' interaction variables at 6 and 7.
            ItemCount = SupplementCount + ComponentCount
            SampleLimit = SupplementCount + NumericCount
            ReDim ScoreFactors(ItemCount)
            For ColumnCursor = 1 To ComponentCount
                ScoreFactors(ColumnCursor) _
                  = Factors(ColumnCursor)
            Next ColumnCursor
            For ColumnCursor = 1 To SupplementCount
                ScoreFactors(ColumnCursor + ComponentCount) _
                  = SecondaryFactors(ColumnCursor)
            Next ColumnCursor
            ReDim Factors(ItemCount)
            For ColumnCursor = 1 To ItemCount
                Factors(ColumnCursor) _
                  = ScoreFactors(ColumnCursor)
            Next ColumnCursor
            ReDim ScoreFactors(SampleLimit)
            For ColumnCursor = 1 To NumericCount
                ScoreFactors(ColumnCursor) _
                  = SecondaryFactorRecords(ColumnCursor)
            Next ColumnCursor
            For ColumnCursor = 1 To SupplementCount
                ScoreFactors(ColumnCursor + NumericCount) _
                  = SecondaryFactors(ColumnCursor)
            Next ColumnCursor
            ReDim SecondaryFactorRecords(SampleLimit)
            For ColumnCursor = 1 To SampleLimit
                SecondaryFactorRecords(ColumnCursor) _
                  = ScoreFactors(ColumnCursor)
            Next ColumnCursor
            ScoreFactors = Nothing
        End If

        '   The total number of parameters is
        ItemCount = SupplementCount + ComponentCount
        ' These are set again so they also have values when there are no interaction variables, in
        ' which case both equal the combined length.
        SampleLimit = SupplementCount + NumericCount

        RecordCount = ProcDataHelpers.GetNonEmptyRowCount()
        ' At least two non-empty rows are required, and zero or one row shows message 9.
        If RecordCount <= 1 Then
            ErrorText = MessageTable(9)
            GoTo ErrorExit
        End If

        ObservationTotal = 0@
        ReDim RowMeans(SampleLimit)
        ReDim ColumnMeans(ItemCount)
        ReDim ColumnSquares(ItemCount)
        ReDim RowSquares(SampleLimit)
        ReDim CorrelationMatrix(SampleLimit, ItemCount)
        ' This equals ItemCount + SampleLimit: the first ItemCount slots of ValueTypes describe
        ' the column list and the rest describe the row list.
        ColumnCount = NumericCount + ComponentCount + 2 * SupplementCount
        ReDim ValueTypes(ColumnCount)
        RowLimit = 0
        ' RowLimit ends as the largest VarNo in either list, so DataRows can be indexed directly
        ' by variable number.
        For ColumnCursor = 1 To ItemCount
            ValueTypes(ColumnCursor) = Factors(ColumnCursor).Var
            If RowLimit < ValueTypes(ColumnCursor).VarNo Then
                RowLimit = ValueTypes(ColumnCursor).VarNo
            End If
        Next ColumnCursor
        For ColumnCursor = 1 To SampleLimit
            RowCursor = ColumnCursor + ItemCount
            ValueTypes(RowCursor) = SecondaryFactorRecords(ColumnCursor).Var
            If RowLimit < ValueTypes(RowCursor).VarNo Then
                RowLimit = ValueTypes(RowCursor).VarNo
            End If
        Next ColumnCursor
        ReDim DataRows(RowLimit)

        '   Set up report headings and initializes values
        AutoReportModule.ResetDocumentState(Report)


        ' BuildMatrices depends on the arrays sized above. RunSweep and ComputeFactorMatrices run
        ' only if it left ErrorText empty.
        InitializeRulers()
        SetPageTitles()
        BuildMatrices()
        If Len(ErrorText) > 0 Then GoTo ErrorExit

        RunSweep()
        ComputeFactorMatrices()
        If Len(ErrorText) > 0 Then GoTo ErrorExit

        PrintReport()
        If Len(ErrorText) > 0 Then GoTo ErrorExit
        ' This is reached only when printing left ErrorText empty, and the panel form then adds
        ' its settings report to the same document.
        Panel.BuildProcSettingsReport(1, Report)

ProcExit:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub

ErrorHandler:
        Cursor.Current = Cursors.Default
        ' Resume ProcExit clears the error and continues through the normal exit path, so the
        ' output view and cursor are restored.
        SeriesModule.ShowErrorMessage()
        Resume ProcExit

ErrorExit:
        Cursor.Current = Cursors.Default
        ' The validation message in ErrorText is shown, and the sub then returns from here.
        SeriesModule.ShowFatalMessage(ErrorText)

    End Sub

    ''' <summary>
    ''' ComputeCorrelations must fill CorrelationMatrix first. If it sets ErrorText, this returns
    ''' before RawData is allocated by this call.
    ''' </summary>
    Private Sub BuildMatrices()

        ComputeCorrelations()
        If Len(ErrorText) > 0 Then Exit Sub

        '   Save the matrix with all parameters
        ReDim RawData(SampleLimit, ItemCount)
        ' RawData keeps a full copy, starting at index 1, because CorrelationMatrix is shrunk at
        ' the end of this method.
        For RowIndex = 1 To ItemCount
            For ObservationCursor = 1 To SampleLimit
                RawData(ObservationCursor, RowIndex) _
                  = CorrelationMatrix(ObservationCursor, RowIndex)
            Next ObservationCursor
        Next RowIndex

        ' Is the interaction term needed
        If SupplementCount > 1 Then

            ' Calculate the matrices for the
            ' interaction and association columns
            ReDim SupplementMatrix(SupplementCount, SupplementCount)
            ' ProjectionMatrix pairs each combined variable with each interaction variable.
            ' Neither matrix is built when there are fewer than two interaction variables.
            ReDim ProjectionMatrix(ComponentCount, SupplementCount)
            ChartHelpers.PollForCancel()

            ' Columns corresponding to interaction term
            For RowCursor = 1 To SupplementCount
                ' Column corresponding to risk factor relating to this
                ' interaction column
                PairedRow = RowCursor + ComponentCount

                ' For each interaction column,
                ' for each row corresponding to a main (non-interaction) xfactor
                For ColumnCursor = 1 To SupplementCount
                    ' Row c + NumericCount is the c-th interaction variable in the row list, so
                    ' this takes the interaction-by-interaction block. With a combined length of
                    ' 5, SupplementMatrix(2, 1) comes from CorrelationMatrix(7, 6).
                    SupplementMatrix(ColumnCursor, RowCursor) _
                      = CorrelationMatrix(ColumnCursor + NumericCount, PairedRow)
                Next ColumnCursor
            Next RowCursor

            ' Find the main (risk effect) x values
            ChartHelpers.PollForCancel()

            ' all the interaction columns
            For RowCursor = 1 To SupplementCount

                ' PairedRow is the interaction variable's position in the column list, just past
                ' the combined variables.
                PairedRow = RowCursor + ComponentCount

                ' For each interaction column,
                ' for each row corresponding to a risk (main) factor
                For ColumnCursor = 1 To ComponentCount
                    ' Rows 1 to ComponentCount are the combined variables, and ComponentCount
                    ' equals NumericCount here, so these rows are valid on the row side. With a
                    ' combined length of 5, ProjectionMatrix(3, 2) comes from CorrelationMatrix(3,
                    ' 7).
                    ProjectionMatrix(ColumnCursor, RowCursor) _
                      = CorrelationMatrix(ColumnCursor, PairedRow)
                Next ColumnCursor
            Next RowCursor
        End If

        '   Free work space
        ReDim CorrelationMatrix(0, 0)
    End Sub


End Class
End Namespace
