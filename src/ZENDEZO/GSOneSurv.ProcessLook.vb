' Builds the text report for one study's group sequential looks and writes it to Output through
' AutoReportModule. ProcessLook walks looks 1 to LastIndex. On the first pass it writes a title,
' summary lines and a column header that depend on the design. After that it appends one row per
' look with the observed tail probability, the boundary tail probabilities, the information
' proportion, the time value and a decision label. Looks(0).GSDesign chooses both the layout and
' which boundary sets (BE, BH, BFE, BFH) are read. For designs 2, 5 and 8 the method writes
' AlternativeHypo = 2 into Looks(0), and the caller still sees that change after return.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurv

    '***************************************************************
    'Standard Text Output of Results
    '***************************************************************

    Private Sub ProcessLook(ByVal StudyNum As Integer, ByRef LineNum As Integer)

        ' The ruler is filled by the tab-setting call of the chosen design and then applied to
        ' Output. Its tab count is picked to line up with that design's heading and value cells,
        ' so changing the columns of a row means changing the tab call as well.
        Dim RType As New Reporting2.RulerType
        ' LineNum is ByRef, so the caller sees the row count. It is reset here and goes up by one
        ' per look, so on return it equals LastIndex. If LastIndex is below 1 the loop never runs
        ' and LineNum stays 0, yet the footer check and the layout call at the end still run.
        LineNum = 0
        Dim RunningProbSeq As String
        ' HasOutput and LineNum both start at zero, and together they gate the one-time header
        ' block inside the loop.
        Dim HasOutput As Integer = 0
        ' The index-0 entry of the reported study's lower cumulative spending array is set to zero
        ' every time this report is produced, before any row is built.
        Looks(StudyNum).BE.LoSpentCum(0) = 0
        Dim i As Integer
        Dim BndZ As Double
        ' There is one decision variable per design group. Each starts as the default label from
        ' string 1119611 and is replaced only when the look's Z falls strictly beyond a boundary.
        Dim Decision1, Decision2, Decision3, Decision4, Decision5, Decision6 As String

        ' The index i selects both the per-look entries of the study's boundary arrays
        ' (.BE.HiBndZ(i) and the others) and Looks(i), whose Z is the observed statistic shown for
        ' look i.
        For i = 1 To LastIndex 'number of looks
            If LineNum = 0 Or HasOutput = 0 Then
                HasOutput = 1

                ' The title is a string-table prefix with the study number appended. For example,
                ' StudyNum 3 yields the prefix followed by "3".
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & StudyNum.ToString(), 0, Output)
                ' The maximum information line reads the study's own entry, InfoMaxVal(StudyNum),
                ' and formats it with MaxValFormat.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(StudyNum).InfoMaxVal(StudyNum), MaxValFormat), 0, Output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Output, 3)
                ' The binding rule lines come from Looks(0), the design-level entry, not from the
                ' study being reported.
                PlotFrameLayout.AddBindingRules(Looks(0), Output)
                ' BoundaryText is a class field. It is overwritten on every call with text built
                ' from DesignCode, Alpha and Power, so other readers of the field see the text
                ' from the latest report.
                BoundaryText = BuildResultText(DesignCode, Alpha, Power)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, BoundaryText, 0, Output, 3)
                AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, Output, 0)

                ' The heading cell count in each case matches the values appended per row in the
                ' same case below. Design 1 has 6 cells, designs 2, 3, 4 and 7 have 7, and designs
                ' 5, 6, 8 and 9 have 10.
                Select Case Looks(0).GSDesign

                    Case 1

                        ' SetTabs takes a count of 7, then seven tab positions, then seven per-tab
                        ' flags. The three lists must stay the same length.
                        AutoReportModule.SetTabs(RType, 7, 0.5, 1.8, 2.8, 3.6, 4.7, 5.1, 6.9, 0, 1, 1, 1, 1, 0, 0)
                        ' The ruler has to be applied after SetTabs has filled RType. Here that
                        ' happens before both heading lines are written.
                        AutoReportModule.ApplyRulerJustifications(RType, Output)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)

                    Case 2, 3

                        ' Design 2 is always reported with AlternativeHypo 2. Writing it into
                        ' Looks(0) makes the row branch below, and any later reader of Looks(0),
                        ' use the upper-direction columns.
                        If Looks(0).GSDesign = 2 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        ' The first heading line is written before this case's nine-tab ruler is
                        ' set and applied. Only the second heading line and the rows follow the
                        ' new ruler.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        ' The count of 9 is followed by nine positions and nine flags.
                        AutoReportModule.SetNineTabs(RType, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(RType, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)

                    Case 4

                        ' Design 4 uses the same layout as designs 2 and 3. Its second heading
                        ' line uses different labels (184868 and 184912) for the two boundary
                        ' columns, which here come from BE and BFE.
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        AutoReportModule.SetNineTabs(RType, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(RType, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)

                    Case 5, 6

                        ' Design 5 is always reported in the upper direction, the same way design
                        ' 2 is handled above.
                        If Looks(0).GSDesign = 5 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        ' The two group labels switch sides with the direction. Each label then
                        ' sits over the p-value column that the row code fills with the matching
                        ' tail.
                        If Looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Output)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Output)
                        End If
                        ' InvokeWithArguments carries ten heading cells, one for each of the ten
                        ' values appended per row in designs 5, 6, 8 and 9.
                        AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        ' The count of 11 is followed by eleven positions and eleven flags.
                        AutoReportModule.SetElevenTabs(RType, 11, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6, 6.85, 7, 7.1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(RType, Output)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)

                    Case 7

                        AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        ' Design 7's ruler is the same as design 4's except for the eighth tab,
                        ' which is at 6.15 instead of 6.35.
                        AutoReportModule.SetNineTabs(RType, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.15, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(RType, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)

                    Case 8, 9

                        ' Design 8 is forced to the upper direction, mirroring design 5.
                        If Looks(0).GSDesign = 8 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        If Looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Output)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Output)
                        End If
                        AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Output)
                        AutoReportModule.SetElevenTabs(RType, 11, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6, 6.85, 7, 7.1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(RType, Output)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)

                End Select
            End If

            ' The count goes up once per look whether or not the header was written on this pass.
            LineNum = LineNum + 1
            ' The prefix appears only when the report covers a single index (FirstIndex =
            ' LastIndex), the study is that index, and this is its row. For example, with
            ' FirstIndex = LastIndex = StudyNum = 3, only row 3 is prefixed.
            If StudyNum = LastIndex And i = LastIndex And LastIndex = FirstIndex Then
                RunningProbSeq = StringTable.ReadString(195739)
            Else
                RunningProbSeq = ""
            End If

            ' A fresh 21-slot array is made per row so values from the previous look never carry
            ' over. A cell the branch does not assign, such as the p-value when the study's Z
            ' equals -1.7E+308, stays Nothing when it is appended.
            _row = New Object(20) {}

            ' Each case fills _row by index and then appends the cells in heading order. The index
            ' of a cell is not its column position.
            Select Case Looks(0).GSDesign

                Case 1

                    ' Inside the With block, leading-dot members (.Z, .BE, .InfoPropsAct,
                    ' .TimeVal) belong to the study being reported, while Looks(i).Z is the
                    ' observed statistic of look i.
                    With Looks(StudyNum)
                        _row(0) = i.ToString()
                        ' AlternativeHypo 2 uses the upper tail: 1 - NormalCdf(Z) against HiBndZ.
                        ' Any other value uses the lower tail: NormalCdf(Z) against LoBndZ. For
                        ' example, Z = 2.0 gives an upper-tail value of 1 - 0.9772 = 0.0228.
                        If Looks(0).AlternativeHypo = 2 Then
                            ' The p-value cell is filled only when the study's Z is not -1.7E+308.
                            ' If look i's Z itself equals that value, the value is printed with
                            ' the _reportFileName format instead of being turned into a
                            ' probability.
                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    _row(1) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                                Else
                                    _row(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(i).Z), _investigatorName)
                                End If
                            End If
                            BndZ = .BE.HiBndZ(i)
                            ' A boundary equal to plus or minus _missingValue is printed as
                            ' -1.7E+308 with the _legendText format. Any other boundary becomes a
                            ' nominal tail probability, so HiBndZ 2.5 shows 1 - 0.9938 = 0.0062.
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    _row(1) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                                Else
                                    _row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(i).Z), _investigatorName)
                                End If
                            End If
                            ' This is the lower-direction mirror, so the lower boundary's
                            ' NormalCdf is compared in the same tail as the p-value above.
                            BndZ = .BE.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                        End If
                        ' The actual information proportion for look i carries the optional prefix
                        ' chosen above.
                        _row(3) = RunningProbSeq & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsActFormat)
                        ' The decision is empty when look i's Z equals -1.7E+308. Otherwise it
                        ' changes from the default only on a strict crossing: Z = 2.5 against
                        ' HiBndZ 2.5 keeps the default label.
                        Decision1 = StringTable.ReadString(1119611)
                        If Looks(i).Z = -1.7E+308 Then
                            Decision1 = ""
                        ElseIf Looks(0).AlternativeHypo = 2 Then
                            If Looks(i).Z > .BE.HiBndZ(i) Then
                                Decision1 = StringTable.ReadString(1119628)
                            End If
                        ElseIf Looks(i).Z < .BE.LoBndZ(i) Then
                            Decision1 = StringTable.ReadString(1119628)
                        End If
                        _row(4) = Decision1
                        ' Looks after the reported study have their p-value and decision cells
                        ' cleared, but keep boundaries, information and time. For example, with
                        ' StudyNum 2 and LastIndex 4, rows 3 and 4 are partly blank.
                        If StudyNum < i Then
                            _row(1) = ""
                            _row(4) = ""
                        End If
                        ' The time value is stored in _row(8) but appended as the fourth cell,
                        ' between the boundary and the information proportion.
                        _row(8) = ListSamples.FormatNumberValue(.TimeVal(i), _axisXLabel)
                        ' Six cells are appended in the order 0, 1, 2, 8, 3, 4, matching the
                        ' seven-tab ruler set for design 1.
                        AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(2), 0, _row(8), 0, _row(3), 0, _row(4), 0, Output, "", 0)
                    End With

                Case 2, 3

                    With Looks(StudyNum)
                        _row(0) = i.ToString()
                        If Looks(0).GSDesign = 2 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        ' Designs 2 and 3 use 1 - NormalCdf(|Z|) whatever the direction, so Z and
                        ' -Z give the same value. For example, Z = -1.8 gives 1 - 0.9641 = 0.0359.
                        If .Z <> -1.7E+308 Then
                            If Looks(i).Z = -1.7E+308 Then
                                _row(1) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                            Else
                                _row(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(i).Z)), _investigatorName)
                            End If
                        End If
                        ' In the upper direction, the BE upper boundary uses the upper tail and
                        ' the BH lower boundary uses the lower tail. The other direction swaps
                        ' both the boundary sides and the tails.
                        If Looks(0).AlternativeHypo = 2 Then
                            BndZ = .BE.HiBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            BndZ = .BH.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                        Else
                            BndZ = .BE.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            BndZ = .BH.HiBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                        End If
                        _row(4) = RunningProbSeq & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsActFormat)
                        ' In each direction the BE crossing is tested before the BH crossing on
                        ' the opposite side, so the BE label wins if both tests could hold.
                        Decision2 = StringTable.ReadString(1119611)
                        If Looks(i).Z = -1.7E+308 Then
                            Decision2 = ""
                        ElseIf Looks(0).AlternativeHypo = 2 Then
                            If Looks(i).Z > .BE.HiBndZ(i) Then
                                Decision2 = StringTable.ReadString(1119679)
                            ElseIf Looks(i).Z < .BH.LoBndZ(i) Then
                                Decision2 = StringTable.ReadString(1119716)
                            End If
                        ElseIf Looks(i).Z < .BE.LoBndZ(i) Then
                            Decision2 = StringTable.ReadString(1119679)
                        ElseIf Looks(i).Z > .BH.HiBndZ(i) Then
                            Decision2 = StringTable.ReadString(1119716)
                        End If
                        ' The decision goes in _row(5) here because _row(4) holds the information
                        ' proportion in this layout.
                        _row(5) = Decision2
                        If StudyNum < i Then
                            _row(1) = ""
                            _row(5) = ""
                        End If
                        _row(8) = ListSamples.FormatNumberValue(.TimeVal(i), _axisXLabel)
                        ' Seven cells are appended in the order 0, 1, 2, 3, 8, 4, 5 to match the
                        ' nine-tab ruler.
                        AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(2), 0, _row(3), 0, _row(8), 0, _row(4), 0, _row(5), 0, Output, "", 0)
                    End With

                Case 4

                    With Looks(StudyNum)
                        _row(0) = i.ToString()
                        ' Unlike designs 2 and 3, design 4 keeps the sign of Z. An upper-direction
                        ' p-value for Z = -1.0 is therefore 1 - 0.1587 = 0.8413.
                        If Looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    _row(1) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                                Else
                                    _row(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(i).Z), _investigatorName)
                                End If
                            End If
                            BndZ = .BE.HiBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            ' In the upper direction, the BFE lower boundary is also converted
                            ' with 1 - NormalCdf. Both boundary cells are then upper-tail values
                            ' on the same scale as the p-value, so BFE.LoBndZ 0.5 shows 0.3085.
                            BndZ = .BFE.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    _row(1) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                                Else
                                    _row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(i).Z), _investigatorName)
                                End If
                            End If
                            BndZ = .BE.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            ' In the lower direction, both BE.LoBndZ and BFE.HiBndZ use NormalCdf,
                            ' keeping all three probability cells in the lower tail.
                            BndZ = .BFE.HiBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                        End If
                        _row(4) = RunningProbSeq & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsActFormat)
                        ' Label 1119753 marks a crossing beyond BE, and 1119786 marks a crossing
                        ' of BFE on the opposite side. BE is tested first.
                        Decision3 = StringTable.ReadString(1119611)
                        If Looks(i).Z = -1.7E+308 Then
                            Decision3 = ""
                        ElseIf Looks(0).AlternativeHypo = 2 Then
                            If Looks(i).Z > .BE.HiBndZ(i) Then
                                Decision3 = StringTable.ReadString(1119753)
                            ElseIf Looks(i).Z < .BFE.LoBndZ(i) Then
                                Decision3 = StringTable.ReadString(1119786)
                            End If
                        ElseIf Looks(i).Z < .BE.LoBndZ(i) Then
                            Decision3 = StringTable.ReadString(1119753)
                        ElseIf Looks(i).Z > .BFE.HiBndZ(i) Then
                            Decision3 = StringTable.ReadString(1119786)
                        End If
                        _row(5) = Decision3
                        If StudyNum < i Then
                            _row(1) = ""
                            _row(5) = ""
                        End If
                        ' Design 4 rows use the same cell placement as designs 2 and 3: time in
                        ' _row(8), information in _row(4) and decision in _row(5).
                        _row(8) = ListSamples.FormatNumberValue(.TimeVal(i), _axisXLabel)
                        AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(2), 0, _row(3), 0, _row(8), 0, _row(4), 0, _row(5), 0, Output, "", 0)
                    End With

                Case 5, 6

                    With Looks(StudyNum)
                        _row(0) = i.ToString()
                        ' The row branch sets the upper direction again for design 5 before
                        ' choosing tails.
                        If Looks(0).GSDesign = 5 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        ' Two complementary p-values are computed from |Z|. _row(1) holds one tail
                        ' and _row(4) the other, so they always sum to 1. For example, Z = -1.5 in
                        ' the upper direction gives 0.0668 and 0.9332, and the lower direction
                        ' swaps them.
                        If Looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    _row(1) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                                Else
                                    _row(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(i).Z)), _investigatorName)
                                End If
                            End If
                            ' In the upper direction, the BE upper and BFE lower boundaries use
                            ' the same tail as _row(1), while the BH lower and BFH upper
                            ' boundaries use the tail of _row(4).
                            BndZ = .BE.HiBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            BndZ = .BFE.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    _row(4) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                                Else
                                    _row(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(Looks(i).Z)), _investigatorName)
                                End If
                            End If
                            BndZ = .BH.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(5) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            BndZ = .BFH.HiBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(6) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                        Else
                            ' The lower direction mirrors the upper one. _row(1) becomes
                            ' NormalCdf(|Z|), and each boundary switches both its side and its
                            ' tail.
                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    _row(1) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                                Else
                                    _row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(Looks(i).Z)), _investigatorName)
                                End If
                            End If
                            BndZ = .BE.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            BndZ = .BFE.HiBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    _row(4) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                                Else
                                    _row(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(i).Z)), _investigatorName)
                                End If
                            End If
                            BndZ = .BH.HiBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(5) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            BndZ = .BFH.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(6) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                        End If
                        ' In this ten-value layout, the information proportion sits in _row(7) and
                        ' the decision in _row(8).
                        _row(7) = RunningProbSeq & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsActFormat)
                        Decision4 = StringTable.ReadString(1119611)
                        ' In the upper direction the tree tests, in order: Z above BFH.HiBndZ
                        ' (split by BE.HiBndZ, then BFE.LoBndZ, else 1132231); Z below BFE.LoBndZ
                        ' (split by BH.LoBndZ); Z below BH.LoBndZ alone; Z above BE.HiBndZ alone.
                        ' The first match wins. For example, with BFH high 1, BE high 2.5 and BFE
                        ' low 0, Z = 3 gives 1132169 and Z = 1.5 gives 1132231.
                        If Looks(i).Z = -1.7E+308 Then
                            Decision4 = ""
                        ElseIf Looks(0).AlternativeHypo = 2 Then
                            If Looks(i).Z > .BFH.HiBndZ(i) Then
                                If Looks(i).Z > .BE.HiBndZ(i) Then
                                    Decision4 = StringTable.ReadString(1132169)
                                ElseIf Looks(i).Z < .BFE.LoBndZ(i) Then
                                    Decision4 = StringTable.ReadString(1132200)
                                Else
                                    Decision4 = StringTable.ReadString(1132231)
                                End If
                            ElseIf Looks(i).Z < .BFE.LoBndZ(i) Then
                                If Looks(i).Z < .BH.LoBndZ(i) Then
                                    Decision4 = StringTable.ReadString(1132258)
                                Else
                                    Decision4 = StringTable.ReadString(1132289)
                                End If
                            ElseIf Looks(i).Z < .BH.LoBndZ(i) Then
                                Decision4 = StringTable.ReadString(1132316)
                            ElseIf Looks(i).Z > .BE.HiBndZ(i) Then
                                Decision4 = StringTable.ReadString(1132343)
                            End If
                        ElseIf Looks(i).Z < .BFH.LoBndZ(i) Then
                            If Looks(i).Z < .BE.LoBndZ(i) Then
                                Decision4 = StringTable.ReadString(1132169)
                            ElseIf Looks(i).Z > .BFE.HiBndZ(i) Then
                                Decision4 = StringTable.ReadString(1132200)
                            Else
                                Decision4 = StringTable.ReadString(1132231)
                            End If
                        ElseIf Looks(i).Z > .BFE.HiBndZ(i) Then
                            If Looks(i).Z > .BH.HiBndZ(i) Then
                                Decision4 = StringTable.ReadString(1132258)
                            Else
                                Decision4 = StringTable.ReadString(1132289)
                            End If
                        ElseIf Looks(i).Z > .BH.HiBndZ(i) Then
                            Decision4 = StringTable.ReadString(1132316)
                        ElseIf Looks(i).Z < .BE.LoBndZ(i) Then
                            Decision4 = StringTable.ReadString(1132343)
                        End If
                        _row(8) = Decision4
                        ' Looks after the reported study lose both p-value cells and the decision.
                        ' All four boundary columns stay filled.
                        If StudyNum < i Then
                            _row(1) = ""
                            _row(4) = ""
                            _row(8) = ""
                        End If
                        ' Ten cells are appended in the order 0 to 6, then 9, 7 and 8: time, then
                        ' information, then decision. This matches the eleven-tab ruler.
                        _row(9) = ListSamples.FormatNumberValue(.TimeVal(i), _axisXLabel)
                        AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _row(9), 0, _row(7), 0, _row(8), 0, Output, "", 0)
                    End With

                Case 7

                    ' Design 7 rows follow exactly the design 4 logic and labels. Only the header
                    ' ruler differs between the two designs.
                    With Looks(StudyNum)
                        _row(0) = i.ToString()
                        If Looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    _row(1) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                                Else
                                    _row(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(i).Z), _investigatorName)
                                End If
                            End If
                            BndZ = .BE.HiBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            BndZ = .BFE.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    _row(1) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                                Else
                                    _row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(i).Z), _investigatorName)
                                End If
                            End If
                            BndZ = .BE.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            BndZ = .BFE.HiBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                        End If
                        _row(4) = RunningProbSeq & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsActFormat)
                        ' The design 7 decision uses the same two labels and the same test order
                        ' as design 4: BE first, then BFE on the opposite side.
                        Decision5 = StringTable.ReadString(1119611)
                        If Looks(i).Z = -1.7E+308 Then
                            Decision5 = ""
                        ElseIf Looks(0).AlternativeHypo = 2 Then
                            If Looks(i).Z > .BE.HiBndZ(i) Then
                                Decision5 = StringTable.ReadString(1119753)
                            ElseIf Looks(i).Z < .BFE.LoBndZ(i) Then
                                Decision5 = StringTable.ReadString(1119786)
                            End If
                        ElseIf Looks(i).Z < .BE.LoBndZ(i) Then
                            Decision5 = StringTable.ReadString(1119753)
                        ElseIf Looks(i).Z > .BFE.HiBndZ(i) Then
                            Decision5 = StringTable.ReadString(1119786)
                        End If
                        _row(5) = Decision5
                        If StudyNum < i Then
                            _row(1) = ""
                            _row(5) = ""
                        End If
                        _row(8) = ListSamples.FormatNumberValue(.TimeVal(i), _axisXLabel)
                        ' The append order matches design 4: cells 0, 1, 2, 3, 8, 4, 5.
                        AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(2), 0, _row(3), 0, _row(8), 0, _row(4), 0, _row(5), 0, Output, "", 0)
                    End With

                Case 8, 9

                    ' Design 8 and 9 rows repeat the design 5 and 6 logic. The only difference is
                    ' that design 8 is the one forced into the upper direction.
                    With Looks(StudyNum)
                        _row(0) = i.ToString()
                        If Looks(0).GSDesign = 8 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        ' As in designs 5 and 6, _row(1) and _row(4) are complementary tails of
                        ' |Z|, and each boundary cell uses the tail of the p-value it is paired
                        ' with.
                        If Looks(0).AlternativeHypo = 2 Then
                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    _row(1) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                                Else
                                    _row(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(i).Z)), _investigatorName)
                                End If
                            End If
                            BndZ = .BE.HiBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            BndZ = .BFE.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    _row(4) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                                Else
                                    _row(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(Looks(i).Z)), _investigatorName)
                                End If
                            End If
                            BndZ = .BH.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(5) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            BndZ = .BFH.HiBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(6) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                        Else
                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    _row(1) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                                Else
                                    _row(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(Looks(i).Z)), _investigatorName)
                                End If
                            End If
                            BndZ = .BE.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(2) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            BndZ = .BFE.HiBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(3) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            If .Z <> -1.7E+308 Then
                                If Looks(i).Z = -1.7E+308 Then
                                    _row(4) = ListSamples.FormatNumberValue(Looks(i).Z, _reportFileName)
                                Else
                                    _row(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(i).Z)), _investigatorName)
                                End If
                            End If
                            BndZ = .BH.HiBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(5) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                            BndZ = .BFH.LoBndZ(i)
                            If BndZ = _missingValue Or BndZ = -_missingValue Then
                                _row(6) = ListSamples.FormatNumberValue(-1.7E+308, _legendText)
                            Else
                                _row(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), _investigatorName)
                            End If
                        End If
                        _row(7) = RunningProbSeq & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsActFormat)
                        ' This decision tree is the same as the design 5 and 6 tree, so any change
                        ' to labels or test order has to be made in both places.
                        Decision6 = StringTable.ReadString(1119611)
                        If Looks(i).Z = -1.7E+308 Then
                            Decision6 = ""
                        ElseIf Looks(0).AlternativeHypo = 2 Then
                            If Looks(i).Z > .BFH.HiBndZ(i) Then
                                If Looks(i).Z > .BE.HiBndZ(i) Then
                                    Decision6 = StringTable.ReadString(1132169)
                                ElseIf Looks(i).Z < .BFE.LoBndZ(i) Then
                                    Decision6 = StringTable.ReadString(1132200)
                                Else
                                    Decision6 = StringTable.ReadString(1132231)
                                End If
                            ElseIf Looks(i).Z < .BFE.LoBndZ(i) Then
                                If Looks(i).Z < .BH.LoBndZ(i) Then
                                    Decision6 = StringTable.ReadString(1132258)
                                Else
                                    Decision6 = StringTable.ReadString(1132289)
                                End If
                            ElseIf Looks(i).Z < .BH.LoBndZ(i) Then
                                Decision6 = StringTable.ReadString(1132316)
                            ElseIf Looks(i).Z > .BE.HiBndZ(i) Then
                                Decision6 = StringTable.ReadString(1132343)
                            End If
                        ElseIf Looks(i).Z < .BFH.LoBndZ(i) Then
                            If Looks(i).Z < .BE.LoBndZ(i) Then
                                Decision6 = StringTable.ReadString(1132169)
                            ElseIf Looks(i).Z > .BFE.HiBndZ(i) Then
                                Decision6 = StringTable.ReadString(1132200)
                            Else
                                Decision6 = StringTable.ReadString(1132231)
                            End If
                        ElseIf Looks(i).Z > .BFE.HiBndZ(i) Then
                            If Looks(i).Z > .BH.HiBndZ(i) Then
                                Decision6 = StringTable.ReadString(1132258)
                            Else
                                Decision6 = StringTable.ReadString(1132289)
                            End If
                        ElseIf Looks(i).Z > .BH.HiBndZ(i) Then
                            Decision6 = StringTable.ReadString(1132316)
                        ElseIf Looks(i).Z < .BE.LoBndZ(i) Then
                            Decision6 = StringTable.ReadString(1132343)
                        End If
                        _row(8) = Decision6
                        ' Looks beyond the study are cleared the same way as in designs 5 and 6.
                        If StudyNum < i Then
                            _row(1) = ""
                            _row(4) = ""
                            _row(8) = ""
                        End If
                        _row(9) = ListSamples.FormatNumberValue(.TimeVal(i), _axisXLabel)
                        ' The ten-cell order is the same as designs 5 and 6: 0 to 6, then 9, 7, 8.
                        AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _row(9), 0, _row(7), 0, _row(8), 0, Output, "", 0)
                    End With

            End Select
        Next i

        ' The footer appears only for a single-index report when StudyNum is that index. It shows
        ' the study's information at LastIndex divided by Looks(0)'s information at LastIndex. For
        ' example, 120 over 100 prints 1.2 with PropsActFormat.
        If StudyNum = LastIndex And LastIndex = FirstIndex Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(Looks(LastIndex).InfoVal(LastIndex) / Looks(0).InfoVal(LastIndex), PropsActFormat) & StringTable.ReadString(201514), 0, Output, 0)
        End If
        ' This runs once per call after the rows and the optional footer, including when the loop
        ' wrote nothing. It finishes the block in Output using the fixed layout values passed
        ' here.
        AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
