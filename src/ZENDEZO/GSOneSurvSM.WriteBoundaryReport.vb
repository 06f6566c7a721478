' Writes one group sequential boundary table into the shared report state. A heading block is
' written once, then one row per look. Each row is built in the _rowValues field and printed
' through AutoReportModule in a layout chosen by Looks(0).GSDesign. Looks(0) supplies the design
' number and the direction flag AlternativeHypo, which decide the column set, the normal tail used
' to turn each Z bound into a probability, and the decision texts. Looks(W) supplies every bound,
' time and information value, and Looks(N) supplies only the observed Z for row N. Designs 2, 5
' and 8 overwrite Looks(0).AlternativeHypo with 2, so the heading, the rows and any later reader
' all see the forced direction.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOneSurvSM

        ''' <summary>
        ''' Writes the boundary table for look W: a heading block, then one row per look from 1 to
        ''' NumLooks. CriticalVal is set to 0 and raised by one per row, so on return it equals
        ''' NumLooks. When NumLooks is below 1 it stays 0 and nothing is written, not even the
        ''' heading. Bounds, information fraction and time for every row come from Looks(W); only
        ''' the observed Z comes from Looks(N).
        ''' </summary>
        Private Sub WriteBoundaryReport(ByVal W As Integer, ByRef CriticalVal As Integer)
            ' One ruler value serves every design. Each branch hands it first to a tab-setting
            ' call and then to ApplyRulerJustifications, so those two calls must stay in that
            ' order within a branch.
            Dim RepSingleRow As Reporting2.RulerType
            ' Scratch slot that holds one Z bound at a time, read from Looks(IVal). Every read is
            ' followed at once by the MissingValue test and the conversion, and the next bound
            ' overwrites it, so no cell depends on an earlier value.
            Dim prformat As Double
            Dim showHeadings As Integer
            ' Set at the top of each row case rather than once before the loop. An Integer starts
            ' at 0, so a case that left out the assignment would read its bounds from Looks(0).
            Dim IVal As Integer
            ' Loop counter and look number. It is printed in the first column, indexes every
            ' per-look array such as HiBndZ(N) and TimeVal(N), and picks the look whose Z is
            ' observed.
            Dim N As Integer
            ' Assigned on every pass, either to a string table text or to empty. It is joined in
            ' front of the formatted information fraction, so both share one cell.
            Dim Ending As String
            ' Decision text for designs 1 to 3. Designs 4 to 9 use outstring for the same purpose.
            Dim thisry As String
            ' Decision text for designs 4 to 9. After the loop it is reused to build the ratio
            ' note.
            Dim outstring As String
            ' Because CriticalVal is passed ByRef, the caller's variable is cleared here before
            ' any row is counted, so whatever value the caller passed in is discarded.
            CriticalVal = 0
            ' Starting at 0 makes the heading test inside the loop true on the first pass.
            showHeadings = 0
            ' This writes into Looks(W), so the zero at index 0 of LoSpentCum stays in place after
            ' the report is written.
            Looks(W).BE.LoSpentCum(0) = 0.0#

            Dim Numbering As Integer() = {0}

            ' Rows start at look 1, so index 0 of the per-look arrays is never read by any row.
            For N = 1 To NumLooks
                ' After the first pass both CriticalVal and showHeadings are 1, so the heading
                ' block runs only for N = 1. Changing how CriticalVal is counted changes how often
                ' the heading repeats.
                If CriticalVal = 0 Or showHeadings = 0 Then
                    showHeadings = 1
                    ' The title is the string table text with W appended and no separator, so a
                    ' call with W = 3 gives a title ending in 3. Every write in this method goes
                    ' through the shared _reportState passed here.
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & W.ToString(), 0, _reportState)
                    ' The maximum information is read from Looks(W), with W also used as the array
                    ' index, so it describes the look being reported. The next lines take their
                    ' values from Looks(0) instead.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(W).InfoMaxVal(W), _maxValSuffix), 0, _reportState, 3)
                    ' The hypothesis string, the NIM value and the binding rules all come from
                    ' Looks(0) whatever W is, so every table for the same Looks(0) shows the same
                    ' values here.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, _reportState, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, Looks(0).NIM, 0, _reportState, 3)
                    ' Called between the heading values and the design label, so anything it
                    ' writes lands in that position of the heading block.
                    PlotFrameLayout.AddBindingRules(Looks(0), _reportState)
                    ' _summaryText is a field, so this overwrites whatever it held before this
                    ' section was written.
                    _summaryText = GetDesignLabel(_currentStage, _alphaLevel, _betaLevel)
                    ' The label is written from the field just assigned, so it reflects
                    ' _currentStage, _alphaLevel and _betaLevel as they stand at this call.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, _summaryText, 0, _reportState, 3)
                    ' This footer text is issued once per table, before any column headings. The
                    ' ratio note after the loop goes through the same call.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _reportState, 0)

                    ' Each design picks its own column layout. In every ruler call the count
                    ' argument equals the number of tab positions and the number of flags that
                    ' follow (7, 9 or 11). Adding a column means extending all three together.
                    Select Case Looks(0).GSDesign
                        Case 1
                            ' Design 1 sets its tabs before either heading line. Its flags are 0
                            ' for stops 1, 6 and 7 and 1 for stops 2 to 5.
                            AutoReportModule.SetTabs(RepSingleRow, 7, 0.5, 1.8, 2.8, 3.6, 4.7, 5.1, 6.9, 0, 1, 1, 1, 1, 0, 0)
                            ' Applies the ruler just set for design 1. Every design branch makes
                            ' this call once, right after its own tab call.
                            AutoReportModule.ApplyRulerJustifications(RepSingleRow, _reportState)
                            ' The upper heading line has five cells, with the first and fourth
                            ' blank. The lower line has six, one per value that a design 1 row
                            ' prints.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, "", 0, StringTable.ReadString(193437), 0, _reportState)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportState)
                        ' Unlike design 1, these designs write the upper heading line before the
                        ' tab and ruler calls, and the lower line after them.
                        Case 2, 3
                            ' Design 2 forces AlternativeHypo to 2 on Looks(0). The change is
                            ' never undone, so it holds for the row code below and for anything
                            ' that reads Looks(0) after this call.
                            If Looks(0).GSDesign = 2 Then
                                Looks(0).AlternativeHypo = 2
                            End If
                            ' Six cells on the upper line and seven on the lower, the same seven
                            ' that each row of designs 2 and 3 prints.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _reportState)
                            ' Nine stops, with flags of 1 on stops 2 to 6. Design 4 reuses the
                            ' same positions and flags, and design 7 changes only the eighth stop.
                            AutoReportModule.SetNineTabs(RepSingleRow, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RepSingleRow, _reportState)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportState)
                        ' Design 4 keeps AlternativeHypo as it arrives and shares the tab layout
                        ' of designs 2 and 3. Only the third and fourth labels of the lower
                        ' heading line differ.
                        Case 4
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _reportState)
                            AutoReportModule.SetNineTabs(RepSingleRow, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RepSingleRow, _reportState)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportState)
                        ' Designs 5 and 6 get an extra line of group labels above the column
                        ' headings, so their heading has three lines instead of two.
                        Case 5, 6
                            If Looks(0).GSDesign = 5 Then
                                Looks(0).AlternativeHypo = 2
                            End If
                            ' The two group labels swap places with the direction, matching which
                            ' tail each column group uses in the rows.
                            If Looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _reportState)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _reportState)
                            End If
                            ' Nine cells on this line, with one pair of labels repeated over the
                            ' two column groups. The lower line has ten, one per cell that each
                            ' row prints.
                            AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _reportState)
                            ' Eleven stops, with flags of 1 on stops 2 to 9. Designs 8 and 9 reuse
                            ' exactly these values.
                            AutoReportModule.SetElevenTabs(RepSingleRow, 11, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.0, 6.85, 7, 7.1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RepSingleRow, _reportState)
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportState)
                        ' Design 7 never writes AlternativeHypo, so its direction is whatever
                        ' value Looks(0) holds on entry.
                        Case 7
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _reportState)
                            ' This matches the design 4 layout except for one tab stop at 6.15
                            ' instead of 6.35. The rows for the two designs are built the same
                            ' way.
                            AutoReportModule.SetNineTabs(RepSingleRow, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.15, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RepSingleRow, _reportState)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportState)
                        ' This heading is identical to the one for designs 5 and 6, with design 8
                        ' forcing the upper direction.
                        Case 8, 9
                            If Looks(0).GSDesign = 8 Then
                                Looks(0).AlternativeHypo = 2
                            End If
                            ' The test reads AlternativeHypo after the forcing above, so design 8
                            ' always takes the first label order.
                            If Looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _reportState)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _reportState)
                            End If
                            AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _reportState)
                            AutoReportModule.SetElevenTabs(RepSingleRow, 11, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.0, 6.85, 7, 7.1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(RepSingleRow, _reportState)
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportState)
                    End Select

                End If
                ' The count is raised before the row is built, and also for designs that print no
                ' row, so it counts loop passes rather than rows written.
                CriticalVal = CriticalVal + 1
                ' The Ending text is prefixed only on the last row of the last look, and only when
                ' NumLooks equals InterimStageCount.
                If W = NumLooks And N = NumLooks And NumLooks = InterimStageCount Then
                    Ending = StringTable.ReadString(195739)
                Else
                    ' Ending is declared outside the loop but set on every pass, so no row depends
                    ' on the value from a previous pass.
                    Ending = ""
                End If
                ' A fresh array is made for each row. A slot left unset in this row, such as the
                ' observed column when Looks(W).Z is missing, therefore cannot show the previous
                ' row's value.
                ReDim _rowValues(20)
                ' The same GSDesign value chose the heading layout above. Each case here therefore
                ' fills as many cells as that layout's lower heading line: six for design 1, seven
                ' for designs 2, 3, 4 and 7, and ten for designs 5, 6, 8 and 9.
                Select Case Looks(0).GSDesign
                    Case 1
                        ' IVal is always W, so every row's bounds come from the look being
                        ' reported, while the observed Z is taken from look N.
                        IVal = W
                        ' The look number column is filled for every row, including looks after W
                        ' whose observed cells are blanked further down.
                        _rowValues(0) = N.ToString
                        ' With AlternativeHypo = 2 the upper tail is used, so the observed p is 1
                        ' - NormalCdf(Z) and Z = 1.96 gives about 0.025. Otherwise the lower tail
                        ' NormalCdf(Z) is used, and LoBndZ takes the place of HiBndZ.
                        If Looks(0).AlternativeHypo = 2 Then
                            ' -1.7E+308 marks a missing Z. If look W has none, the observed column
                            ' stays unset on every row.
                            If Looks(IVal).Z <> -1.7E+308 Then
                                ' A missing Z for look N is printed as the marker with
                                ' _errorMessage. Passing it to NormalCdf would turn it into a
                                ' p-value of 0 or 1.
                                If Looks(N).Z = -1.7E+308 Then
                                    ' The formatter receives the marker value with _errorMessage
                                    ' as its second argument, while real p-values pass
                                    ' _outputFilePath. Only that argument separates the two cases.
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                                Else
                                    ' Z = 2.5 gives 1 - 0.9938, about 0.0062. Because design 1
                                    ' keeps the sign, a Z below zero gives a value above 0.5.
                                    _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(N).Z), _outputFilePath)
                                End If
                            End If
                            ' The bound comes from Looks(IVal), that is Looks(W), at index N, so
                            ' each row shows W's bound for look N.
                            prformat = Looks(IVal).BE.HiBndZ(N)
                            ' A bound equal to MissingValue, with either sign, is printed as the
                            ' marker with _unitText instead of being converted, for the same
                            ' reason.
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                ' The marker constant is passed instead of prformat, so
                                ' MissingValue and -MissingValue both print the same way.
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                ' A bound of 2.0 prints 1 - 0.9772, about 0.0228, which is the
                                ' upper tail beyond the bound.
                                _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                        Else
                            ' In the lower direction the same missing-value tests apply and the
                            ' observed p is the lower tail, so Z = -1.96 prints about 0.025.
                            If Looks(IVal).Z <> -1.7E+308 Then
                                If Looks(N).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(N).Z), _outputFilePath)
                                End If
                            End If
                            ' A lower bound of -2.5 converts to NormalCdf(-2.5), about 0.0062.
                            prformat = Looks(IVal).BE.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                        End If
                        ' Slot 3 holds look N's information fraction as stored on Looks(W). The
                        ' Ending prefix sits ahead of the number in the same cell.
                        _rowValues(3) = Ending + ListSamples.FormatNumberValue(Looks(IVal).InfoPropsAct(N), _propsActSuffix)
                        ' This default decision text is kept when Z crosses no bound. The
                        ' comparisons are strict, so a Z exactly on a bound does not count as
                        ' crossing it.
                        thisry = StringTable.ReadString(1119611)
                        ' A missing Z for look N leaves the decision cell empty instead of showing
                        ' the default text. This test comes before any bound comparison, so the
                        ' marker is never compared with a bound.
                        If Looks(N).Z = -1.7E+308 Then
                            thisry = ""
                        Else
                            If Looks(0).AlternativeHypo = 2 Then
                                ' With HiBndZ(N) = 2.8, Z = 3.0 selects the crossing text, while Z
                                ' = 2.8 keeps the default because the test is strict.
                                If Looks(N).Z > Looks(IVal).BE.HiBndZ(N) Then
                                    thisry = StringTable.ReadString(1119628)
                                End If
                            Else
                                ' This mirrors the upper test. With LoBndZ(N) = -2.8, Z = -3.0
                                ' crosses and Z = -2.8 does not.
                                If Looks(N).Z < Looks(IVal).BE.LoBndZ(N) Then
                                    thisry = StringTable.ReadString(1119628)
                                End If
                            End If
                        End If
                        ' The decision goes in slot 4, after the information fraction in slot 3,
                        ' and is printed last.
                        _rowValues(4) = thisry
                        ' Looks after W are blanked in the observed and decision columns. Their
                        ' bounds, time and information fraction are still printed.
                        If W < N Then
                            _rowValues(1) = ""
                            _rowValues(4) = ""
                        End If
                        ' The time of look N from Looks(W) goes in slot 8, beyond the other slots
                        ' a design 1 row fills. It reaches its print position only through the
                        ' argument order of AppendValues.
                        _rowValues(8) = ListSamples.FormatNumberValue(Looks(IVal).TimeVal(N), _defaultText)
                        ' The print order differs from the slot numbers: time (slot 8) is printed
                        ' before the information fraction (slot 3).
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(8), 0, _rowValues(3), 0, _rowValues(4), 0, _reportState, "", 0)
                    ' Designs 2 and 3 show two bounds per row, one from BE and one from BH. The
                    ' information fraction therefore moves to slot 4 and the decision to slot 5.
                    Case 2, 3
                        IVal = W
                        _rowValues(0) = N.ToString
                        If Looks(0).GSDesign = 2 Then
                            ' This is the same forcing as in the heading. Both must agree, or the
                            ' column labels and the row values would use different tails.
                            Looks(0).AlternativeHypo = 2
                        End If
                        ' The observed p uses |Z|, so unlike design 1 it does not depend on the
                        ' direction and needs no branch on AlternativeHypo.
                        If Looks(IVal).Z <> -1.7E+308 Then
                            If Looks(N).Z = -1.7E+308 Then
                                _rowValues(1) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                            Else
                                ' Designs 2 and 3 use |Z|, so the observed p is 1 - NormalCdf(|Z|)
                                ' in either direction. Z = -2 and Z = 2 both give about 0.0228.
                                _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(N).Z)), _outputFilePath)
                            End If
                        End If
                        ' The BE bound is converted with the tail of the chosen direction and the
                        ' BH bound with the opposite tail. For AlternativeHypo = 2, BE.HiBndZ uses
                        ' 1 - NormalCdf and BH.LoBndZ uses NormalCdf.
                        If Looks(0).AlternativeHypo = 2 Then
                            ' In the upper direction, BE.HiBndZ = 2.5 prints about 0.0062 in slot
                            ' 2.
                            prformat = Looks(IVal).BE.HiBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            ' BH.LoBndZ is converted with the lower tail, so a bound of -0.5
                            ' prints NormalCdf(-0.5), about 0.3085, in slot 3.
                            prformat = Looks(IVal).BH.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                        Else
                            ' The lower direction swaps the roles: BE.LoBndZ uses the lower tail
                            ' and BH.HiBndZ the upper tail.
                            prformat = Looks(IVal).BE.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            ' A BH.HiBndZ of 0.5 prints 1 - 0.6915, about 0.3085, so mirrored
                            ' bounds in the two directions print the same value.
                            prformat = Looks(IVal).BH.HiBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                        End If
                        ' The information fraction and Ending prefix are the same as in design 1,
                        ' shifted one slot because slot 3 now holds the BH bound.
                        _rowValues(4) = Ending + ListSamples.FormatNumberValue(Looks(IVal).InfoPropsAct(N), _propsActSuffix)
                        thisry = StringTable.ReadString(1119611)
                        ' The decision tests below compare the signed Z, not |Z| as the observed p
                        ' above does, so Z = -3 and Z = 3 can get different texts.
                        If Looks(N).Z = -1.7E+308 Then
                            thisry = ""
                        Else
                            If Looks(0).AlternativeHypo = 2 Then
                                ' BE is tested before BH, so if Z lies beyond both, the BE text
                                ' wins.
                                If Looks(N).Z > Looks(IVal).BE.HiBndZ(N) Then
                                    ' With BE.HiBndZ = 2.5 and BH.LoBndZ = 0, Z = 3 gives the BE
                                    ' text, Z = -0.3 gives the BH text, and Z = 1 keeps the
                                    ' default.
                                    thisry = StringTable.ReadString(1119679)
                                ElseIf Looks(N).Z < Looks(IVal).BH.LoBndZ(N) Then
                                    thisry = StringTable.ReadString(1119716)
                                End If
                            Else
                                ' In the lower direction BE.LoBndZ is tested first with <, then
                                ' BH.HiBndZ with >, and the same two texts are reused.
                                If Looks(N).Z < Looks(IVal).BE.LoBndZ(N) Then
                                    thisry = StringTable.ReadString(1119679)
                                ElseIf Looks(N).Z > Looks(IVal).BH.HiBndZ(N) Then
                                    thisry = StringTable.ReadString(1119716)
                                End If
                            End If
                        End If
                        ' For looks after W, designs 2 and 3 blank slots 1 and 5, the observed p
                        ' and the decision, and leave the BE and BH bound cells filled.
                        _rowValues(5) = thisry
                        If W < N Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If
                        ' The time again goes in slot 8 and is placed before the information
                        ' fraction only by the AppendValues argument order.
                        _rowValues(8) = ListSamples.FormatNumberValue(Looks(IVal).TimeVal(N), _defaultText)
                        ' Time (slot 8) is printed before the information fraction (slot 4),
                        ' followed by the decision.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, _reportState, "", 0)
                    ' Design 4 keeps the sign of Z in the observed p, like design 1 and unlike
                    ' designs 2 and 3, and pairs BE with BFE instead of BH.
                    Case 4
                        IVal = W
                        _rowValues(0) = N.ToString
                        If Looks(0).AlternativeHypo = 2 Then
                            If Looks(IVal).Z <> -1.7E+308 Then
                                If Looks(N).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                                Else
                                    ' Because the sign is kept, Z = -1 prints 1 - 0.1587, about
                                    ' 0.8413, where designs 2 and 3 would print about 0.1587.
                                    _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(N).Z), _outputFilePath)
                                End If
                            End If
                            ' Slot 2 holds the BE bound as a tail probability and slot 3 holds the
                            ' BFE bound.
                            prformat = Looks(IVal).BE.HiBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            ' The BFE bound is converted with the same tail as the BE bound beside
                            ' it, not by its Lo or Hi name, so here BFE.LoBndZ uses 1 - NormalCdf.
                            prformat = Looks(IVal).BFE.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                ' A BFE.LoBndZ of 0.5 prints 1 - 0.6915, about 0.3085.
                                _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                        Else
                            If Looks(IVal).Z <> -1.7E+308 Then
                                If Looks(N).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                                Else
                                    ' In the lower direction, Z = 1 prints NormalCdf(1), about
                                    ' 0.8413.
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(N).Z), _outputFilePath)
                                End If
                            End If
                            prformat = Looks(IVal).BE.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            ' Here BFE.HiBndZ takes the lower tail to match BE.LoBndZ in slot 2,
                            ' so a bound of -0.5 prints about 0.3085.
                            prformat = Looks(IVal).BFE.HiBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                        End If
                        ' The information fraction with any Ending prefix goes in slot 4, as in
                        ' designs 2 and 3.
                        _rowValues(4) = Ending + ListSamples.FormatNumberValue(Looks(IVal).InfoPropsAct(N), _propsActSuffix)
                        outstring = StringTable.ReadString(1119611)
                        ' The missing-Z check runs before any bound comparison, so a look whose Z
                        ' carries the marker shows no decision text at all.
                        If Looks(N).Z = -1.7E+308 Then
                            outstring = ""
                        Else
                            If Looks(0).AlternativeHypo = 2 Then
                                ' BE is tested before BFE, so if Z lies beyond both, the first
                                ' text is used.
                                If Looks(N).Z > Looks(IVal).BE.HiBndZ(N) Then
                                    ' With BE.HiBndZ = 2.5 and BFE.LoBndZ = 0.2, Z = 3 takes the
                                    ' first text, Z = 0.1 the second, and Z = 1 keeps the default.
                                    outstring = StringTable.ReadString(1119753)
                                ElseIf Looks(N).Z < Looks(IVal).BFE.LoBndZ(N) Then
                                    outstring = StringTable.ReadString(1119786)
                                End If
                            Else
                                ' In the lower direction, a Z below BE.LoBndZ takes the first text
                                ' and a Z above BFE.HiBndZ takes the second.
                                If Looks(N).Z < Looks(IVal).BE.LoBndZ(N) Then
                                    outstring = StringTable.ReadString(1119753)
                                ElseIf Looks(N).Z > Looks(IVal).BFE.HiBndZ(N) Then
                                    outstring = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                        _rowValues(5) = outstring
                        ' As in designs 2 and 3, slots 1 and 5 are blanked for looks after W, and
                        ' both bound cells stay filled.
                        If W < N Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If
                        _rowValues(8) = ListSamples.FormatNumberValue(Looks(IVal).TimeVal(N), _defaultText)
                        ' The print order matches designs 2 and 3: look, observed p, the two bound
                        ' cells, time, information fraction with any Ending prefix, then the
                        ' decision.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, _reportState, "", 0)
                    Case 5, 6
                        ' Two statements share this line. IVal is set before any slot that reads
                        ' Looks(IVal).
                        IVal = W : _rowValues(0) = N.ToString
                        If Looks(0).GSDesign = 5 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        ' There are two column groups. Slots 1 to 3 use one tail and slots 4 to 6
                        ' use the opposite tail. Each bound takes the tail of its group whatever
                        ' its Lo or Hi name. So with AlternativeHypo = 2, BFE.LoBndZ uses 1 -
                        ' NormalCdf and BFH.HiBndZ uses NormalCdf.
                        If Looks(0).AlternativeHypo = 2 Then
                            ' Both observed cells, slots 1 and 4, are gated on Looks(IVal).Z just
                            ' like the single observed cell of the other designs, so a missing Z
                            ' on look W leaves both unset.
                            If Looks(IVal).Z <> -1.7E+308 Then
                                If Looks(N).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                                Else
                                    ' Z = -2 and Z = 2 both print about 0.0228 here, since the
                                    ' absolute value is taken.
                                    _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(N).Z)), _outputFilePath)
                                End If
                            End If
                            prformat = Looks(IVal).BE.HiBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            ' Slot 3 takes the BFE bound. With BFE.LoBndZ = 0.5 it prints about
                            ' 0.3085.
                            prformat = Looks(IVal).BFE.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            ' The second observed value is the complement of the first,
                            ' NormalCdf(|Z|) against 1 - NormalCdf(|Z|). For Z = 2 they print
                            ' about 0.9772 and 0.0228, and the two always sum to 1.
                            If Looks(IVal).Z <> -1.7E+308 Then
                                If Looks(N).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(Looks(N).Z)), _outputFilePath)
                                End If
                            End If
                            ' In the second column group with the lower tail, BH.LoBndZ = -2.5
                            ' prints NormalCdf(-2.5), about 0.0062.
                            prformat = Looks(IVal).BH.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            ' BFH.HiBndZ = 1.0 prints NormalCdf(1.0), about 0.8413, in slot 6.
                            prformat = Looks(IVal).BFH.HiBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                        Else
                            ' The lower direction swaps which observed cell gets which tail. For Z
                            ' = 2, slot 1 prints about 0.9772 and slot 4 about 0.0228, the reverse
                            ' of the upper direction.
                            If Looks(IVal).Z <> -1.7E+308 Then
                                If Looks(N).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(Looks(N).Z)), _outputFilePath)
                                End If
                            End If
                            prformat = Looks(IVal).BE.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                ' In the lower direction, BE.LoBndZ = -2.5 prints about 0.0062 in
                                ' slot 2.
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            prformat = Looks(IVal).BFE.HiBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            ' The second observed cell takes the upper tail here, so slots 1 and 4
                            ' still sum to 1 in this direction.
                            If Looks(IVal).Z <> -1.7E+308 Then
                                If Looks(N).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(N).Z)), _outputFilePath)
                                End If
                            End If
                            ' BH.HiBndZ = 2.5 prints 1 - 0.9938, about 0.0062, in slot 5.
                            prformat = Looks(IVal).BH.HiBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            ' BFH.LoBndZ = -1.0 prints 1 - 0.1587, about 0.8413, in slot 6, the
                            ' same as BFH.HiBndZ = 1.0 prints in the upper direction.
                            prformat = Looks(IVal).BFH.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                        End If
                        ' The information fraction moves to slot 7 because slots 1 to 6 hold the
                        ' two groups of three cells.
                        _rowValues(7) = Ending + ListSamples.FormatNumberValue(Looks(IVal).InfoPropsAct(N), _propsActSuffix)
                        outstring = StringTable.ReadString(1119611)
                        ' A missing Z empties the decision before any of the nested bound tests
                        ' run.
                        If Looks(N).Z = -1.7E+308 Then
                            outstring = ""
                        Else
                            If Looks(0).AlternativeHypo = 2 Then
                                ' The decision is picked by nested tests whose order matters. The
                                ' outer test finds the first bound Z has passed, in the order BFH,
                                ' BFE, BH, BE. Only the first two outer cases then check a second
                                ' bound. There are seven possible texts besides the default, and
                                ' when Z is past several bounds the branch order decides which
                                ' text is shown.
                                If Looks(N).Z > Looks(IVal).BFH.HiBndZ(N) Then
                                    ' Example with BFH.HiBndZ = 0.5, BE.HiBndZ = 2.5, BFE.LoBndZ =
                                    ' 1.0 and BH.LoBndZ = -1.0. Z = 3 takes the 1132169 text, Z =
                                    ' 0.8 the 1132200 text and Z = 1.5 the 1132231 text. Z = -2
                                    ' takes the 1132258 text and Z = 0 the 1132289 text.
                                    If Looks(N).Z > Looks(IVal).BE.HiBndZ(N) Then
                                        outstring = StringTable.ReadString(1132169)
                                    ElseIf Looks(N).Z < Looks(IVal).BFE.LoBndZ(N) Then
                                        outstring = StringTable.ReadString(1132200)
                                    Else
                                        outstring = StringTable.ReadString(1132231)
                                    End If
                                ElseIf Looks(N).Z < Looks(IVal).BFE.LoBndZ(N) Then
                                    ' Reached when Z is at or below BFH.HiBndZ and below
                                    ' BFE.LoBndZ. The BH test then splits this case into two
                                    ' texts.
                                    If Looks(N).Z < Looks(IVal).BH.LoBndZ(N) Then
                                        outstring = StringTable.ReadString(1132258)
                                    Else
                                        outstring = StringTable.ReadString(1132289)
                                    End If
                                ElseIf Looks(N).Z < Looks(IVal).BH.LoBndZ(N) Then
                                    ' Reached only when BFE.LoBndZ <= Z <= BFH.HiBndZ. With the
                                    ' example numbers above, every Z is caught by the first two
                                    ' outer tests, so this branch, the next one and the default
                                    ' text are used only when BFE.LoBndZ is not above BFH.HiBndZ.
                                    outstring = StringTable.ReadString(1132316)
                                ElseIf Looks(N).Z > Looks(IVal).BE.HiBndZ(N) Then
                                    ' The BE test comes last, so a Z beyond BE.HiBndZ gets this
                                    ' text only when it was not already beyond BFH.HiBndZ, which
                                    ' is checked first.
                                    outstring = StringTable.ReadString(1132343)
                                End If
                            Else
                                ' This mirrors the block above with every Lo and Hi swapped and
                                ' every comparison reversed, and it reuses the same texts.
                                If Looks(N).Z < Looks(IVal).BFH.LoBndZ(N) Then
                                    ' Mirror example with BFH.LoBndZ = -0.5, BE.LoBndZ = -2.5,
                                    ' BFE.HiBndZ = -1.0 and BH.HiBndZ = 1.0: Z = -3 gives the same
                                    ' text that Z = 3 gives in the upper example.
                                    If Looks(N).Z < Looks(IVal).BE.LoBndZ(N) Then
                                        outstring = StringTable.ReadString(1132169)
                                    ElseIf Looks(N).Z > Looks(IVal).BFE.HiBndZ(N) Then
                                        outstring = StringTable.ReadString(1132200)
                                    Else
                                        outstring = StringTable.ReadString(1132231)
                                    End If
                                ElseIf Looks(N).Z > Looks(IVal).BFE.HiBndZ(N) Then
                                    If Looks(N).Z > Looks(IVal).BH.HiBndZ(N) Then
                                        outstring = StringTable.ReadString(1132258)
                                    Else
                                        outstring = StringTable.ReadString(1132289)
                                    End If
                                ElseIf Looks(N).Z > Looks(IVal).BH.HiBndZ(N) Then
                                    outstring = StringTable.ReadString(1132316)
                                ElseIf Looks(N).Z < Looks(IVal).BE.LoBndZ(N) Then
                                    outstring = StringTable.ReadString(1132343)
                                End If
                            End If
                        End If
                        ' Slot 8 holds the decision here, whereas in designs 1 to 4 and 7 it holds
                        ' the time, so the time moves to slot 9 below.
                        _rowValues(8) = outstring
                        ' Slots 1, 4 and 8 hold the observed values and the decision, so only
                        ' these are blanked for looks after W.
                        If W < N Then
                            _rowValues(1) = ""
                            _rowValues(4) = ""
                            _rowValues(8) = ""
                        End If
                        ' The time of look N from Looks(W) goes in slot 9 and is printed before
                        ' the information fraction in slot 7.
                        _rowValues(9) = ListSamples.FormatNumberValue(Looks(IVal).TimeVal(N), _defaultText)
                        ' Print order is the look number, slots 1 to 6, time (9), information
                        ' fraction (7) and then the decision (8).
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(9), 0, _rowValues(7), 0, _rowValues(8), 0, _reportState, "", 0)
                    ' Rows here are built exactly as for design 4.
                    Case 7
                        IVal = W
                        _rowValues(0) = N.ToString
                        ' Design 7 uses the same tail rules as design 4: signed Z for the observed
                        ' p, with BE and BFE converted using the tail of the chosen direction.
                        If Looks(0).AlternativeHypo = 2 Then
                            If Looks(IVal).Z <> -1.7E+308 Then
                                If Looks(N).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(N).Z), _outputFilePath)
                                End If
                            End If
                            prformat = Looks(IVal).BE.HiBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            prformat = Looks(IVal).BFE.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                        Else
                            If Looks(IVal).Z <> -1.7E+308 Then
                                If Looks(N).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(N).Z), _outputFilePath)
                                End If
                            End If
                            prformat = Looks(IVal).BE.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            prformat = Looks(IVal).BFE.HiBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                        End If
                        _rowValues(4) = Ending + ListSamples.FormatNumberValue(Looks(IVal).InfoPropsAct(N), _propsActSuffix)
                        ' Design 7 reuses design 4's two decision texts and its order of testing
                        ' BE before BFE.
                        outstring = StringTable.ReadString(1119611)
                        If Looks(N).Z = -1.7E+308 Then
                            outstring = ""
                        Else
                            If Looks(0).AlternativeHypo = 2 Then
                                If Looks(N).Z > Looks(IVal).BE.HiBndZ(N) Then
                                    outstring = StringTable.ReadString(1119753)
                                ElseIf Looks(N).Z < Looks(IVal).BFE.LoBndZ(N) Then
                                    outstring = StringTable.ReadString(1119786)
                                End If
                            Else
                                If Looks(N).Z < Looks(IVal).BE.LoBndZ(N) Then
                                    outstring = StringTable.ReadString(1119753)
                                ElseIf Looks(N).Z > Looks(IVal).BFE.HiBndZ(N) Then
                                    outstring = StringTable.ReadString(1119786)
                                End If
                            End If
                        End If
                        _rowValues(5) = outstring
                        If W < N Then
                            _rowValues(1) = ""
                            _rowValues(5) = ""
                        End If
                        _rowValues(8) = ListSamples.FormatNumberValue(Looks(IVal).TimeVal(N), _defaultText)
                        ' The print order is the same as designs 2, 3 and 4, so the seven cells
                        ' line up with the seven lower heading cells set for design 7.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, _reportState, "", 0)
                    ' Rows here are built exactly as for designs 5 and 6, except that design 8
                    ' forces the upper direction.
                    Case 8, 9
                        IVal = W
                        _rowValues(0) = N.ToString
                        ' Forcing the value again here keeps the rows in step with the design 8
                        ' heading, which set the same value.
                        If Looks(0).GSDesign = 8 Then
                            Looks(0).AlternativeHypo = 2
                        End If
                        ' From here the row matches designs 5 and 6 cell for cell, including the
                        ' two observed cells taken from |Z| in opposite tails.
                        If Looks(0).AlternativeHypo = 2 Then
                            If Looks(IVal).Z <> -1.7E+308 Then
                                If Looks(N).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(N).Z)), _outputFilePath)
                                End If
                            End If
                            prformat = Looks(IVal).BE.HiBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            prformat = Looks(IVal).BFE.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            If Looks(IVal).Z <> -1.7E+308 Then
                                If Looks(N).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(Looks(N).Z)), _outputFilePath)
                                End If
                            End If
                            prformat = Looks(IVal).BH.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            prformat = Looks(IVal).BFH.HiBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                        Else
                            If Looks(IVal).Z <> -1.7E+308 Then
                                If Looks(N).Z = -1.7E+308 Then
                                    _rowValues(1) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                                Else
                                    _rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(Looks(N).Z)), _outputFilePath)
                                End If
                            End If
                            prformat = Looks(IVal).BE.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            prformat = Looks(IVal).BFE.HiBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            If Looks(IVal).Z <> -1.7E+308 Then
                                If Looks(N).Z = -1.7E+308 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(Looks(N).Z, _errorMessage)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(N).Z)), _outputFilePath)
                                End If
                            End If
                            prformat = Looks(IVal).BH.HiBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                            prformat = Looks(IVal).BFH.LoBndZ(N)
                            If prformat = MissingValue Or prformat = -MissingValue Then
                                _rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _unitText)
                            Else
                                _rowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(prformat), _outputFilePath)
                            End If
                        End If
                        _rowValues(7) = Ending + ListSamples.FormatNumberValue(Looks(IVal).InfoPropsAct(N), _propsActSuffix)
                        outstring = StringTable.ReadString(1119611)
                        ' A missing Z clears the decision, and for looks after W the cell is
                        ' blanked again below.
                        If Looks(N).Z = -1.7E+308 Then
                            outstring = ""
                        Else
                            If Looks(0).AlternativeHypo = 2 Then
                                ' The nested order is the same as for designs 5 and 6, so the
                                ' example numbers given there trace the same way here.
                                If Looks(N).Z > Looks(IVal).BFH.HiBndZ(N) Then
                                    If Looks(N).Z > Looks(IVal).BE.HiBndZ(N) Then
                                        outstring = StringTable.ReadString(1132169)
                                    ElseIf Looks(N).Z < Looks(IVal).BFE.LoBndZ(N) Then
                                        outstring = StringTable.ReadString(1132200)
                                    Else
                                        outstring = StringTable.ReadString(1132231)
                                    End If
                                ElseIf Looks(N).Z < Looks(IVal).BFE.LoBndZ(N) Then
                                    If Looks(N).Z < Looks(IVal).BH.LoBndZ(N) Then
                                        outstring = StringTable.ReadString(1132258)
                                    Else
                                        outstring = StringTable.ReadString(1132289)
                                    End If
                                ElseIf Looks(N).Z < Looks(IVal).BH.LoBndZ(N) Then
                                    outstring = StringTable.ReadString(1132316)
                                ElseIf Looks(N).Z > Looks(IVal).BE.HiBndZ(N) Then
                                    outstring = StringTable.ReadString(1132343)
                                End If
                            Else
                                If Looks(N).Z < Looks(IVal).BFH.LoBndZ(N) Then
                                    If Looks(N).Z < Looks(IVal).BE.LoBndZ(N) Then
                                        outstring = StringTable.ReadString(1132169)
                                    ElseIf Looks(N).Z > Looks(IVal).BFE.HiBndZ(N) Then
                                        outstring = StringTable.ReadString(1132200)
                                    Else
                                        outstring = StringTable.ReadString(1132231)
                                    End If
                                ElseIf Looks(N).Z > Looks(IVal).BFE.HiBndZ(N) Then
                                    If Looks(N).Z > Looks(IVal).BH.HiBndZ(N) Then
                                        outstring = StringTable.ReadString(1132258)
                                    Else
                                        outstring = StringTable.ReadString(1132289)
                                    End If
                                ElseIf Looks(N).Z > Looks(IVal).BH.HiBndZ(N) Then
                                    outstring = StringTable.ReadString(1132316)
                                ElseIf Looks(N).Z < Looks(IVal).BE.LoBndZ(N) Then
                                    outstring = StringTable.ReadString(1132343)
                                End If
                            End If
                        End If
                        _rowValues(8) = outstring
                        ' Only the two observed cells and the decision are blanked. The six bound
                        ' cells, time and information fraction stay filled for looks after W.
                        If W < N Then
                            _rowValues(1) = ""
                            _rowValues(4) = ""
                            _rowValues(8) = ""
                        End If
                        _rowValues(9) = ListSamples.FormatNumberValue(Looks(IVal).TimeVal(N), _defaultText)
                        ' Ten cells in the same order as designs 5 and 6, matching the ten-cell
                        ' lower heading line set for designs 8 and 9.
                        AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(9), 0, _rowValues(7), 0, _rowValues(8), 0, _reportState, "", 0)
                End Select
            Next N
            ' The ratio note is written only for the final look, and only when NumLooks equals
            ' InterimStageCount.
            If W = NumLooks And NumLooks = InterimStageCount Then
                ' outstring is reused for the note text, replacing any decision text a row left in
                ' it. The note is issued as footer text after all rows.
                outstring = StringTable.ReadString(1120034)
                ' This divides Looks(NumLooks).InfoVal(NumLooks) by Looks(0).InfoVal(NumLooks), so
                ' 120 over 100 prints 1.2.
                AutoReportModule.AddFooterText(outstring + ListSamples.FormatNumberValue(Looks(NumLooks).InfoVal(NumLooks) / Looks(0).InfoVal(NumLooks), _propsActSuffix) + StringTable.ReadString(201514), 0, _reportState, 0)
            End If
            ' This is applied once, after every row and the note have been appended.
            AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
        End Sub

    End Class
End Namespace
