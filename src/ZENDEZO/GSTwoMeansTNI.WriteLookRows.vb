' Writes the report table for one look, Idx, with a header and column layout chosen by the design
' code in _looks(0).GSDesign. The loop runs over every stage from 1 to StageCount and builds a new
' _rowValues array for each. Each row holds the statistic observed at that stage's own look, the
' boundary values that look Idx stores for that stage, the information proportion and a note, and
' is passed to AutoReportModule.AppendValues. The header block is written only on the first pass.
' For designs 2, 5 and 8, both the header and the row code set _looks(0).AlternativeHypo to 2, and
' that value stays after the call. When _outputMode is not zero, only a title and one text entry
' are written, and both paths end with the same keep-together layout call.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoMeansTNI

        ''' <summary>
        ''' Idx selects the look whose bounds, information and title number make up this table. Col
        ''' is passed by reference: on return from the main path it equals StageCount, and on the
        ''' placeholder path it is 0. The method reads the class fields StageCount, _baselineIndex,
        ''' _heType and the format fields, and it overwrites the shared class field _rowValues on
        ''' every stage.
        ''' </summary>
        Private Sub WriteLookRows(ByVal Idx As Integer, ByRef Col As Integer)

            '----------------------------------------------------------------------------------------------------------------------
            Dim Ruler As Reporting2.RulerType
            ' s is the prefix placed before the information value of a row. It is an empty string
            ' on every row except the final row of the table for look StageCount, and only when
            ' StageCount equals _baselineIndex.
            Dim s As String
            ' HeaderDone is set to 1 as soon as the header is written. Together with Col, it keeps
            ' the header block from running again on later stages.
            Dim HeaderDone As Integer
            Dim Headers() As Integer
            ' Delta holds each boundary value in turn so that it can be compared against
            ' _missingMarker in both signs before it is formatted.
            Dim Delta As Double
            Dim Item As Integer
            Dim Row As Integer
            '----------------------------------------------------------------------------------------------------------------------

            If _outputMode = 0 Then

                ' Col counts stage rows from zero. The caller reads the final count back through
                ' the ByRef parameter.
                Col = 0
                HeaderDone = 0

                ' Element 0 of LoSpentCum on look Idx's BE is set to zero each time this table is
                ' produced. This happens before any row is written, and the rest of the method
                ' does not read it.
                _looks(Idx).BE.LoSpentCum(0) = 0

                Headers = New Integer() {0}

                '---------INTERMEDIATE LOOP BEGINS HERE------------------------------------------
                For Item = 1 To StageCount

                    ' Both counters are zero only on the first pass. HeaderDone becomes 1 here and
                    ' Col becomes 1 at the end of the pass, so the header block runs exactly once
                    ' per call when StageCount is at least 1.
                    If Col = 0 Or HeaderDone = 0 Then
                        HeaderDone = 1

                        'Headers on top
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & Idx.ToString, 0, _heType)
                        ' The maximum information is read from look Idx's own InfoMaxVal at index
                        ' Idx and formatted with _formatPattern rather than the row formats used
                        ' below.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Idx).InfoMaxVal(Idx), _formatPattern), 0, _heType, 3)
                        ' Design-wide values such as the hypothesis text and NIM always come from
                        ' _looks(0), never from look Idx. Every look's table therefore shows the
                        ' same text here.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _heType, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _heType, 3)

                        ' Binding rules and the footer entry are also taken from _looks(0) and are
                        ' written before the column headings.
                        PlotFrameLayout.AddBindingRules(_looks(0), _heType)
                        AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _heType, 0)

                        ' The header layout must stay in step with the row switch of the same name
                        ' below. Design 1 rows carry five values, designs 2, 3, 4 and 7 carry six,
                        ' and designs 5, 6, 8 and 9 carry nine. A GSDesign outside 1 to 9 writes
                        ' no headings and no rows, yet Col still counts each stage.
                        Select Case _looks(0).GSDesign

                            Case 1

                                ' Only design 1 uses SetTabs with seven stops. Every other case
                                ' uses SetNineTabs. The ruler is applied before the heading lines
                                ' are written.
                                AutoReportModule.SetTabs(Ruler, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                                AutoReportModule.ApplyRulerJustifications(Ruler, _heType)

                                ' Design 1 writes two heading lines. The second has five labels,
                                ' one for each value the design 1 rows append: stage, observed
                                ' value, bound, information and note.
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _heType)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)

                            Case 2, 3

                                ' Design 2 forces AlternativeHypo to 2 on _looks(0) before any row
                                ' reads it, so design 2 tables always take the two-sided branches.
                                ' Design 3 keeps the stored value.
                                If _looks(0).GSDesign = 2 Then
                                    _looks(0).AlternativeHypo = 2
                                End If

                                ' For designs 2 and 3 the first heading line is written before the
                                ' ruler is set, which is the reverse of the order used for design
                                ' 1.
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _heType)

                                AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                                AutoReportModule.ApplyRulerJustifications(Ruler, _heType)

                                ' These six labels line up with the six values of the design 2 and
                                ' 3 rows: stage, observed value, two bounds, information and note.
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)

                            ' Designs 4 and 7 write identical headers, and their row code below is
                            ' also identical. An edit to one case needs a matching edit to the
                            ' other, or the two tables will differ.
                            Case 4

                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _heType)

                                AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                                AutoReportModule.ApplyRulerJustifications(Ruler, _heType)

                                ' These are six labels like designs 2 and 3, but the two bound
                                ' headings come from entries 184868 and 184912 instead of 1119388
                                ' and 1119409.
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)

                            Case 5, 6

                                ' Design 5 forces AlternativeHypo to 2 here, the same way design 2
                                ' does. Design 6 keeps the stored value and can take either
                                ' branch.
                                If _looks(0).GSDesign = 5 Then
                                    _looks(0).AlternativeHypo = 2
                                End If

                                ' Entries 1120710 and 1120747 swap positions on this line
                                ' depending on AlternativeHypo, so the label order follows the
                                ' hypothesis setting that the rows also branch on.
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _heType)
                                Else
                                    AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _heType)
                                End If

                                ' The middle heading line has eight positions, and entry 1120784
                                ' appears in two of them.
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(301191), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _heType)

                                ' Nine stops, one for each of the nine values that designs 5, 6, 8
                                ' and 9 append per row.
                                AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                                AutoReportModule.ApplyRulerJustifications(Ruler, _heType)

                                ' These are nine labels, one per value in _rowValues(0) through
                                ' _rowValues(8), and entry 828110 is used twice. This line goes
                                ' through InvokeWithArguments rather than Invoke.
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)

                            ' Design 7's header repeats design 4's line for line.
                            Case 7

                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _heType)

                                AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                                AutoReportModule.ApplyRulerJustifications(Ruler, _heType)

                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)

                            Case 8, 9

                                ' Designs 8 and 9 repeat the header of designs 5 and 6. Design 8
                                ' forces AlternativeHypo to 2, as design 5 does.
                                If _looks(0).GSDesign = 8 Then
                                    _looks(0).AlternativeHypo = 2
                                End If

                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _heType)
                                Else
                                    AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _heType)
                                End If

                                AutoReportModule.Invoke("", 0, StringTable.ReadString(301191), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _heType)

                                AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                                AutoReportModule.ApplyRulerJustifications(Ruler, _heType)

                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)

                        End Select

                    End If

                    ' Col advances on every stage, even when no case below matches and no row is
                    ' appended. After the loop it therefore equals StageCount, not the number of
                    ' rows actually written.
                    Col = Col + 1

                    ' All three tests must hold. For example, with StageCount 4 and _baselineIndex
                    ' 4, the table for Idx 4 gets the prefix on row 4 only, while the tables for
                    ' Idx 1 to 3 get none. If _baselineIndex is 3, no table gets it.
                    If Idx = StageCount And Item = StageCount And StageCount = _baselineIndex Then
                        s = StringTable.ReadString(195739)
                    Else
                        s = ""
                    End If

                    ' A new array of 21 slots (0 to 20) is made for each stage, so values from the
                    ' previous row cannot leak into this one. Any slot the design does not fill,
                    ' or that a test below skips, stays Nothing.
                    _rowValues = New Object(20) {}

                    ' This is the same switch on GSDesign as the header. The number and order of
                    ' values passed to AppendValues in each case must match the labels written for
                    ' that case above.
                    Select Case _looks(0).GSDesign

                        Case 1

                            ' Inside each With block, members with a leading dot come from look
                            ' Idx: its Z, its df and its bound arrays indexed by stage.
                            ' _looks(Item) supplies the Z observed at the row's stage, so the
                            ' table shows look Idx's boundaries next to each stage's own result.
                            With _looks(Idx)

                                'Look up for Z scale
                                _rowValues(0) = Item.ToString

                                ' AlternativeHypo 2 takes the upper side for both the observed
                                ' value and the bound. Any other value takes the lower side.
                                If _looks(0).AlternativeHypo = 2 Then

                                    ' Column 1 is filled only when look Idx's own Z differs from
                                    ' -1.7E+308. If it equals that value, column 1 stays Nothing
                                    ' on every row of this table, whatever the stages hold.
                                    If .Z <> -1.7E+308 Then
                                        ' When the row's stage Z equals -1.7E+308, that number is
                                        ' formatted with Header and is not passed to StudentTCdf.
                                        ' For design 1, the sign of Z is kept and the df of look
                                        ' Idx for that stage is used.
                                        If _looks(Item).Z = -1.7E+308 Then
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                        Else
                                            ' The upper side shows 1 minus StudentTCdf. The lower
                                            ' branch below shows StudentTCdf itself.
                                            _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(Item).Z, .df(Item)), YAxisTitle)
                                        End If
                                    End If

                                    'Upper Bound
                                    Delta = .BE.HiBndZ(Item)

                                    ' A boundary equal to _missingMarker or its negative is shown
                                    ' by formatting -1.7E+308 with ResultSummary instead of a
                                    ' distribution value. The same test guards every bound column
                                    ' in this method.
                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        ' The upper bound uses 1 - NormalCdf, and the lower bound
                                        ' in the Else branch uses NormalCdf directly. This matches
                                        ' the side chosen for column 1 in the same branch.
                                        _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                Else

                                    If .Z <> -1.7E+308 Then
                                        If _looks(Item).Z = -1.7E+308 Then
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                        Else
                                            _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(Item).Z, .df(Item)), YAxisTitle)
                                        End If
                                    End If

                                    'Lower Bound
                                    Delta = .BE.LoBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                End If

                                ' This is look Idx's information proportion at the row's stage,
                                ' formatted with _propsFormat. It carries the s prefix on the one
                                ' row where the test above set it.
                                _rowValues(3) = s & ListSamples.FormatNumberValue(.InfoPropsAct(Item), _propsFormat)

                                'Note about bounds
                                Dim Note As String = StringTable.ReadString(1119611)
                                ' The note defaults to entry 1119611. It is cleared when the row's
                                ' Z equals -1.7E+308 and replaced with entry 1119628 when Z lies
                                ' beyond the bound on the side selected by AlternativeHypo.
                                If _looks(Item).Z = -1.7E+308 Then
                                    Note = ""
                                ElseIf _looks(0).AlternativeHypo = 2 Then
                                    ' Z is compared on the t scale, so each Z bound is first
                                    ' passed through ConvertZtoT with the same stage df that was
                                    ' used for column 1. A missing-marker bound is not filtered
                                    ' out of this comparison.
                                    If _looks(Item).Z > ConvertZtoT(.BE.HiBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119628)
                                    End If
                                ElseIf _looks(Item).Z < ConvertZtoT(.BE.LoBndZ(Item), .df(Item)) Then
                                    Note = StringTable.ReadString(1119628)
                                End If
                                ' Column 4 carries the note for design 1.
                                _rowValues(4) = Note

                                ' Stages after look Idx keep their bounds but lose the observed
                                ' value and the note. For example, Idx 2 with StageCount 4 blanks
                                ' columns 1 and 4 in rows 3 and 4, while rows 1 and 2 keep them.
                                If Idx < Item Then
                                    _rowValues(1) = ""
                                    _rowValues(4) = ""
                                End If

                                ' Five values are appended in the order of the five labels written
                                ' for design 1. The trailing empty string and zero go to the same
                                ' positions as in every other case.
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _heType, "", 0)

                            End With

                            '----Pocock Classic and Pseudo--------------------------------------------------------------
                        Case 2, 3

                            With _looks(Idx)

                                'Look up for Z scale
                                _rowValues(0) = Item.ToString

                                ' This repeats the header's override for design 2. It only ever
                                ' writes 2, so running it again on each stage has no further
                                ' effect.
                                If _looks(0).GSDesign = 2 Then
                                    _looks(0).AlternativeHypo = 2
                                End If

                                ' If look Idx's own Z equals -1.7E+308, column 1 stays Nothing for
                                ' every row, as in design 1.
                                If .Z <> -1.7E+308 Then
                                    If _looks(Item).Z = -1.7E+308 Then
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                    Else
                                        ' Designs 2 and 3 pass |Z| and take the complement on both
                                        ' sides. Column 1 therefore ignores the sign of Z and is
                                        ' computed outside the AlternativeHypo test, unlike design
                                        ' 1.
                                        _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(Item).Z), .df(Item)), YAxisTitle)
                                    End If
                                End If

                                ' On the two-sided branch, column 2 is BE's upper bound and column
                                ' 3 is BH's lower bound. Otherwise column 2 is BE's lower bound
                                ' and column 3 is BH's upper bound. Each upper bound is shown
                                ' through 1 - NormalCdf and each lower bound through NormalCdf.
                                If _looks(0).AlternativeHypo = 2 Then

                                    'Upper Bound
                                    Delta = .BE.HiBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    'Lower Bound
                                    Delta = .BH.LoBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                Else

                                    'Lower Bound
                                    Delta = .BE.LoBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    'Upper Bound
                                    Delta = .BH.HiBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                End If

                                ' The information proportion moves to column 4 because column 3
                                ' now holds the second bound.
                                _rowValues(4) = s & ListSamples.FormatNumberValue(.InfoPropsAct(Item), _propsFormat)

                                'Note about bounds
                                Dim Note As String = StringTable.ReadString(1119611)
                                ' A row whose Z equals -1.7E+308 gets an empty note. Otherwise the
                                ' note stays 1119611 unless a converted bound is crossed.
                                If _looks(Item).Z = -1.7E+308 Then
                                    Note = ""
                                ElseIf _looks(0).AlternativeHypo = 2 Then
                                    ' BE is tested before BH. If Z lies beyond both converted
                                    ' bounds, note 1119679 is used and the BH note 1119716 is not
                                    ' reached.
                                    If _looks(Item).Z > ConvertZtoT(.BE.HiBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119679)
                                    ElseIf _looks(Item).Z < ConvertZtoT(.BH.LoBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119716)
                                    End If
                                ElseIf _looks(Item).Z < ConvertZtoT(.BE.LoBndZ(Item), .df(Item)) Then
                                    Note = StringTable.ReadString(1119679)
                                ElseIf _looks(Item).Z > ConvertZtoT(.BH.HiBndZ(Item), .df(Item)) Then
                                    Note = StringTable.ReadString(1119716)
                                End If
                                ' Column 5 carries the note for designs 2 and 3.
                                _rowValues(5) = Note

                                ' Blanking for stages after look Idx now targets columns 1 and 5,
                                ' where the observed value and the note sit for this design.
                                If Idx < Item Then
                                    _rowValues(1) = ""
                                    _rowValues(5) = ""
                                End If

                                ' Six values are appended, matching the six labels of the design 2
                                ' and 3 heading line.
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _heType, "", 0)

                            End With

                        ' Designs 4 and 7 pair BE with BFE instead of BH and never change
                        ' AlternativeHypo, so the stored value alone picks the branch.
                        Case 4

                            With _looks(Idx)

                                'Look up for Z scale
                                _rowValues(0) = Item.ToString

                                ' Column 1 keeps the sign of Z here, as in design 1. The two-sided
                                ' branch shows the complement of StudentTCdf and the one-sided
                                ' branch shows StudentTCdf itself.
                                If _looks(0).AlternativeHypo = 2 Then

                                    If .Z <> -1.7E+308 Then
                                        If _looks(Item).Z = -1.7E+308 Then
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                        Else
                                            _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(Item).Z, .df(Item)), YAxisTitle)
                                        End If
                                    End If

                                    'Upper Bound Efficacy
                                    Delta = .BE.HiBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    'Lower Bound Efficacy
                                    Delta = .BFE.LoBndZ(Item)

                                    ' On the two-sided branch, column 3 takes BFE's lower bound.
                                    ' The one-sided branch below takes BFE's upper bound instead.
                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                Else  'if one-sided design

                                    If .Z <> -1.7E+308 Then
                                        If _looks(Item).Z = -1.7E+308 Then
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                        Else
                                            _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(Item).Z, .df(Item)), YAxisTitle)
                                        End If
                                    End If

                                    'Lower Bound Efficacy
                                    Delta = .BE.LoBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    'Upper Bound Efficacy
                                    Delta = .BFE.HiBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                End If

                                ' Column 4 holds the information proportion, with the s prefix
                                ' when it applies.
                                _rowValues(4) = s & ListSamples.FormatNumberValue(.InfoPropsAct(Item), _propsFormat)

                                'Note about bounds
                                Dim Note As String = StringTable.ReadString(1119611)
                                ' Notes for designs 4 and 7 use entry 1119753 for a BE crossing
                                ' and 1119786 for a BFE crossing. BE is always tested first, so it
                                ' wins when both are crossed.
                                If _looks(Item).Z = -1.7E+308 Then
                                    Note = ""
                                ElseIf _looks(0).AlternativeHypo = 2 Then
                                    If _looks(Item).Z > ConvertZtoT(.BE.HiBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119753)
                                    ElseIf _looks(Item).Z < ConvertZtoT(.BFE.LoBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119786)
                                    End If
                                ElseIf _looks(Item).Z < ConvertZtoT(.BE.LoBndZ(Item), .df(Item)) Then
                                    Note = StringTable.ReadString(1119753)
                                ElseIf _looks(Item).Z > ConvertZtoT(.BFE.HiBndZ(Item), .df(Item)) Then
                                    Note = StringTable.ReadString(1119786)
                                End If
                                _rowValues(5) = Note

                                ' Columns 1 and 5 are blanked for stages after look Idx, as in
                                ' designs 2 and 3.
                                If Idx < Item Then
                                    _rowValues(1) = ""
                                    _rowValues(5) = ""
                                End If

                                ' Six values are appended, matching the design 4 heading labels.
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _heType, "", 0)

                            End With

                        ' Rows for designs 5 and 6 have nine values: stage, a StudentTCdf value of
                        ' |Z|, BE and BFE bounds, a NormalCdf value of |Z|, BH and BFH bounds, the
                        ' information proportion, and the note.
                        Case 5, 6

                            With _looks(Idx)

                                'Look up for Z scale
                                _rowValues(0) = Item.ToString

                                ' Design 5 forces AlternativeHypo to 2 again, matching its header.
                                ' Design 6 keeps the stored value.
                                If _looks(0).GSDesign = 5 Then
                                    _looks(0).AlternativeHypo = 2
                                End If

                                If _looks(0).AlternativeHypo = 2 Then

                                    If .Z <> -1.7E+308 Then
                                        If _looks(Item).Z = -1.7E+308 Then
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                        Else
                                            ' On the two-sided branch, column 1 is the complement
                                            ' of StudentTCdf at |Z| with look Idx's stage df.
                                            _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(Item).Z), .df(Item)), YAxisTitle)
                                        End If
                                    End If

                                    'Upper Bound Efficacy
                                    Delta = .BE.HiBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    'Lower Bound Efficacy
                                    Delta = .BFE.LoBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    ' Column 4 passes |Z| to NormalCdf with no df, unlike column
                                    ' 1. It follows the same rule that look Idx's Z must differ
                                    ' from -1.7E+308 before anything is written.
                                    If .Z <> -1.7E+308 Then
                                        If _looks(Item).Z = -1.7E+308 Then
                                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                        Else
                                            _rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(Item).Z)), YAxisTitle)
                                        End If
                                    End If

                                    'Lower Bound Futility
                                    Delta = .BH.LoBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    'Upper Bound Futility
                                    Delta = .BFH.HiBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                Else 'if design is one-sided

                                    If .Z <> -1.7E+308 Then
                                        If _looks(Item).Z = -1.7E+308 Then
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                        Else
                                            ' The one-sided branch also uses |Z| for column 1 but
                                            ' does not take the complement, the reverse of the
                                            ' two-sided choice.
                                            _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(Math.Abs(_looks(Item).Z), .df(Item)), YAxisTitle)
                                        End If
                                    End If

                                    'Lower Bound Efficacy
                                    Delta = .BE.LoBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    'Upper Bound Efficacy
                                    Delta = .BFE.HiBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    If .Z <> -1.7E+308 Then
                                        If _looks(Item).Z = -1.7E+308 Then
                                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                        Else
                                            ' Here column 4 is the complement of NormalCdf at |Z|,
                                            ' again the reverse of the two-sided branch.
                                            _rowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(Item).Z)), YAxisTitle)
                                        End If
                                    End If

                                    'Upper Bound Futility
                                    Delta = .BH.HiBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    'Lower Bound Futility
                                    Delta = .BFH.LoBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                End If

                                ' Column 7 carries the information proportion for this nine-column
                                ' layout.
                                _rowValues(7) = s & ListSamples.FormatNumberValue(.InfoPropsAct(Item), _propsFormat)

                                'Note about bounds
                                Dim Note As String = StringTable.ReadString(1119611)
                                ' A row whose Z equals -1.7E+308 gets an empty note. Otherwise the
                                ' default entry 1119611 stands until one of the tests below
                                ' matches.
                                If _looks(Item).Z = -1.7E+308 Then
                                    Note = ""
                                ElseIf _looks(0).AlternativeHypo = 2 Then
                                    ' The two-sided tree first tests the converted BFH upper
                                    ' bound. Inside it, BE's upper bound gives 1119819, BFE's
                                    ' lower bound gives 1119866, and neither gives 1119913. For
                                    ' example, Z above both BFH.Hi and BE.Hi gives 1119819, and Z
                                    ' above BFH.Hi but inside BE and BFE gives 1119913.
                                    If _looks(Item).Z > ConvertZtoT(.BFH.HiBndZ(Item), .df(Item)) Then
                                        If _looks(Item).Z > ConvertZtoT(.BE.HiBndZ(Item), .df(Item)) Then
                                            Note = StringTable.ReadString(1119819)
                                        ElseIf _looks(Item).Z < ConvertZtoT(.BFE.LoBndZ(Item), .df(Item)) Then
                                            Note = StringTable.ReadString(1119866)
                                        Else
                                            Note = StringTable.ReadString(1119913)
                                        End If
                                    ElseIf _looks(Item).Z < ConvertZtoT(.BFE.LoBndZ(Item), .df(Item)) Then
                                        If _looks(Item).Z < ConvertZtoT(.BH.LoBndZ(Item), .df(Item)) Then
                                            Note = StringTable.ReadString(1119950)
                                        Else
                                            Note = StringTable.ReadString(1119997)
                                        End If
                                    ElseIf _looks(Item).Z < ConvertZtoT(.BH.LoBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119716)
                                    ElseIf _looks(Item).Z > ConvertZtoT(.BE.HiBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119679)
                                    End If
                                ElseIf _looks(Item).Z < ConvertZtoT(.BFH.LoBndZ(Item), .df(Item)) Then
                                    If _looks(Item).Z < ConvertZtoT(.BE.LoBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119819)
                                    ElseIf _looks(Item).Z > ConvertZtoT(.BFE.HiBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119866)
                                    Else
                                        Note = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(Item).Z > ConvertZtoT(.BFE.HiBndZ(Item), .df(Item)) Then
                                    If _looks(Item).Z > ConvertZtoT(.BH.HiBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119950)
                                    Else
                                        Note = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(Item).Z > ConvertZtoT(.BH.HiBndZ(Item), .df(Item)) Then
                                    Note = StringTable.ReadString(1119716)
                                ElseIf _looks(Item).Z < ConvertZtoT(.BE.LoBndZ(Item), .df(Item)) Then
                                    Note = StringTable.ReadString(1119679)
                                End If
                                ' Column 8 carries the note.
                                _rowValues(8) = Note

                                ' Three slots are blanked for stages after look Idx. Both
                                ' observed-value columns, 1 and 4, depend on the row's Z, and so
                                ' does the note in column 8.
                                If Idx < Item Then
                                    _rowValues(1) = ""
                                    _rowValues(4) = ""
                                    _rowValues(8) = ""
                                End If

                                ' Nine values are appended, matching the nine labels sent through
                                ' InvokeWithArguments in the header.
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _heType, "", 0)

                            End With

                        ' Design 7's row code is identical to design 4's, column by column and
                        ' note by note. Changes to either need to be made in both places.
                        Case 7

                            With _looks(Idx)

                                'Look up for Z scale
                                _rowValues(0) = Item.ToString

                                If _looks(0).AlternativeHypo = 2 Then

                                    ' Column 1 keeps the sign of Z, exactly as in design 4.
                                    If .Z <> -1.7E+308 Then
                                        If _looks(Item).Z = -1.7E+308 Then
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                        Else
                                            _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(Item).Z, .df(Item)), YAxisTitle)
                                        End If
                                    End If

                                    'Upper Bound Efficacy
                                    Delta = .BE.HiBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    'Lower Bound Efficacy
                                    Delta = .BFE.LoBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                Else  'if one-sided design

                                    If .Z <> -1.7E+308 Then
                                        If _looks(Item).Z = -1.7E+308 Then
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                        Else
                                            _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(Item).Z, .df(Item)), YAxisTitle)
                                        End If
                                    End If

                                    'Lower Bound Efficacy
                                    Delta = .BE.LoBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    'Upper Bound Efficacy
                                    Delta = .BFE.HiBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                End If

                                ' Column 4 holds the information proportion with the optional s
                                ' prefix.
                                _rowValues(4) = s & ListSamples.FormatNumberValue(.InfoPropsAct(Item), _propsFormat)

                                'Note about bounds
                                Dim Note As String = StringTable.ReadString(1119611)
                                ' The note entries are 1119753 for BE and 1119786 for BFE, tested
                                ' in that order, the same as design 4.
                                If _looks(Item).Z = -1.7E+308 Then
                                    Note = ""
                                ElseIf _looks(0).AlternativeHypo = 2 Then
                                    If _looks(Item).Z > ConvertZtoT(.BE.HiBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119753)
                                    ElseIf _looks(Item).Z < ConvertZtoT(.BFE.LoBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119786)
                                    End If
                                ElseIf _looks(Item).Z < ConvertZtoT(.BE.LoBndZ(Item), .df(Item)) Then
                                    Note = StringTable.ReadString(1119753)
                                ElseIf _looks(Item).Z > ConvertZtoT(.BFE.HiBndZ(Item), .df(Item)) Then
                                    Note = StringTable.ReadString(1119786)
                                End If
                                _rowValues(5) = Note

                                ' Columns 1 and 5 are blanked for stages after look Idx.
                                If Idx < Item Then
                                    _rowValues(1) = ""
                                    _rowValues(5) = ""
                                End If

                                ' Six values are appended, matching design 7's six heading labels.
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _heType, "", 0)

                            End With

                        ' Designs 8 and 9 repeat the row code of designs 5 and 6 exactly. Edits to
                        ' either pair need a matching edit to the other.
                        Case 8, 9

                            With _looks(Idx)

                                'Look up for Z scale
                                _rowValues(0) = Item.ToString

                                ' Design 8 forces AlternativeHypo to 2 on every stage, as design 5
                                ' does. Design 9 keeps the stored value.
                                If _looks(0).GSDesign = 8 Then
                                    _looks(0).AlternativeHypo = 2
                                End If

                                If _looks(0).AlternativeHypo = 2 Then

                                    If .Z <> -1.7E+308 Then
                                        If _looks(Item).Z = -1.7E+308 Then
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                        Else
                                            ' Column 1 is the complement of StudentTCdf at |Z| on
                                            ' the two-sided branch, with look Idx's df for the
                                            ' stage.
                                            _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(Item).Z), .df(Item)), YAxisTitle)
                                        End If
                                    End If

                                    'Upper Bound Efficacy
                                    Delta = .BE.HiBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    'Lower Bound Efficacy
                                    Delta = .BFE.LoBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    If .Z <> -1.7E+308 Then
                                        If _looks(Item).Z = -1.7E+308 Then
                                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                        Else
                                            ' Column 4 passes |Z| to NormalCdf directly on this
                                            ' branch, and the one-sided branch below takes the
                                            ' complement.
                                            _rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(Item).Z)), YAxisTitle)
                                        End If
                                    End If

                                    'Lower Bound Futility
                                    Delta = .BH.LoBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    'Upper Bound Futility
                                    Delta = .BFH.HiBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                Else

                                    ' The one-sided branch takes the bounds BE.Lo, BFE.Hi, BH.Hi
                                    ' and BFH.Lo, in the same column slots as designs 5 and 6.
                                    If .Z <> -1.7E+308 Then
                                        If _looks(Item).Z = -1.7E+308 Then
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                        Else
                                            _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(Math.Abs(_looks(Item).Z), .df(Item)), YAxisTitle)
                                        End If
                                    End If

                                    'Lower Bound Efficacy
                                    Delta = .BE.LoBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    'Upper Bound Efficacy
                                    Delta = .BFE.HiBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    If .Z <> -1.7E+308 Then
                                        If _looks(Item).Z = -1.7E+308 Then
                                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Item).Z, Header)
                                        Else
                                            _rowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(Item).Z)), YAxisTitle)
                                        End If
                                    End If

                                    'Upper Bound Futility
                                    Delta = .BH.HiBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                    'Lower Bound Futility
                                    Delta = .BFH.LoBndZ(Item)

                                    If Delta = _missingMarker Or Delta = -_missingMarker Then
                                        _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, ResultSummary)
                                    Else
                                        _rowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Delta), YAxisTitle)
                                    End If

                                End If

                                ' Column 7 is the information proportion.
                                _rowValues(7) = s & ListSamples.FormatNumberValue(.InfoPropsAct(Item), _propsFormat)

                                'Note about bounds
                                Dim Note As String = StringTable.ReadString(1119611)
                                ' The note tree for designs 8 and 9 is the same as for designs 5
                                ' and 6. The converted BFH bound is tested first, then the
                                ' converted BFE bound, then lone BH and BE crossings.
                                If _looks(Item).Z = -1.7E+308 Then
                                    Note = ""
                                ElseIf _looks(0).AlternativeHypo = 2 Then
                                    If _looks(Item).Z > ConvertZtoT(.BFH.HiBndZ(Item), .df(Item)) Then
                                        If _looks(Item).Z > ConvertZtoT(.BE.HiBndZ(Item), .df(Item)) Then
                                            Note = StringTable.ReadString(1119819)
                                        ElseIf _looks(Item).Z < ConvertZtoT(.BFE.LoBndZ(Item), .df(Item)) Then
                                            Note = StringTable.ReadString(1119866)
                                        Else
                                            Note = StringTable.ReadString(1119913)
                                        End If
                                    ElseIf _looks(Item).Z < ConvertZtoT(.BFE.LoBndZ(Item), .df(Item)) Then
                                        If _looks(Item).Z < ConvertZtoT(.BH.LoBndZ(Item), .df(Item)) Then
                                            Note = StringTable.ReadString(1119950)
                                        Else
                                            Note = StringTable.ReadString(1119997)
                                        End If
                                    ElseIf _looks(Item).Z < ConvertZtoT(.BH.LoBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119716)
                                    ElseIf _looks(Item).Z > ConvertZtoT(.BE.HiBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119679)
                                    End If
                                ElseIf _looks(Item).Z < ConvertZtoT(.BFH.LoBndZ(Item), .df(Item)) Then
                                    If _looks(Item).Z < ConvertZtoT(.BE.LoBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119819)
                                    ElseIf _looks(Item).Z > ConvertZtoT(.BFE.HiBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119866)
                                    Else
                                        Note = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(Item).Z > ConvertZtoT(.BFE.HiBndZ(Item), .df(Item)) Then
                                    If _looks(Item).Z > ConvertZtoT(.BH.HiBndZ(Item), .df(Item)) Then
                                        Note = StringTable.ReadString(1119950)
                                    Else
                                        Note = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(Item).Z > ConvertZtoT(.BH.HiBndZ(Item), .df(Item)) Then
                                    Note = StringTable.ReadString(1119716)
                                ElseIf _looks(Item).Z < ConvertZtoT(.BE.LoBndZ(Item), .df(Item)) Then
                                    Note = StringTable.ReadString(1119679)
                                End If
                                ' Column 8 carries the note.
                                _rowValues(8) = Note

                                ' Columns 1, 4 and 8 are cleared for stages after look Idx. For
                                ' example, Idx 1 with StageCount 3 clears them in rows 2 and 3.
                                If Idx < Item Then
                                    _rowValues(1) = ""
                                    _rowValues(4) = ""
                                    _rowValues(8) = ""
                                End If

                                ' Nine values are appended, in the same order as designs 5 and 6.
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _heType, "", 0)

                            End With

                    End Select

                Next Item

                '---------TRAILER-----------------------------------------------------
                If Idx = StageCount And StageCount = _baselineIndex Then

                    ' The footer appears only in the table that carried the s prefix. It shows
                    ' look StageCount's InfoVal at the last stage divided by _looks(0)'s InfoVal
                    ' at that stage, between two string entries. For example, 150 over 100 prints
                    ' 1.5 in _propsFormat.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(StageCount).InfoVal(StageCount) / _looks(0).InfoVal(StageCount), _propsFormat) & StringTable.ReadString(201514), 0, _heType, 0)

                End If

            Else  'Create an empty table ------------------------------------------------

                ' On the placeholder path, Col is reset to zero so the caller sees that no stage
                ' rows were written.
                Row = 0
                Col = 0
                Row = 1

                ' The title matches the main path, so the table for look Idx keeps its heading. It
                ' is followed by an empty entry and entry 1120835 instead of rows.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & Idx.ToString, 0, _heType)
                AutoReportModule.AppendFormattedNumber("", 0, _heType, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1120835), 0, _heType, 3)

            End If

            ' This call runs on both paths, after all rows or after the placeholder text. The
            ' block gets the same keep-together layout whatever _outputMode is.
            AutoReportModule.ApplyKeepTogetherLayout(_heType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            '----------------------------------------------------------------------------------

        End Sub

    End Class
End Namespace
