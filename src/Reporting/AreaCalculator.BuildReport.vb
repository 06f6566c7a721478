Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Extreme.Statistics
Imports Extreme.Statistics.Multivariate
Imports Extreme.Statistics.Tests
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Calculus
Imports Extreme.Mathematics.Curves
Imports Extreme.Mathematics.Optimization
Imports Extreme.Mathematics.SpecialFunctions
Imports Extreme.Data
Imports Extreme.Statistics.ProbabilityDistributions
Imports Extreme.DataAnalysis
Imports Extreme.Numerics
Imports Extreme.Statistics.TimeSeriesAnalysis
Imports GrapeCity.Spreadsheet


Namespace Reporting
    Partial Friend NotInheritable Class AreaCalculator

#Region "Create Report"

        ''' <summary>
        ''' Builds the title and column-header rows for the current model type. ModelType values 11
        ''' to 13, and any value not listed, match no case in either Select. For those types only
        ''' the notes line is written.
        ''' </summary>
        Private Sub BuildReport()
            ' The notes line is appended before any Select, so it is written for every model type.
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(856898))

            ' The title string depends only on ModelType. Types 8 to 10 build it from the response
            ' label at ResponseIndex and the category name at CategoryIndex from Cat(0). The other
            ' types use a single fixed string.
            Select Case PrimaryCell.ModelType
                Case 1
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(891900), 0, ElementKind)
                Case 2
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(609213), 0, ElementKind)
                Case 3
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(891951), 0, ElementKind)
                Case 4
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(892042), 0, ElementKind)
                Case 5
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(892107), 0, ElementKind)
                Case 6
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(892178), 0, ElementKind)
                Case 7
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1200091), 0, ElementKind)
                Case 8
                    ' The trailing suffix is added only when Slot is not 1. When Slot = 1, the If
                    ' returns an empty string and the title ends with the category name.
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1200124) & PrimaryCell.Model.VLab(PrimaryCell.ResponseIndex) & StringTable.ReadString(566560) & PrimaryCell.Model.Cat(0).C(CategoryIndex) & If(Slot = 1, "", StringTable.ReadString(295487)), 0, ElementKind)
                Case 9
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1200163) & PrimaryCell.Model.VLab(PrimaryCell.ResponseIndex) & StringTable.ReadString(566560) & PrimaryCell.Model.Cat(0).C(CategoryIndex), 0, ElementKind)
                Case 10
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1200230) & PrimaryCell.Model.VLab(PrimaryCell.ResponseIndex) & StringTable.ReadString(566560) & PrimaryCell.Model.Cat(0).C(CategoryIndex), 0, ElementKind)
                Case 14
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1200295), 0, ElementKind)
                Case 15
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1193913), 0, ElementKind)
                Case 16
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1200340), 0, ElementKind)
            End Select

            ' The ruler index passed to ApplyRulerJustifications follows the row width. Rulers(5)
            ' is used for the six-column rows of types 1 to 3, Rulers(9) for the seven-column
            ' rows, and Rulers(10) for the eight-column rows of types 7 to 10.
            Select Case PrimaryCell.ModelType
                Case 1, 2, 3
                    AutoReportModule.ApplyRulerJustifications(Rulers(5), ElementKind)
                    ' ReDim discards anything left from a previous call. Snapshot(1) to
                    ' Snapshot(4) therefore stay Nothing unless ConfidenceType is 2, and the
                    ' matching cells in the three rows below print empty.
                    ReDim Snapshot(6)
                    If PrimaryCell.ConfidenceType = 2 Then
                        ' The confidence level text is placed between two fixed strings.
                        ' Snapshot(2) follows the same pattern with a different leading string.
                        Snapshot(1) = StringTable.ReadString(370220) & PrimaryCell.ConfLevelText & StringTable.ReadString(29421)
                        Snapshot(2) = StringTable.ReadString(370291) & PrimaryCell.ConfLevelText & StringTable.ReadString(29421)
                        Snapshot(3) = StringTable.ReadString(865795)
                        Snapshot(4) = StringTable.ReadString(848905)
                    End If
                    ' Three fixed rows of six columns. Row two repeats Snapshot(3) in columns 5
                    ' and 6, and row three repeats Snapshot(4) in the same two columns. The
                    ' response label appears in column 4 of row two and in columns 2 and 3 of row
                    ' three.
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(869781), 0, Snapshot(1), 0, Snapshot(2), 0, ElementKind)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(869781), 0, PrimaryCell.Model.VLab(PrimaryCell.ResponseIndex), 0, Snapshot(3), 0, Snapshot(3), 0, ElementKind)
                    AutoReportModule.Invoke(StringTable.ReadString(525881), 0, PrimaryCell.Model.VLab(PrimaryCell.ResponseIndex), 0, PrimaryCell.Model.VLab(PrimaryCell.ResponseIndex), 0, StringTable.ReadString(305858), 0, Snapshot(4), 0, Snapshot(4), 0, ElementKind)

                ' Four rows of seven columns. Columns 1 and 2 carry fixed labels, and each
                ' category from FirstCategory to LastCategory fills one further column in all four
                ' rows.
                Case 4, 5, 6, 14, 15, 16
                    AutoReportModule.ApplyRulerJustifications(Rulers(9), ElementKind)
                    ' All four arrays are resized to 7 together, so every row has the same width
                    ' and any untouched column is Nothing.
                    ReDim Extras(7)
                    ReDim Arguments(7)
                    ReDim Snapshot(7)
                    ReDim Results(7)
                    Results(1) = StringTable.ReadString(525881)
                    Snapshot(2) = StringTable.ReadString(830486)
                    Results(2) = PrimaryCell.Model.VLab(PrimaryCell.ResponseIndex)
                    ' Starting at 2 makes the first loop value land in column 3, because columns 1
                    ' and 2 hold the row labels. The arrays end at index 7, so FirstCategory To LastCategory
                    ' may span at most five values before IndexOutOfRangeException. If it spans
                    ' fewer, the trailing columns stay Nothing. If FirstCategory > LastCategory, the loop is
                    ' skipped and only the label columns are filled.
                    SampleSize = 2
                    For ColumnCount = FirstCategory To LastCategory
                        SampleSize = SampleSize + 1
                        Extras(SampleSize) = ""
                        ' Within this case, ModelType < 10 is true for types 4, 5 and 6. Types 14,
                        ' 15 and 16 take the Else branch and get a different pair of strings. For
                        ' example, type 15 writes the strings read for 58383 and 1200452.
                        If PrimaryCell.ModelType < 10 Then
                            Arguments(SampleSize) = StringTable.ReadString(869781)
                            Snapshot(SampleSize) = StringTable.ReadString(1200435)
                        Else
                            Arguments(SampleSize) = StringTable.ReadString(58383)
                            Snapshot(SampleSize) = StringTable.ReadString(1200452)
                        End If
                        ' The bottom row carries the category name taken from Cat(0) at the loop
                        ' index. The upper rows above it hold the per-column labels.
                        Results(SampleSize) = PrimaryCell.Model.Cat(0).C(ColumnCount)
                    Next
                    ' Rows are emitted top to bottom: Extras, Arguments, Snapshot, Results. Extras
                    ' is all empty strings in the loop columns and Nothing elsewhere.
                    AutoReportModule.Invoke(Extras(1), 0, Extras(2), 0, Extras(3), 0, Extras(4), 0, Extras(5), 0, Extras(6), 0, Extras(7), 0, ElementKind)
                    AutoReportModule.Invoke(Arguments(1), 0, Arguments(2), 0, Arguments(3), 0, Arguments(4), 0, Arguments(5), 0, Arguments(6), 0, Arguments(7), 0, ElementKind)
                    AutoReportModule.Invoke(Snapshot(1), 0, Snapshot(2), 0, Snapshot(3), 0, Snapshot(4), 0, Snapshot(5), 0, Snapshot(6), 0, Snapshot(7), 0, ElementKind)
                    AutoReportModule.Invoke(Results(1), 0, Results(2), 0, Results(3), 0, Results(4), 0, Results(5), 0, Results(6), 0, Results(7), 0, ElementKind)

                ' Type 7 has a fixed eight-column layout. Labels sit only in columns 2, 3, 5 and
                ' 7, and columns 4, 6 and 8 stay Nothing. Only the Snapshot and Results rows are
                ' emitted.
                Case 7
                    AutoReportModule.ApplyRulerJustifications(Rulers(10), ElementKind)
                    ReDim Extras(8)
                    ReDim Arguments(8)
                    ReDim Snapshot(8)
                    ReDim Results(8)
                    Results(1) = StringTable.ReadString(525881)
                    Snapshot(2) = StringTable.ReadString(830486)
                    Results(2) = PrimaryCell.Model.VLab(PrimaryCell.ResponseIndex)
                    Snapshot(3) = StringTable.ReadString(828940)
                    Results(3) = StringTable.ReadString(58383)
                    Snapshot(5) = StringTable.ReadString(979461)
                    Results(5) = StringTable.ReadString(58383)
                    Snapshot(7) = StringTable.ReadString(83279)
                    Results(7) = StringTable.ReadString(889205)
                    AutoReportModule.Invoke(Snapshot(1), 0, Snapshot(2), 0, Snapshot(3), 0, Snapshot(4), 0, Snapshot(5), 0, Snapshot(6), 0, Snapshot(7), 0, Snapshot(8), 0, ElementKind)
                    AutoReportModule.Invoke(Results(1), 0, Results(2), 0, Results(3), 0, Results(4), 0, Results(5), 0, Results(6), 0, Results(7), 0, Results(8), 0, ElementKind)

                Case 8
                    AutoReportModule.ApplyRulerJustifications(Rulers(10), ElementKind)
                    ReDim Extras(8)
                    ReDim Arguments(8)
                    ReDim Snapshot(8)
                    ReDim Results(8)
                    Results(1) = StringTable.ReadString(525881)
                    Snapshot(2) = StringTable.ReadString(830486)
                    Results(2) = PrimaryCell.Model.VLab(PrimaryCell.ResponseIndex)
                    ' Starting at 1 and stepping by 2 puts names in columns 3, 5 and 7, leaving 4,
                    ' 6 and 8 blank for each one's paired column. With FirstVar = 1 and LastVar = 3 the
                    ' indexes are 3, 5 and 7. A fourth pass would reach index 9 and throw
                    ' IndexOutOfRangeException, so the range can span at most three values.
                    SampleSize = 1
                    ' Each variable in FirstVar to LastVar is looked up through _subModel.IXD,
                    ' which maps the loop index to a position in Model.df.
                    For ColumnCount = FirstVar To LastVar
                        SampleSize = SampleSize + 2
                        Extras(SampleSize) = ""
                        Arguments(SampleSize) = ""
                        Snapshot(SampleSize) = StringTable.ReadString(1194289)
                        ' Labels of up to 10 characters are shown as they are. Longer labels are
                        ' replaced by a fixed prefix plus the df position minus Intercept. For
                        ' example, IXD = 4 with Intercept = 1 gives the prefix followed by "3". A
                        ' Nothing label has Len 0 and is shown as is.
                        If Len(PrimaryCell.Model.df(_subModel.IXD(ColumnCount)).Label) <= 10 Then
                            Results(SampleSize) = PrimaryCell.Model.df(_subModel.IXD(ColumnCount)).Label
                        Else
                            Results(SampleSize) = StringTable.ReadString(2942) & CStr(_subModel.IXD(ColumnCount) - PrimaryCell.Model.Intercept)
                        End If
                    Next
                    ' Only the Snapshot and Results rows are emitted for type 8. The Extras and
                    ' Arguments values set in the loop do not reach the report.
                    AutoReportModule.Invoke(Snapshot(1), 0, Snapshot(2), 0, Snapshot(3), 0, Snapshot(4), 0, Snapshot(5), 0, Snapshot(6), 0, Snapshot(7), 0, Snapshot(8), 0, ElementKind)
                    AutoReportModule.Invoke(Results(1), 0, Results(2), 0, Results(3), 0, Results(4), 0, Results(5), 0, Results(6), 0, Results(7), 0, Results(8), 0, ElementKind)

                ' Type 9 emits three eight-column rows, starting with Arguments. Columns 5 and 7
                ' share the same strings in the Arguments and Snapshot rows and differ only in the
                ' Results row.
                Case 9
                    AutoReportModule.ApplyRulerJustifications(Rulers(10), ElementKind)
                    ReDim Arguments(8)
                    ReDim Snapshot(8)
                    ReDim Results(8)
                    Results(1) = StringTable.ReadString(525881)
                    Snapshot(2) = StringTable.ReadString(830486)
                    Results(2) = PrimaryCell.Model.VLab(PrimaryCell.ResponseIndex)
                    Snapshot(3) = StringTable.ReadString(888628)
                    Results(3) = StringTable.ReadString(888635)
                    Arguments(5) = StringTable.ReadString(1194302)
                    Snapshot(5) = StringTable.ReadString(833857)
                    Results(5) = StringTable.ReadString(1037033)
                    Arguments(7) = StringTable.ReadString(1194302)
                    Snapshot(7) = StringTable.ReadString(833857)
                    Results(7) = StringTable.ReadString(1194315)
                    AutoReportModule.Invoke(Arguments(1), 0, Arguments(2), 0, Arguments(3), 0, Arguments(4), 0, Arguments(5), 0, Arguments(6), 0, Arguments(7), 0, Arguments(8), 0, ElementKind)
                    AutoReportModule.Invoke(Snapshot(1), 0, Snapshot(2), 0, Snapshot(3), 0, Snapshot(4), 0, Snapshot(5), 0, Snapshot(6), 0, Snapshot(7), 0, Snapshot(8), 0, ElementKind)
                    AutoReportModule.Invoke(Results(1), 0, Results(2), 0, Results(3), 0, Results(4), 0, Results(5), 0, Results(6), 0, Results(7), 0, Results(8), 0, ElementKind)

                ' Type 10 has the same shape as type 9, with different strings. Here columns 5 and
                ' 7 differ in the Arguments row but share the same Snapshot string.
                Case 10
                    AutoReportModule.ApplyRulerJustifications(Rulers(10), ElementKind)
                    ReDim Arguments(8)
                    ReDim Snapshot(8)
                    ReDim Results(8)
                    Results(1) = StringTable.ReadString(525881)
                    Snapshot(2) = StringTable.ReadString(830486)
                    Results(2) = PrimaryCell.Model.VLab(PrimaryCell.ResponseIndex)
                    Snapshot(3) = StringTable.ReadString(888628)
                    Results(3) = StringTable.ReadString(888635)
                    Arguments(5) = StringTable.ReadString(979461)
                    Snapshot(5) = StringTable.ReadString(259411)
                    Results(5) = StringTable.ReadString(1194328)
                    Arguments(7) = StringTable.ReadString(316863)
                    Snapshot(7) = StringTable.ReadString(259411)
                    Results(7) = StringTable.ReadString(1200471)
                    AutoReportModule.Invoke(Arguments(1), 0, Arguments(2), 0, Arguments(3), 0, Arguments(4), 0, Arguments(5), 0, Arguments(6), 0, Arguments(7), 0, Arguments(8), 0, ElementKind)
                    AutoReportModule.Invoke(Snapshot(1), 0, Snapshot(2), 0, Snapshot(3), 0, Snapshot(4), 0, Snapshot(5), 0, Snapshot(6), 0, Snapshot(7), 0, Snapshot(8), 0, ElementKind)
                    AutoReportModule.Invoke(Results(1), 0, Results(2), 0, Results(3), 0, Results(4), 0, Results(5), 0, Results(6), 0, Results(7), 0, Results(8), 0, ElementKind)
            End Select
        End Sub

#End Region

    End Class
End Namespace
