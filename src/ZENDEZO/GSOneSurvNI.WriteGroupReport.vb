' Builds one group's stage-by-stage block of report lines in the shared Header through
' AutoReportModule calls. When _stageFlag is zero it writes a full table, and otherwise it writes
' only a short titled notice. In the table path, the first loop pass writes the title, the
' formatted _previousStatistic, the name lines and the column-header rows. After that, each stage
' from 1 to MaxStage adds one seven-column row, whose series is picked from Looks(SubBatch).BE or
' .BH by GSDesign, TestDirection and Batch. Every piece is appended to Header in call order, so
' the order of the calls here is the order of the output. Both paths end by applying the same
' keep-together layout to Header, and the table path hands its row count back through the ByRef
' Line.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvNI

#Region " Report "

    ''' <summary>
    ''' Batch selects the title text, the name lines and, for most designs, which spending series
    ''' fills a row; SubBatch indexes Looks for the row data and is appended to the title. Line is
    ''' reset to 0 and counted up once per row, so after the table path it equals MaxStage, or stays
    ''' 0 if MaxStage is below 1; the notice path leaves it as the caller passed it.
    ''' </summary>
    Private Sub WriteGroupReport(ByVal Batch As Integer, ByVal SubBatch As Integer, ByRef Line As Integer)

        ' A _stageFlag of 0 takes the table path; any other value writes only the title and notice
        ' lines in the Else branch.
        If _stageFlag = 0 Then

            Dim V As Integer
            Dim W As Integer
            Dim U As Integer

            V = 0
            Line = 0
            ' Zeroes the stage-0 cumulative entry of the BE series in the shared Looks data, and
            ' the change remains after this call; the loop below starts at stage 1, so this entry
            ' is never printed here.
            Looks(SubBatch).BE.LoSpentCum(0) = 0
            W = 1
            ' One row per stage from 1 to MaxStage; if MaxStage is below 1 the loop body never
            ' runs, so not even the header block is written.
            For U = W To MaxStage
                ' True only on the first pass: V becomes 1 here and Line becomes 1 after the first
                ' row, so the header block is written once; for example, MaxStage = 4 gives one
                ' header followed by four rows.
                If Line = 0 Or V = 0 Then
                    V = 1
                    ' Batch 0 to 3 each pick a title text with SubBatch appended; any other Batch
                    ' value adds no title line.
                    Select Case Batch
                        Case 0 : AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) + SubBatch.ToString, 0, Header)
                        Case 1 : AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) + SubBatch.ToString, 0, Header)
                        Case 2 : AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) + SubBatch.ToString, 0, Header)
                        Case 3 : AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) + SubBatch.ToString, 0, Header)
                    End Select
                    ' The shared _previousStatistic is formatted with _displayFormat, the same
                    ' format the spending columns use below.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(_previousStatistic, _displayFormat), 0, Header, 3)
                    ' Batch 0 and 1 write the BE name, Batch 2 writes the BH name and Batch 3
                    ' writes both lines; the names always come from Looks(0), while the row data
                    ' comes from Looks(SubBatch).
                    Select Case Batch
                        Case 0 : AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, Looks(0).BE.Name, 0, Header, 3)
                        Case 1 : AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, Looks(0).BE.Name, 0, Header, 3)
                        Case 2 : AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, Looks(0).BH.Name, 0, Header, 3)
                        Case 3 : AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, Looks(0).BE.Name, 0, Header, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, Looks(0).BH.Name, 0, Header, 3)
                    End Select
                    ' Each header row is a 13-slot array, but only slots 0 to 6 are passed on,
                    ' matching the seven row columns; the first array is always built but written
                    ' only for some designs.
                    Dim Temp As String() = New String(12) {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
                    Dim Temp2 As String() = New String(12) {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
                    Dim Temp3 As String() = New String(12) {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
                    Dim Temp4 As String() = New String(12) {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}
                    ' The extra top header row appears only for GSDesign 2, 3, 5, 6, 8 or 9, so
                    ' designs 1, 4 and 7 get three header rows and the listed designs get four.
                    If Looks(0).GSDesign = 2 Or Looks(0).GSDesign = 3 Or Looks(0).GSDesign = 5 Or Looks(0).GSDesign = 6 Or Looks(0).GSDesign = 8 Or Looks(0).GSDesign = 9 Then
                        AutoReportModule.Invoke(Temp(0), 0, Temp(1), 0, Temp(2), 0, Temp(3), 0, Temp(4), 0, Temp(5), 0, Temp(6), 0, Header)
                    End If
                    AutoReportModule.Invoke(Temp2(0), 0, Temp2(1), 0, Temp2(2), 0, Temp2(3), 0, Temp2(4), 0, Temp2(5), 0, Temp2(6), 0, Header)
                    AutoReportModule.Invoke(Temp3(0), 0, Temp3(1), 0, Temp3(2), 0, Temp3(3), 0, Temp3(4), 0, Temp3(5), 0, Temp3(6), 0, Header)
                    AutoReportModule.Invoke(Temp4(0), 0, Temp4(1), 0, Temp4(2), 0, Temp4(3), 0, Temp4(4), 0, Temp4(5), 0, Temp4(6), 0, Header)
                End If
                ' A fresh 11-slot array is made for each stage, so no value carries over from the
                ' previous row; only slots 0 to 6 are written out, and any slot that no case below
                ' fills stays Nothing.
                _rowValues = New Object(10) {}
                _rowValues(0) = U.ToString
                ' Stages past SubBatch get a suffix marker; for example, SubBatch = 2 with
                ' MaxStage = 4 marks stages 3 and 4 and leaves 1 and 2 plain.
                If U > SubBatch Then
                    _rowValues(0) &= StringTable.ReadString(1122314)
                End If
                ' Except where noted, columns 1 to 6 share one layout: InfoPropsAct with
                ' _propsActFormat; the incremental and cumulative spending with _displayFormat;
                ' NominalLevel with _exportPath; and the incremental and cumulative percentages
                ' with _versionText. The design picks which Lo, Hi or Tot series of BE or BH feeds
                ' them.
                Select Case Looks(0).GSDesign
                    ' Design 1 always reports the BE Lo series, whatever Batch and TestDirection
                    ' are.
                    Case 1 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentCum(U), _displayFormat) : _rowValues(4) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.NominalLevel(U), _exportPath) : _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentPctCum(U), _versionText)
                    ' Design 2 always reports the BE Tot series, whatever Batch and TestDirection
                    ' are.
                    Case 2 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentCum(U), _displayFormat) : _rowValues(4) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.NominalLevel(U), _exportPath) : _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentPctCum(U), _versionText)
                    Case 3
                        ' Design 3 depends on both direction and Batch; only TestDirection 1 or 0
                        ' combined with Batch 1 to 3 fills the row, and any other combination
                        ' leaves columns 1 to 6 as Nothing.
                        Select Case Looks(SubBatch).BE.TestDirection
                            Case 1
                                Select Case Batch
                                    ' With direction 1, Batch 1 takes BE's Hi series, while Batch
                                    ' 2 takes BH's Lo series.
                                    Case 1 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.HiSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.HiSpentCum(U), _displayFormat) : _rowValues(4) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.NominalLevel(U), _exportPath) : _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.HiSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.HiSpentPctCum(U), _versionText)
                                    Case 2 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.LoSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.LoSpentCum(U), _displayFormat) : _rowValues(4) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.NominalLevel(U), _exportPath) : _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.LoSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.LoSpentPctCum(U), _versionText)
                                    ' Batch 3 takes BE's Tot series, but column 4 carries a fixed
                                    ' text on stage 1 only instead of a formatted NominalLevel;
                                    ' every later stage leaves it empty.
                                    Case 3 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentCum(U), _displayFormat)
                                        Select Case U
                                            Case 1 : _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2 : _rowValues(4) = ""
                                            Case Else : _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentPctCum(U), _versionText)
                                End Select
                            ' Direction 0 swaps the sides relative to direction 1: Batch 1 takes
                            ' BE's Lo series and Batch 2 takes BH's Hi series, while Batch 3 is
                            ' the same as under direction 1.
                            Case 0
                                Select Case Batch
                                    Case 1 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentCum(U), _displayFormat) : _rowValues(4) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.NominalLevel(U), _exportPath) : _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentPctCum(U), _versionText)
                                    Case 2 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.HiSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.HiSpentCum(U), _displayFormat) : _rowValues(4) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.NominalLevel(U), _exportPath) : _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.HiSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.HiSpentPctCum(U), _versionText)
                                    Case 3 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentCum(U), _displayFormat)
                                        Select Case U
                                            Case 1 : _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2 : _rowValues(4) = ""
                                            Case Else : _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentPctCum(U), _versionText)
                                End Select
                        End Select
                    ' Designs 4 and 7 fill the row only for Batch 0, using BE's Hi series for
                    ' direction 1 and its Lo series for direction 0.
                    Case 4, 7
                        Select Case Looks(SubBatch).BE.TestDirection
                            Case 1 : Select Case Batch
                                    Case 0 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.HiSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.HiSpentCum(U), _displayFormat) : _rowValues(4) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.NominalLevel(U), _exportPath) : _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.HiSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.HiSpentPctCum(U), _versionText)
                                End Select
                            Case 0 : Select Case Batch
                                    Case 0 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentCum(U), _displayFormat) : _rowValues(4) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.NominalLevel(U), _exportPath) : _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentPctCum(U), _versionText)
                                End Select
                        End Select
                    ' Designs 5 and 8 report the BE Tot series regardless of Batch and direction.
                    Case 5, 8
                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentCum(U), _displayFormat) : _rowValues(4) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.NominalLevel(U), _exportPath) : _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentPctCum(U), _versionText)
                    ' Designs 6 and 9 map direction and Batch to series exactly as design 3 does.
                    Case 6, 9
                        Select Case Looks(SubBatch).BE.TestDirection
                            Case 1 : Select Case Batch
                                    Case 1 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.HiSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.HiSpentCum(U), _displayFormat) : _rowValues(4) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.NominalLevel(U), _exportPath) : _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.HiSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.HiSpentPctCum(U), _versionText)
                                    Case 2 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.LoSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.LoSpentCum(U), _displayFormat) : _rowValues(4) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.NominalLevel(U), _exportPath) : _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.LoSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.LoSpentPctCum(U), _versionText)
                                    ' As under design 3, Batch 3 gives BE's Tot series with the
                                    ' fixed text in column 4 on stage 1 only.
                                    Case 3 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentCum(U), _displayFormat)
                                        Select Case U
                                            Case 1 : _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2 : _rowValues(4) = ""
                                            Case Else : _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentPctCum(U), _versionText)
                                End Select
                            Case 0 : Select Case Batch
                                    Case 1 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentCum(U), _displayFormat) : _rowValues(4) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.NominalLevel(U), _exportPath) : _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.LoSpentPctCum(U), _versionText)
                                    Case 2 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.HiSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.HiSpentCum(U), _displayFormat) : _rowValues(4) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.NominalLevel(U), _exportPath) : _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.HiSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BH.HiSpentPctCum(U), _versionText)
                                    Case 3 : _rowValues(1) = ListSamples.FormatNumberValue(Looks(SubBatch).InfoPropsAct(U), _propsActFormat) : _rowValues(2) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentInc(U), _displayFormat) : _rowValues(3) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentCum(U), _displayFormat)
                                        Select Case U
                                            Case 1 : _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2 : _rowValues(4) = ""
                                            Case Else : _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentPctInc(U), _versionText) : _rowValues(6) = ListSamples.FormatNumberValue(Looks(SubBatch).BE.TotSpentPctCum(U), _versionText)
                                End Select
                        End Select
                End Select
                ' Line is counted before the append, which also makes the first-pass header
                ' condition false from the next stage on.
                Line = Line + 1
                ' Writes the seven columns as one row in Header; slots that the cases above left
                ' as Nothing are passed through unchanged.
                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, Header, "", 0)

            Next U

            ' Because U runs up to MaxStage, SubBatch < MaxStage holds exactly when at least one
            ' row received the suffix marker, so this footer appears only in that case.
            If SubBatch < MaxStage Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, Header, 0)
            End If
        Else
            Dim Util As Integer

            Util = 0
            Util = 1
            ' Nonzero _stageFlag path: writes a title, an empty line and a notice text, with no
            ' rows and no change to Line.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, Header)
            AutoReportModule.AppendFormattedNumber("", 0, Header, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, Header, 3)

        End If

        ' Runs after both paths, so the keep-together layout always covers whatever this call
        ' appended to Header.
        AutoReportModule.ApplyKeepTogetherLayout(Header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

#End Region


End Class
End Namespace
