' Writes one per-look table for a single analysis of the _looks array to the shared Output report,
' followed by an optional ratio footer and a closing layout call. The method emits a title and
' column headings once, keyed on the design code in _looks(0).GSDesign. It then writes one row per
' look. Each row holds normal tail probabilities of the observed z value and of stored z bounds,
' an information figure and an action label. Bounds and information come from _looks(param), the
' observed Z from _looks(look), and header values from _looks(0). For designs 2, 5 and 8,
' _looks(0).AlternativeHypo is overwritten before any row is built, and each row is staged in the
' class field _rowCells.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropNI

#Region "    Utilities"
    ''' <summary>
    ''' Writes the table for analysis param and returns the number of look rows counted through
    ''' rowCount. rowCount is zeroed here and raised once per look, so it ends equal to _stageCount
    ''' when that is at least 1. It stays 0, with no title or headings, when _stageCount is below 1.
    ''' param indexes _looks directly and is also compared with each look number, so looks later
    ''' than param get bound cells but no observed result. _looks(0) through _looks(_stageCount),
    ''' and the per-look arrays of _looks(param), must be filled up to index _stageCount.
    ''' </summary>
    Private Sub WriteBoundaryReport(ByVal param As Integer, ByRef rowCount As Integer)
        Dim ruler As Reporting2.RulerType
        ' rowCount is ByRef, so zeroing it discards the caller's value and also makes the title
        ' test inside the loop true on the first look.
        rowCount = 0
        Dim infoPrefix As String
        Dim titleShown As Integer = 0
        ' This writes to shared state: element 0 of LoSpentCum under .BE of _looks(param) is set
        ' to zero before any output, and nothing else in this method reads it.
        _looks(param).BE.LoSpentCum(0) = 0
        Dim boundZ As Double
        Dim look As Integer
        ' There is one action variable per design group, and each is set to the same default label
        ' at the start of its row, so no label carries over from the previous look.
        Dim action1, action23, action4, action56, action7, action89 As String

        For look = 1 To _stageCount
            ' rowCount is zero before the loop and at least 1 after each pass, and titleShown is
            ' set to 1 here, so the heading block runs only on the first look. Or evaluates both
            ' sides, but neither side has side effects.
            If rowCount = 0 Or titleShown = 0 Then
                titleShown = 1
                '*** Title and design information
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & param.ToString(), 0, Output)
                ' The maximum-information figure is InfoMaxVal at index param on _looks(param),
                ' formatted with _maxValueFormat, while the next two header lines read AltHypoStr
                ' and NIM from _looks(0).
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0,
                                                       ListSamples.FormatNumberValue(_looks(param).InfoMaxVal(param), _maxValueFormat), 0,
                                                       Output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, Output, 3)
                ' AddBindingRules receives the whole _looks(0) record, so what it adds depends on
                ' that record and not on param.
                PlotFrameLayout.AddBindingRules(_looks(0), Output)
                AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, Output, 0)
                '*** Column headings
                Select Case _looks(0).GSDesign
                    Case 1
                        ' The first argument is the stop count. It is followed by seven positions
                        ' and then seven 0/1 flags, one per position. ApplyRulerJustifications
                        ' then applies this ruler to Output before the label lines are written.
                        AutoReportModule.SetTabs(ruler, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, Output)
                        ' This upper label line leaves the first column blank with an empty string
                        ' and places labels over later columns.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0,
                                                StringTable.ReadString(184868), 0,
                                                StringTable.ReadString(193437), 0, Output)
                        ' The lower label line supplies five labels, one for each of the five
                        ' cells written per row for design 1.
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0,
                                                StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0,
                                                StringTable.ReadString(831137), 0, Output)
                    ' Design 2 forces direction code 2 into _looks(0).AlternativeHypo on the
                    ' shared record, while design 3 keeps whatever direction was stored. The
                    ' header runs before any row, so every row sees the forced value.
                    Case 2, 3
                        If _looks(0).GSDesign = 2 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        ' Here the first label line is written before the nine-stop ruler is set
                        ' and applied, whereas design 1 applies its ruler first.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0,
                                                StringTable.ReadString(1119351), 0, "", 0,
                                                StringTable.ReadString(193437), 0, Output)
                        ' Nine positions are followed by nine flags. The same stops and flags are
                        ' repeated for designs 4 and 7, so a layout change has to be made in all
                        ' three places.
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7,
                                                     0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0,
                                                StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0,
                                                StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                    ' Design 4 never overwrites AlternativeHypo, so its headings and rows follow
                    ' whatever direction _looks(0) already holds.
                    Case 4
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0,
                                                StringTable.ReadString(1119351), 0, "", 0,
                                                StringTable.ReadString(193437), 0, Output)
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7,
                                                     0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0,
                                                StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0,
                                                StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                    ' Design 5 forces direction 2 and design 6 keeps the stored one, and the test
                    ' just below reads the possibly forced value.
                    Case 5, 6
                        If _looks(0).GSDesign = 5 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        ' The two group labels swap places with the direction, matching the row
                        ' code. For direction 2 the rows put the upper-tail probability of |Z| in
                        ' cell 1 and the lower-tail one in cell 4, and the reverse otherwise.
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0,
                                                    StringTable.ReadString(1120747), 0, Output)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0,
                                                    StringTable.ReadString(1120710), 0, Output)
                        End If
                        ' This second label line repeats the same pair of labels once for each
                        ' column group, followed by the label for the last column.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0,
                                                StringTable.ReadString(1120784), 0, "", 0,
                                                StringTable.ReadString(585205), 0,
                                                StringTable.ReadString(1120784), 0, "", 0,
                                                StringTable.ReadString(193437), 0, Output)
                        ' The tighter stops fit nine data columns. Seven of the nine flags are 1
                        ' here, against four of nine for the six-column designs.
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4,
                                                     0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, Output)
                        ' Nine heading labels, one for each row cell 0 to 8, go through
                        ' InvokeWithArguments, while the five- and six-label headings use Invoke.
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0,
                                                             StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0,
                                                             StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0,
                                                             StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0,
                                                             StringTable.ReadString(831137), 0, Output)
                    ' Design 7 uses exactly the same heading layout and labels as design 4.
                    Case 7
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0,
                                                StringTable.ReadString(1119351), 0, "", 0,
                                                StringTable.ReadString(193437), 0, Output)
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7,
                                                     0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0,
                                                StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0,
                                                StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
                    ' Designs 8 and 9 repeat the heading of designs 5 and 6 exactly, with design 8
                    ' forcing direction 2 on the shared record as design 5 does.
                    Case 8, 9
                        If _looks(0).GSDesign = 8 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0,
                                                    StringTable.ReadString(1120747), 0, Output)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0,
                                                    StringTable.ReadString(1120710), 0, Output)
                        End If
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0,
                                                StringTable.ReadString(1120784), 0, "", 0,
                                                StringTable.ReadString(585205), 0,
                                                StringTable.ReadString(1120784), 0, "", 0,
                                                StringTable.ReadString(193437), 0, Output)
                        AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4,
                                                     0, 1, 1, 1, 1, 1, 1, 1, 0)
                        AutoReportModule.ApplyRulerJustifications(ruler, Output)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0,
                                                             StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0,
                                                             StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0,
                                                             StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0,
                                                             StringTable.ReadString(831137), 0, Output)
                End Select
            End If

            ' The count is taken before the design switch, so a look adds one to rowCount even
            ' when GSDesign matches no case and nothing is written.
            rowCount = rowCount + 1
            ' Only the final look of the final analysis gets the prefix string on its information
            ' cell, and only when _stageCount equals SectionCount. For example, with both equal to
            ' 4, param 4 at look 4 gets it, while param 3 never does.
            If param = _stageCount And look = _stageCount And _stageCount = SectionCount Then
                infoPrefix = StringTable.ReadString(195739)
            Else
                infoPrefix = ""
            End If
            ' A fresh 21-slot array per row means any cell a branch leaves unset is Nothing, not
            ' the previous look's text. The widest row uses slots 0 to 8.
            _rowCells = New Object(20) {}

            '*** One row per look
            Select Case _looks(0).GSDesign
                Case 1
                    With _looks(param)
                        _rowCells(0) = look.ToString()
                        ' With direction 2 the observed and bound cells use the upper tail, 1
                        ' minus NormalCdf, and otherwise the lower tail, NormalCdf. Design 1 keeps
                        ' the sign of Z, so Z = 1.96 shows about 0.025 here and about 0.975 in the
                        ' other branch.
                        If _looks(0).AlternativeHypo = 2 Then
                            ' The outer test is on _looks(param).Z: if the analysis being reported
                            ' holds the sentinel -1.7E+308, cell 1 stays Nothing for every look.
                            ' If only this look's Z is the sentinel, the sentinel itself is
                            ' formatted with SummaryText in place of a probability.
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowCells(1) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                                Else
                                    _rowCells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(look).Z), ReportHeader)
                                End If
                            End If
                            boundZ = .BE.HiBndZ(look)
                            ' A bound equal to _missingValue with either sign is shown as
                            ' -1.7E+308 under the ColorName format and is not turned into a
                            ' probability.
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(2) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                ' This is the upper-tail probability of the bound, so a bound of
                                ' 2.5 gives about 0.0062.
                                _rowCells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowCells(1) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                                Else
                                    _rowCells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(look).Z), ReportHeader)
                                End If
                            End If
                            ' In the other direction the lower bound of .BE takes the lower tail,
                            ' so a bound of -2.5 also gives about 0.0062.
                            boundZ = .BE.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(2) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                        End If
                        ' The information cell formats InfoPropsAct for this look with
                        ' _propsActFormat, after any prefix chosen for the final row.
                        _rowCells(3) = infoPrefix & ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat)
                        ' The action starts at a default label and is cleared when this look's Z
                        ' is the sentinel. Otherwise it changes only when Z lies strictly beyond
                        ' the bound, so a Z exactly equal to the bound keeps the default.
                        action1 = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            action1 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' The comparison uses the raw z bound and not its formatted
                            ' probability, so a bound stored as ±_missingValue is compared as that
                            ' number.
                            If _looks(look).Z > .BE.HiBndZ(look) Then
                                action1 = StringTable.ReadString(1119628)
                            End If
                        ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                            action1 = StringTable.ReadString(1119628)
                        End If
                        _rowCells(4) = action1
                        ' For looks after param, the observed probability and action are blanked,
                        ' leaving the look number, bound cell and information. Reporting param 2
                        ' of 4, for example, shows results on rows 1 and 2 only.
                        If param < look Then
                            _rowCells(1) = ""
                            _rowCells(4) = ""
                        End If
                        ' Five cells are passed, each followed by a 0 argument, matching the five
                        ' labels written for design 1.
                        AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0,
                                                      _rowCells(4), 0, Output, "", 0)
                    End With
                ' Designs 2 and 3 show a single observed cell built from |Z| for both directions,
                ' plus two bound cells from .BE and .BH.
                Case 2, 3
                    With _looks(param)
                        _rowCells(0) = look.ToString()
                        ' This repeats the header's forcing for design 2. The header already did
                        ' it on the first look, so the value seen here is the same on every row.
                        If _looks(0).GSDesign = 2 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        If .Z <> -1.7E+308 Then
                            If _looks(look).Z = -1.7E+308 Then
                                _rowCells(1) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                            Else
                                ' Math.Abs makes this the upper-tail probability of |Z| whatever
                                ' its sign or the direction, so Z = -1.96 and Z = 1.96 both show
                                ' about 0.025.
                                _rowCells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), ReportHeader)
                            End If
                        End If
                        ' Direction 2 pairs the upper bound of .BE, taken in the upper tail, with
                        ' the lower bound of .BH, taken in the lower tail. The other direction
                        ' uses .BE's lower bound and .BH's upper bound with the tails swapped, so
                        ' each cell is the tail beyond its own bound.
                        If _looks(0).AlternativeHypo = 2 Then
                            boundZ = .BE.HiBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(2) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            boundZ = .BH.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(3) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                        Else
                            boundZ = .BE.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(2) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            boundZ = .BH.HiBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(3) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                        End If
                        ' In this six-column layout information sits in cell 4 and the action in
                        ' cell 5.
                        _rowCells(4) = infoPrefix & ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat)
                        ' Only one label is chosen: the .BE bound is tested first, then the .BH
                        ' bound on the opposite side.
                        action23 = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            action23 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BE.HiBndZ(look) Then
                                action23 = StringTable.ReadString(1119679)
                            ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
                                action23 = StringTable.ReadString(1119716)
                            End If
                        ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                            action23 = StringTable.ReadString(1119679)
                        ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
                            action23 = StringTable.ReadString(1119716)
                        End If
                        _rowCells(5) = action23
                        ' Cells 1 and 5 are blanked for future looks, matching where this layout
                        ' puts the observed probability and the action.
                        If param < look Then
                            _rowCells(1) = ""
                            _rowCells(5) = ""
                        End If
                        AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0,
                                                      _rowCells(4), 0, _rowCells(5), 0, Output, "", 0)
                    End With
                ' Design 4 follows design 1 with an extra bound cell from .BFE, and its observed
                ' cell keeps the sign of Z.
                Case 4
                    With _looks(param)
                        _rowCells(0) = look.ToString()
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowCells(1) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                                Else
                                    ' There is no Math.Abs here, so Z = -1.96 under direction 2
                                    ' shows about 0.975, unlike designs 2 and 3.
                                    _rowCells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(look).Z), ReportHeader)
                                End If
                            End If
                            boundZ = .BE.HiBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(2) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            ' The .BFE lower bound also takes the upper tail, like the .BE cell
                            ' above it. In the other direction both cells take the lower tail.
                            boundZ = .BFE.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(3) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowCells(1) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                                Else
                                    _rowCells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(look).Z), ReportHeader)
                                End If
                            End If
                            boundZ = .BE.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(2) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            boundZ = .BFE.HiBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(3) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                        End If
                        _rowCells(4) = infoPrefix & ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat)
                        ' The action follows the design 1 pattern with a second outcome: beyond
                        ' .BE gives one label, and beyond .BFE on the opposite side gives another,
                        ' tested in that order.
                        action4 = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            action4 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BE.HiBndZ(look) Then
                                action4 = StringTable.ReadString(1119753)
                            ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                action4 = StringTable.ReadString(1119786)
                            End If
                        ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                            action4 = StringTable.ReadString(1119753)
                        ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                            action4 = StringTable.ReadString(1119786)
                        End If
                        _rowCells(5) = action4
                        ' The same two cells are blanked as in designs 2 and 3: the observed cell
                        ' 1 and the action cell 5.
                        If param < look Then
                            _rowCells(1) = ""
                            _rowCells(5) = ""
                        End If
                        AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0,
                                                      _rowCells(4), 0, _rowCells(5), 0, Output, "", 0)
                    End With
                ' Designs 5 and 6 build nine cells. Cells 1 and 4 hold two complementary tails of
                ' |Z|, and cells 2, 3, 5 and 6 hold bound probabilities from .BE, .BFE, .BH and
                ' .BFH. Information goes in cell 7 and the action in cell 8.
                Case 5, 6
                    With _looks(param)
                        _rowCells(0) = look.ToString()
                        If _looks(0).GSDesign = 5 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowCells(1) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                                Else
                                    ' For Z = 2 this cell shows about 0.023 and cell 4 below shows
                                    ' about 0.977, so the two sum to one. The other direction
                                    ' swaps which cell gets which.
                                    _rowCells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), ReportHeader)
                                End If
                            End If
                            boundZ = .BE.HiBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(2) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            boundZ = .BFE.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(3) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            ' The same two-step sentinel test as cell 1 is used, so cells 1 and 4
                            ' are both Nothing, both the formatted sentinel, or both
                            ' probabilities.
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowCells(4) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                                Else
                                    _rowCells(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), ReportHeader)
                                End If
                            End If
                            ' In direction 2 the .BH and .BFH bounds take the lower tail, the
                            ' opposite of the .BE and .BFE cells above.
                            boundZ = .BH.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(5) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            boundZ = .BFH.HiBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(6) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                        Else
                            ' Outside direction 2, cell 1 becomes NormalCdf(|Z|), the larger tail,
                            ' and cell 4 below gets its complement.
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowCells(1) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                                Else
                                    _rowCells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), ReportHeader)
                                End If
                            End If
                            boundZ = .BE.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(2) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            boundZ = .BFE.HiBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(3) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowCells(4) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                                Else
                                    _rowCells(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), ReportHeader)
                                End If
                            End If
                            ' Here the .BH upper bound and the .BFH lower bound take the upper
                            ' tail, mirroring direction 2.
                            boundZ = .BH.HiBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(5) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            boundZ = .BFH.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(6) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                        End If
                        ' In the nine-column layout information moves to cell 7.
                        _rowCells(7) = infoPrefix & ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat)
                        ' The action tree tests .BFH first. Z beyond .BFH splits three ways by .BE
                        ' and .BFE. Z beyond .BFE on the other side splits two ways by .BH. Only
                        ' after those are .BH and .BE tested on their own.
                        action56 = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            action56 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' Take illustrative bounds BE.Hi 2.5, BFE.Lo 1.0, BH.Lo -2.5 and
                            ' BFH.Hi -1.0 under direction 2. Z = 3 clears both upper tests and
                            ' takes the first label. Z = 0.5 misses BE.Hi but lies below BFE.Lo
                            ' and takes the second. Z = 1.5 takes the third. Z = -1.5 lands in the
                            ' BFE.Lo branch above BH.Lo, and Z = -3 lies below both.
                            If _looks(look).Z > .BFH.HiBndZ(look) Then
                                If _looks(look).Z > .BE.HiBndZ(look) Then
                                    action56 = StringTable.ReadString(1119819)
                                ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                    action56 = StringTable.ReadString(1119866)
                                Else
                                    action56 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                If _looks(look).Z < .BH.LoBndZ(look) Then
                                    action56 = StringTable.ReadString(1119950)
                                Else
                                    action56 = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
                                action56 = StringTable.ReadString(1119716)
                            ElseIf _looks(look).Z > .BE.HiBndZ(look) Then
                                action56 = StringTable.ReadString(1119679)
                            End If
                        ElseIf _looks(look).Z < .BFH.LoBndZ(look) Then
                            If _looks(look).Z < .BE.LoBndZ(look) Then
                                action56 = StringTable.ReadString(1119819)
                            ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                action56 = StringTable.ReadString(1119866)
                            Else
                                action56 = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                            If _looks(look).Z > .BH.HiBndZ(look) Then
                                action56 = StringTable.ReadString(1119950)
                            Else
                                action56 = StringTable.ReadString(1119997)
                            End If
                        ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
                            action56 = StringTable.ReadString(1119716)
                        ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                            action56 = StringTable.ReadString(1119679)
                        End If
                        _rowCells(8) = action56
                        ' Three cells are blanked for future looks: both observed probabilities
                        ' and the action.
                        If param < look Then
                            _rowCells(1) = ""
                            _rowCells(4) = ""
                            _rowCells(8) = ""
                        End If
                        ' Nine cells are passed, each followed by 0, matching the nine labels from
                        ' InvokeWithArguments.
                        AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0,
                                                      _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0,
                                                      _rowCells(8), 0, Output, "", 0)
                    End With
                ' Design 7 builds its row exactly as design 4 does, with the same cells, bounds,
                ' blanking and labels.
                Case 7
                    With _looks(param)
                        _rowCells(0) = look.ToString()
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowCells(1) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                                Else
                                    _rowCells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(look).Z), ReportHeader)
                                End If
                            End If
                            boundZ = .BE.HiBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(2) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            boundZ = .BFE.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(3) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowCells(1) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                                Else
                                    _rowCells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(look).Z), ReportHeader)
                                End If
                            End If
                            boundZ = .BE.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(2) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            boundZ = .BFE.HiBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(3) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                        End If
                        ' As in design 4, information goes in cell 4 and the action in cell 5.
                        _rowCells(4) = infoPrefix & ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat)
                        action7 = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            action7 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BE.HiBndZ(look) Then
                                action7 = StringTable.ReadString(1119753)
                            ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                action7 = StringTable.ReadString(1119786)
                            End If
                        ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                            action7 = StringTable.ReadString(1119753)
                        ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                            action7 = StringTable.ReadString(1119786)
                        End If
                        _rowCells(5) = action7
                        ' This blanking matches design 4: the observed cell and the action.
                        If param < look Then
                            _rowCells(1) = ""
                            _rowCells(5) = ""
                        End If
                        AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0,
                                                      _rowCells(4), 0, _rowCells(5), 0, Output, "", 0)
                    End With
                ' Designs 8 and 9 build their rows exactly as designs 5 and 6 do, including the
                ' action tree that tests .BFH first. Only the code that forces direction 2
                ' differs, 8 in place of 5.
                Case 8, 9
                    With _looks(param)
                        _rowCells(0) = look.ToString()
                        If _looks(0).GSDesign = 8 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        ' The row code reads the shared direction again, which was already forced
                        ' in the header for design 8.
                        If _looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowCells(1) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                                Else
                                    _rowCells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), ReportHeader)
                                End If
                            End If
                            boundZ = .BE.HiBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(2) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            boundZ = .BFE.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(3) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            ' Cell 4 is the complement of cell 1 and goes through the same
                            ' sentinel handling.
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowCells(4) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                                Else
                                    _rowCells(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), ReportHeader)
                                End If
                            End If
                            boundZ = .BH.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(5) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            boundZ = .BFH.HiBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(6) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowCells(1) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                                Else
                                    _rowCells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), ReportHeader)
                                End If
                            End If
                            boundZ = .BE.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(2) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            boundZ = .BFE.HiBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(3) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            If .Z <> -1.7E+308 Then
                                If _looks(look).Z = -1.7E+308 Then
                                    _rowCells(4) = ListSamples.FormatNumberValue(_looks(look).Z, SummaryText)
                                Else
                                    _rowCells(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(look).Z)), ReportHeader)
                                End If
                            End If
                            boundZ = .BH.HiBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(5) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                            boundZ = .BFH.LoBndZ(look)
                            If boundZ = _missingValue Or boundZ = -_missingValue Then
                                _rowCells(6) = ListSamples.FormatNumberValue(-1.7E+308, ColorName)
                            Else
                                _rowCells(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), ReportHeader)
                            End If
                        End If
                        ' As in designs 5 and 6, information goes in cell 7 ahead of the action in
                        ' cell 8.
                        _rowCells(7) = infoPrefix & ListSamples.FormatNumberValue(.InfoPropsAct(look), _propsActFormat)
                        ' This is the same decision tree as for designs 5 and 6, so a change to
                        ' one has to be copied to the other to keep those designs alike.
                        action89 = StringTable.ReadString(1119611)
                        If _looks(look).Z = -1.7E+308 Then
                            action89 = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(look).Z > .BFH.HiBndZ(look) Then
                                If _looks(look).Z > .BE.HiBndZ(look) Then
                                    action89 = StringTable.ReadString(1119819)
                                ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                    action89 = StringTable.ReadString(1119866)
                                Else
                                    action89 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
                                If _looks(look).Z < .BH.LoBndZ(look) Then
                                    action89 = StringTable.ReadString(1119950)
                                Else
                                    action89 = StringTable.ReadString(1119997)
                                End If
                            ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
                                action89 = StringTable.ReadString(1119716)
                            ElseIf _looks(look).Z > .BE.HiBndZ(look) Then
                                action89 = StringTable.ReadString(1119679)
                            End If
                        ElseIf _looks(look).Z < .BFH.LoBndZ(look) Then
                            If _looks(look).Z < .BE.LoBndZ(look) Then
                                action89 = StringTable.ReadString(1119819)
                            ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                                action89 = StringTable.ReadString(1119866)
                            Else
                                action89 = StringTable.ReadString(1119913)
                            End If
                        ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
                            If _looks(look).Z > .BH.HiBndZ(look) Then
                                action89 = StringTable.ReadString(1119950)
                            Else
                                action89 = StringTable.ReadString(1119997)
                            End If
                        ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
                            action89 = StringTable.ReadString(1119716)
                        ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
                            action89 = StringTable.ReadString(1119679)
                        End If
                        _rowCells(8) = action89
                        ' Three cells are blanked for looks after param, as in designs 5 and 6.
                        If param < look Then
                            _rowCells(1) = ""
                            _rowCells(4) = ""
                            _rowCells(8) = ""
                        End If
                        AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0,
                                                      _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0,
                                                      _rowCells(8), 0, Output, "", 0)
                    End With
            End Select
        Next

        '*** Ratio of the maximum information to the present information
        If param = _stageCount And _stageCount = SectionCount Then
            ' The footer is written only for the final analysis when _stageCount equals
            ' SectionCount, the same condition that adds the row prefix. The figure divides
            ' InfoVal at index _stageCount of _looks(_stageCount) by the same index of _looks(0).
            ' For example, 120 over 100 is formatted as 1.2 under _propsActFormat.
            AutoReportModule.AddFooterText(StringTable.ReadString(1120034) &
                                           ListSamples.FormatNumberValue(_looks(_stageCount).InfoVal(_stageCount) / _looks(0).InfoVal(_stageCount), _propsActFormat) &
                                           StringTable.ReadString(201514), 0, Output, 0)
        End If
        ' This runs once, after the loop and the optional footer, for every param and design. All
        ' its layout arguments are fixed, so its settings do not vary with the analysis or design
        ' code.
        AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Left, True, "", "",
                                                 AutoReportModule.BlockKind.Default2, Enums._Precision.[Double],
                                                 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

#End Region

End Class
End Namespace
