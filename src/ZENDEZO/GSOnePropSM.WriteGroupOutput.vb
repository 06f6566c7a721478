' Writes one group's table of looks into the shared report buffer _outputBuffer through
' AutoReportModule. When _displayMode is 0, a header block is emitted once, followed by one row
' per look from 1 to _lookCount. Each row's series is chosen from the group's BE or BH object
' according to the design stored on _looks(0), the group's BE.TestDirection and GSKIND. Any other
' display mode writes only a title and two short lines. Both paths end by applying the same
' keep-together layout to the buffer. The row count is handed back through the ByRef indx, and
' each row is staged in the class field _rowValues before it is appended.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropSM

    ''' <summary>
    ''' GSKIND picks both the title text and which spending series fills the rows, with values 0 to
    ''' 3 handled. GRP1 indexes _looks for the row data and also marks the look after which rows get
    ''' a suffix. In display mode 0 the caller gets back in indx the number of rows appended, which
    ''' equals _lookCount when that is at least 1. In the other mode indx keeps whatever value the
    ''' caller passed in.
    ''' </summary>
    Private Sub WriteGroupOutput(ByVal GSKIND As Integer, ByVal GRP1 As Integer, ByRef indx As Integer)

        Dim ROW As Integer
        Dim F As Integer
        Dim S() As String
        Dim SSEQ() As String
        Dim SDSIDE() As String
        Dim SHEAD() As String

        ' Only mode 0 produces the per-look table; every other value of _displayMode falls to the
        ' short notice in the Else branch.
        If _displayMode = 0 Then

            ' Both counters start at 0 so that the header condition below is true on the first
            ' pass only. After that pass ROW is 1 and indx is at least 1, so the header is never
            ' repeated. If _lookCount is below 1 the loop body never runs, and neither the header
            ' nor any row is written.
            ROW = 0
            indx = 0
            ' Index 0 of the group's BE.LoSpentCum is set to zero before any row is written. The
            ' loop itself reads only indices 1 to _lookCount, so every per-look array used below
            ' needs at least _lookCount + 1 elements.
            _looks(GRP1).BE.LoSpentCum(0) = 0.0#
            ' F is the 1-based look number. It indexes every per-look array of _looks(GRP1), as
            ' well as InfoPropsAct.
            For F = 1 To _lookCount Step 1

                ' True only on the first iteration, because ROW becomes 1 right here and indx is
                ' incremented at the end of every pass.
                If indx = 0 Or ROW = 0 Then

                    ROW = 1

                    ' The title text depends on GSKIND, with the group number appended; for
                    ' example, GRP1 = 2 gives the chosen string followed by "2". A GSKIND outside
                    ' 0 to 3 writes no title line but still writes the rest of the header.
                    Select Case GSKIND
                        Case 0
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & GRP1.ToString, 0, _outputBuffer)
                        Case 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & GRP1.ToString, 0, _outputBuffer)
                        Case 2
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & GRP1.ToString, 0, _outputBuffer)
                        Case 3
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & GRP1.ToString, 0, _outputBuffer)
                    End Select

                    ' This line goes into every header. It shows _runningTotal formatted with the
                    ' same _displayFormat that the spending columns use.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(_runningTotal, _displayFormat), 0, _outputBuffer, 3)

                    ' The name lines follow GSKIND. Kinds 0 and 1 show the BE name and kind 2
                    ' shows the BH name, each with a different label. Kind 3 writes two lines, BE
                    ' first and then BH, reusing the labels of kinds 1 and 2. Both names come from
                    ' _looks(0), not from the group being written.
                    Select Case GSKIND
                        Case 0
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, _outputBuffer, 3)
                        Case 1
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _outputBuffer, 3)
                        Case 2
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _outputBuffer, 3)
                        Case 3
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _outputBuffer, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _outputBuffer, 3)
                    End Select

                    ' Each header array has 13 entries, but only indices 0 to 6 are passed on.
                    ' That matches the seven row columns written per look, and the trailing empty
                    ' strings never reach the report.
                    S = {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}

                    SSEQ = {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}

                    SDSIDE = {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}

                    SHEAD = {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}

                    ' The first header row is written only for designs 2, 3, 5, 6, 8 and 9.
                    ' Designs 1, 4 and 7 start directly with the SSEQ row, so their header has
                    ' three column-heading rows instead of four.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9

                            AutoReportModule.Invoke(S(0), 0, S(1), 0, S(2), 0, S(3), 0, S(4), 0, S(5), 0, S(6), 0, _outputBuffer)
                    End Select

                    ' The remaining three heading rows are written for every design, in the fixed
                    ' order SSEQ, SDSIDE, SHEAD.
                    AutoReportModule.Invoke(SSEQ(0), 0, SSEQ(1), 0, SSEQ(2), 0, SSEQ(3), 0, SSEQ(4), 0, SSEQ(5), 0, SSEQ(6), 0, _outputBuffer)

                    AutoReportModule.Invoke(SDSIDE(0), 0, SDSIDE(1), 0, SDSIDE(2), 0, SDSIDE(3), 0, SDSIDE(4), 0, SDSIDE(5), 0, SDSIDE(6), 0, _outputBuffer)

                    AutoReportModule.Invoke(SHEAD(0), 0, SHEAD(1), 0, SHEAD(2), 0, SHEAD(3), 0, SHEAD(4), 0, SHEAD(5), 0, SHEAD(6), 0, _outputBuffer)

                End If

                ' ReDim without Preserve gives a fresh 11-element array on every look, with all
                ' entries Nothing. Any column that no case below fills therefore stays Nothing,
                ' rather than carrying over the previous row's text. Only indices 0 to 6 are sent
                ' to the report.
                ReDim _rowValues(10)
                _rowValues(0) = F.ToString

                ' Looks after GRP1 get a suffix on their number. For example, with _lookCount = 4
                ' and GRP1 = 2, rows 3 and 4 are marked and rows 1 and 2 are not.
                If F > GRP1 Then _rowValues(0) &= StringTable.ReadString(1122314)

                ' The design is always read from _looks(0), while the data comes from
                ' _looks(GRP1). Every filled row uses the same column layout: 1 is InfoPropsAct
                ' with _propsActFormat, 2 and 3 are the incremental and cumulative amounts with
                ' _displayFormat, 4 is NominalLevel with SubtitleText, and 5 and 6 are the
                ' incremental and cumulative percentages with GridLabel.
                Select Case _looks(0).GSDesign
                    ' Design 1 always shows the BE "Lo" series, whatever GSKIND or TestDirection
                    ' is.
                    Case 1

                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentInc(F), _displayFormat)
                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentCum(F), _displayFormat)
                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(GRP1).BE.NominalLevel(F), SubtitleText)
                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentPctInc(F), GridLabel)
                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentPctCum(F), GridLabel)
                    ' Design 2 always shows the BE "Tot" series, with no dependence on GSKIND or
                    ' direction.
                    Case 2

                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentInc(F), _displayFormat)
                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentCum(F), _displayFormat)
                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(GRP1).BE.NominalLevel(F), SubtitleText)
                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentPctInc(F), GridLabel)
                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentPctCum(F), GridLabel)


                    ' Design 3 uses the same selection as designs 6 and 9 below. If TestDirection
                    ' is neither 0 nor 1, or GSKIND is 0, no case matches and columns 1 to 6 stay
                    ' Nothing.
                    Case 3
                        ' The direction swaps the Hi/Lo choice. Under direction 1, kind 1 takes BE
                        ' "Hi" and kind 2 takes BH "Lo". Under direction 0, kind 1 takes BE "Lo"
                        ' and kind 2 takes BH "Hi". Kind 3 uses BE "Tot" under either direction.
                        Select Case _looks(GRP1).BE.TestDirection
                            Case 1
                                Select Case GSKIND
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BE.HiSpentInc(F), _displayFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BE.HiSpentCum(F), _displayFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(GRP1).BE.NominalLevel(F), SubtitleText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BE.HiSpentPctInc(F), GridLabel)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BE.HiSpentPctCum(F), GridLabel)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BH.LoSpentInc(F), _displayFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BH.LoSpentCum(F), _displayFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(GRP1).BH.NominalLevel(F), SubtitleText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BH.LoSpentPctInc(F), GridLabel)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BH.LoSpentPctCum(F), GridLabel)
                                    ' GSKIND 3 shows BE totals but does not format a nominal
                                    ' level. Column 4 instead holds a fixed string on look 1 and
                                    ' an empty string on every later look; the Case 2 and Case
                                    ' Else branches give the same result.
                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentInc(F), _displayFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentCum(F), _displayFormat)
                                        Select Case F
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select

                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentPctInc(F), GridLabel)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentPctCum(F), GridLabel)

                                End Select


                            Case 0
                                Select Case GSKIND
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentInc(F), _displayFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentCum(F), _displayFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(GRP1).BE.NominalLevel(F), SubtitleText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentPctInc(F), GridLabel)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentPctCum(F), GridLabel)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BH.HiSpentInc(F), _displayFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BH.HiSpentCum(F), _displayFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(GRP1).BH.NominalLevel(F), SubtitleText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BH.HiSpentPctInc(F), GridLabel)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BH.HiSpentPctCum(F), GridLabel)
                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentInc(F), _displayFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentCum(F), _displayFormat)
                                        Select Case F
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select

                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentPctInc(F), GridLabel)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentPctCum(F), GridLabel)

                                End Select

                        End Select
                    ' Designs 4 and 7 fill rows only for GSKIND 0, taking BE "Hi" under direction
                    ' 1 and BE "Lo" under direction 0. Any other kind or direction leaves columns
                    ' 1 to 6 as Nothing while still writing the look number.
                    Case 4, 7


                        Select Case _looks(GRP1).BE.TestDirection
                            Case 1
                                Select Case GSKIND
                                    Case 0
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BE.HiSpentInc(F), _displayFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BE.HiSpentCum(F), _displayFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(GRP1).BE.NominalLevel(F), SubtitleText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BE.HiSpentPctInc(F), GridLabel)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BE.HiSpentPctCum(F), GridLabel)
                                End Select
                            Case 0
                                Select Case GSKIND
                                    Case 0
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentInc(F), _displayFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentCum(F), _displayFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(GRP1).BE.NominalLevel(F), SubtitleText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentPctInc(F), GridLabel)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentPctCum(F), GridLabel)

                                End Select

                        End Select
                    ' Designs 5 and 8 always show the BE "Tot" series and do not check GSKIND or
                    ' direction. Unlike the kind-3 rows of the other designs, they keep the
                    ' formatted NominalLevel in column 4.
                    Case 5, 8
                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentInc(F), _displayFormat)
                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentCum(F), _displayFormat)
                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(GRP1).BE.NominalLevel(F), SubtitleText)
                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentPctInc(F), GridLabel)
                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentPctCum(F), GridLabel)
                    ' Designs 6 and 9 repeat the direction and GSKIND selection of design 3
                    ' exactly, including the fixed column-4 text on look 1 for kind 3.
                    Case 6, 9

                        Select Case _looks(GRP1).BE.TestDirection
                            Case 1

                                Select Case GSKIND
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BE.HiSpentInc(F), _displayFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BE.HiSpentCum(F), _displayFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(GRP1).BE.NominalLevel(F), SubtitleText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BE.HiSpentPctInc(F), GridLabel)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BE.HiSpentPctCum(F), GridLabel)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BH.LoSpentInc(F), _displayFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BH.LoSpentCum(F), _displayFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(GRP1).BH.NominalLevel(F), SubtitleText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BH.LoSpentPctInc(F), GridLabel)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BH.LoSpentPctCum(F), GridLabel)
                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentInc(F), _displayFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentCum(F), _displayFormat)
                                        Select Case F
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select

                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentPctInc(F), GridLabel)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentPctCum(F), GridLabel)

                                End Select


                            Case 0
                                Select Case GSKIND
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentInc(F), _displayFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentCum(F), _displayFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(GRP1).BE.NominalLevel(F), SubtitleText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentPctInc(F), GridLabel)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BE.LoSpentPctCum(F), GridLabel)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BH.HiSpentInc(F), _displayFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BH.HiSpentCum(F), _displayFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(GRP1).BH.NominalLevel(F), SubtitleText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BH.HiSpentPctInc(F), GridLabel)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BH.HiSpentPctCum(F), GridLabel)
                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(GRP1).InfoPropsAct(F), _propsActFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentInc(F), _displayFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentCum(F), _displayFormat)
                                        Select Case F
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select

                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentPctInc(F), GridLabel)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(GRP1).BE.TotSpentPctCum(F), GridLabel)

                                End Select
                        End Select
                End Select


                ' indx is incremented once per look, whether or not any data case matched. This
                ' keeps the header check above false from the second pass on and yields the row
                ' count returned to the caller.
                indx = indx + 1

                ' Only the first seven staged values are appended. The trailing empty string and
                ' zero are passed unchanged on every row.
                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _outputBuffer, "", 0)


            Next

            ' The footer is added only when looks remain after GRP1. With GRP1 equal to _lookCount
            ' no footer is written, which matches the fact that no row then received the suffix.
            If GRP1 < _lookCount Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, _outputBuffer, 0)


            End If
        Else

            Dim FILLCOL As Integer

            FILLCOL = 0


            FILLCOL = 1
            ' In the non-table mode only a title, a line with an empty label and one fixed line
            ' are written. No header rows or look rows are produced, and indx is not touched.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, _outputBuffer)
            AutoReportModule.AppendFormattedNumber("", 0, _outputBuffer, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, _outputBuffer, 3)


        End If


        ' This runs after either branch and applies one fixed layout to whatever was just written
        ' into _outputBuffer: centred placement, keep-together set to True, double precision and
        ' the listed margin and spacing values. Changing these values alters the layout of both
        ' the table and the short notice.
        AutoReportModule.ApplyKeepTogetherLayout(_outputBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", _
                          AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, _
                          1, 0.5, 0.5, 0.5, 0.5, _
                          0.25, 0.25, 0.25, 0.5, 0.5)


    End Sub


End Class
End Namespace
