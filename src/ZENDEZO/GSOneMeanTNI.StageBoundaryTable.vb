' Writes one stage's report table for a sequential test with interim looks, one row per planned
' look. It uses the shared _looks array, the RowValues member and _reportContext. A title, summary
' lines and column headings picked by GSDesign come first. Then each look's row is filled and
' passed to AppendValues. A row holds a Student t p-value for the look's statistic, normal tail
' areas of the stored z boundaries, the information fraction and a decision label. The label comes
' from comparing the statistic with boundaries converted to the t scale. Looks after the current
' stage keep only planned values, and a closing note and a layout step finish the block.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI

    ''' <summary>
    ''' Writes the boundary table for stage GSN. _looks(0) supplies design-wide settings: GSDesign,
    ''' AlternativeHypo, the planning values and the information used in the closing note.
    ''' _looks(GSN) supplies the per-look arrays for this stage, indexed by look n. _looks(n).Z is
    ''' the statistic for look n, so _looks needs at least _lookCount + 1 entries. DevSubstep is
    ''' always reset on entry. It returns _lookCount in table mode and 0 otherwise.
    ''' </summary>
    Private Sub WriteBoundaryTable2(ByVal GSN As Integer, ByRef DevSubstep As Integer)

        Dim startpoint As Integer
        ' A new ruler is created on each call, and one design branch below fills and applies it.
        ' Tab positions set for one design are therefore not carried into this ruler by a later
        ' call.
        Dim tmprul As New Reporting2.RulerType
        Dim tmpstr As String
        Dim tmpint() As Integer
        Dim n As Integer
        ' Holds the boundary being formatted, so the missing-value test and the tail-area call
        ' that follows both read the same value.
        Dim tmpd1 As Double
        ' Each design group has its own decision variable. Each is set to the default label at the
        ' start of every row's decision step, so none keeps a label from the previous look.
        Dim decision1 As String
        Dim decision2 As String
        Dim decision3 As String
        Dim decision4 As String
        Dim decision5 As String
        Dim decision6 As String
        Dim colcnt As Integer

        ' Only OutputMode 0 produces the table. Any other mode writes the title and one message
        ' line. The layout call at the end runs in both cases.
        If OutputMode = 0 Then
            DevSubstep = 0
            startpoint = 0
            ' Entry 0 of this stage's cumulative lower spending sits before look 1. It is set to
            ' zero on every table pass, before any row is written.
            _looks(GSN).BE.LoSpentCum(0) = 0
            tmpint = New Integer() {0}

            ' Rows cover every planned look, not only those up to GSN, so future looks still show
            ' their planned boundaries. If _lookCount is below 1, the body never runs and table
            ' mode writes no title, headings or rows, and DevSubstep stays 0. The closing note
            ' after the loop can still be added if its own condition holds.
            For n = 1 To _lookCount
                ' The heading block runs on the first iteration only. startpoint becomes 1 here
                ' and DevSubstep is incremented below, so neither condition holds from n = 2 on.
                ' Headings therefore appear once per call, above row 1.
                If DevSubstep = 0 Or startpoint = 0 Then
                    startpoint = 1

                    ' The stage number is appended straight after the looked-up text, so any
                    ' separating space must come from the string table entry. The non-table branch
                    ' builds its title the same way.
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & GSN.ToString, 0, _reportContext)
                    ' Maximum information is read from this stage's InfoMaxVal at index GSN. The
                    ' hypothesis text, design mean and margin come from _looks(0).
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(GSN).InfoMaxVal(GSN), MaxValFormat), 0, _reportContext, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _reportContext, 3)
                    ' The design mean goes through its own ToString rather than
                    ' ListSamples.FormatNumberValue, so none of the report's number formats
                    ' applies to it.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Mean2Design.ToString(), 0, _reportContext, 3)
                    ' NIM is passed as it stands, with no formatting call around it.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _reportContext, 3)

                    ' Inside the once-only heading block, so the binding rules are added a single
                    ' time per table. They come after the summary lines and before the footer text
                    ' and rulers.
                    PlotFrameLayout.AddBindingRules(_looks(0), _reportContext)

                    ' The footer text is registered before any row is written. The closing note
                    ' after the loop is added through the same call once all rows are out.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _reportContext, 0)

                    ' Only GSDesign values 1 to 9 have a branch. Any other value writes no ruler
                    ' or headings here. The row Select below has no other case either, so such a
                    ' value also gives no rows, though DevSubstep still counts every look.
                    Select Case _looks(0).GSDesign
                        Case 1
                            ' Design 1 writes five cells per row: look, p-value, one boundary
                            ' probability, information fraction and decision. The ruler and
                            ' headings must match the AppendValues call for design 1 below.
                            AutoReportModule.SetTabs(tmprul, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(tmprul, _reportContext)
                            ' First heading line. Its empty leading cell leaves the look-number
                            ' column blank above the second line.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _reportContext)
                            ' Five texts, one over each cell written per design 1 row: look
                            ' number, p-value, boundary level, information fraction and decision.
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)
                        Case 2, 3
                            ' Designs 2, 5 and 8 force AlternativeHypo to 2 on the shared
                            ' _looks(0). This must happen before the headings and row branches
                            ' read it. The change outlasts this call for every other reader of
                            ' _looks(0). Designs 3, 6 and 9 keep the direction set elsewhere.
                            If _looks(0).GSDesign = 2 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' This first heading line is written before the nine-stop ruler is set
                            ' and applied just below. It is laid out with whatever ruler the
                            ' report context already holds.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            ' Designs 2, 3, 4 and 7 write six cells per row. They share this
                            ' nine-stop ruler, and the headings must match their AppendValues
                            ' calls.
                            AutoReportModule.SetNineTabs(tmprul, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(tmprul, _reportContext)
                            ' Six texts, one over each row cell: look number, p-value, two
                            ' boundary levels, information fraction and decision.
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)
                        Case 4
                            ' Design 4 shares the first heading line and the ruler of designs 2
                            ' and 3. Only the two boundary headings on the second line differ,
                            ' matching its BE and BFE columns.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            AutoReportModule.SetNineTabs(tmprul, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(tmprul, _reportContext)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)
                        Case 5, 6
                            If _looks(0).GSDesign = 5 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' The two group headings trade places when AlternativeHypo is not 2.
                            ' The rows below swap tails between their first and second groups.
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _reportContext)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _reportContext)
                            End If
                            ' Both group lines are written before SetNineTabs, so only the third
                            ' heading line below is laid out on the nine-stop ruler.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(301191), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            ' These stops sit closer together than the ruler for designs 2 to 4 so
                            ' that nine cells fit. Designs 8 and 9 set the identical ruler.
                            AutoReportModule.SetNineTabs(tmprul, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                            AutoReportModule.ApplyRulerJustifications(tmprul, _reportContext)
                            ' Nine headings match the nine cells written per row in designs 5, 6,
                            ' 8 and 9.
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)
                        ' Design 7's headings and ruler are identical to design 4's, as are its
                        ' rows below. An edit to one layout needs the same edit in the other to
                        ' keep them alike.
                        Case 7
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            AutoReportModule.SetNineTabs(tmprul, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                            AutoReportModule.ApplyRulerJustifications(tmprul, _reportContext)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)
                        ' Designs 8 and 9 repeat the heading code of designs 5 and 6 exactly, with
                        ' design 8 forcing the direction as design 5 does.
                        Case 8, 9
                            If _looks(0).GSDesign = 8 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            If _looks(0).AlternativeHypo = 2 Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _reportContext)
                            Else
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _reportContext)
                            End If
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(301191), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _reportContext)
                            AutoReportModule.SetNineTabs(tmprul, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
                            AutoReportModule.ApplyRulerJustifications(tmprul, _reportContext)
                            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportContext)
                    End Select
                End If

                ' The count happens after the heading check and before the row is built, so while
                ' row n is being filled DevSubstep equals n.
                DevSubstep = DevSubstep + 1

                ' The marker goes before the information fraction only on the last row of the last
                ' stage. It also requires the planned number of looks to equal FinalGroup;
                ' otherwise every row gets an empty prefix.
                If GSN = _lookCount And n = _lookCount And _lookCount = FinalGroup Then
                    ' tmpstr is recomputed on every row, so the marker cannot spill onto other
                    ' rows. It is put in front of whichever index holds the information fraction
                    ' in the chosen design: 3, 4 or 7.
                    tmpstr = StringTable.ReadString(195739)
                Else
                    tmpstr = ""
                End If

                ' ReDim without Preserve gives fresh Nothing entries for every row. A cell this
                ' row leaves unset cannot carry over the previous look's value. Twenty-one slots
                ' cover the widest layout, which uses indexes 0 to 8.
                ReDim RowValues(20)
                ' The row layout is chosen by the same GSDesign value as the headings. Each case
                ' here must write as many cells as its heading case set up, in the same order.
                Select Case _looks(0).GSDesign
                    Case 1
                        ' Inside this block the dotted members (.Z, .df, .BE, .InfoPropsAct and
                        ' the rest) belong to the current stage GSN, while _looks(n).Z is look n's
                        ' own statistic. Boundaries, degrees of freedom and information fractions
                        ' are read from this stage's arrays at index n, and each row's statistic
                        ' comes from a different entry.
                        With _looks(GSN)
                            RowValues(0) = n.ToString
                            ' The direction test is a two-way split. AlternativeHypo = 2 uses
                            ' upper-tail p-values and Hi boundaries. Every other value, not one
                            ' specific code, takes the Else branch with lower tails and Lo
                            ' boundaries.
                            If _looks(0).AlternativeHypo = 2 Then
                                ' Two sentinels are in play. -1.7E+308 in Z marks a look with no
                                ' observed statistic. When the current stage (GSN) has none, the
                                ' p-value cell stays Nothing from the ReDim. When only look n has
                                ' none, the sentinel itself is formatted with _footerText. Any
                                ' code writing Z must use exactly this value.
                                If .Z <> -1.7E+308 Then
                                    If _looks(n).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                    Else
                                        ' Upper-tail p-value from Student's t. The df comes from
                                        ' the current stage's array at index n, not from
                                        ' _looks(n). Example: t = 2.0 with 20 df gives about
                                        ' 0.030.
                                        RowValues(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.StudentTCdf(_looks(n).Z, .df(n)), _groupName)
                                    End If
                                End If
                                ' Design 1 reports only the BE boundary set. Its Hi array is used
                                ' for this direction and its Lo array for the other.
                                tmpd1 = .BE.HiBndZ(n)
                                ' A boundary equal to plus or minus _missingValue is absent at
                                ' this look. Its cell is filled by formatting the Z sentinel with
                                ' _warningMessage. Taking a tail area of the placeholder would
                                ' instead print roughly 0 or 1 as if it were a real level.
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    ' Nominal one-sided level of the upper boundary. HiBndZ = 1.96
                                    ' shows 1 - Φ(1.96), about 0.025. Lower boundaries use Φ(z)
                                    ' directly, so LoBndZ = -1.96 also shows about 0.025. These
                                    ' use the normal CDF, unlike the t-based p-value.
                                    RowValues(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                            Else
                                ' Guarded by the current stage's Z exactly as in the upper branch.
                                ' A stage with no statistic leaves the p-value cell Nothing
                                ' whichever direction is set.
                                If .Z <> -1.7E+308 Then
                                    If _looks(n).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                    Else
                                        ' Lower-tail p-value, the t CDF itself. Example: t = -2.0
                                        ' with 20 df gives about 0.030, the mirror of the
                                        ' upper-tail case.
                                        RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(n).Z, .df(n)), _groupName)
                                    End If
                                End If
                                ' Other direction: the p-value is the t CDF itself, and the
                                ' boundary cell is Φ(LoBndZ).
                                tmpd1 = .BE.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                            End If
                            ' This stage's information fraction at look n, with the marker in
                            ' tmpstr in front of it. It is written for every look, including those
                            ' after GSN, so the planned schedule stays visible.
                            RowValues(3) = tmpstr & ListSamples.FormatNumberValue(.InfoPropsAct(n), PropsActFormat)
                            ' Default label when no converted boundary is crossed. A look with no
                            ' observed statistic gets an empty decision instead.
                            decision1 = StringTable.ReadString(1119611)
                            ' Checked before the direction test, so a missing statistic blanks the
                            ' decision even when all boundaries are present.
                            If _looks(n).Z = -1.7E+308 Then
                                decision1 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' Z is compared on the t scale while boundaries are stored as z
                                ' values, so each boundary is converted with this look's degrees
                                ' of freedom first. The test is strict: a statistic exactly on the
                                ' converted boundary keeps the default label.
                                If _looks(n).Z > ConvertZtoT(.BE.HiBndZ(n), .df(n)) Then
                                    decision1 = StringTable.ReadString(1119628)
                                End If
                            Else
                                ' Lower direction uses strict less-than against the converted
                                ' LoBndZ. Example: if the converted boundary is -2.1, Z = -2.3
                                ' takes the crossing label and Z = -2.1 keeps the default.
                                If _looks(n).Z < ConvertZtoT(.BE.LoBndZ(n), .df(n)) Then
                                    decision1 = StringTable.ReadString(1119628)
                                End If
                            End If
                            ' In design 1 the decision is the fifth and last cell, index 4.
                            RowValues(4) = decision1
                        End With
                        ' Looks after the current stage have no data yet, so their p-value and
                        ' decision are blanked. Boundary probabilities and information fraction
                        ' stay, so the full plan is visible. The values are computed first and
                        ' overwritten here, so this must stay after the With block.
                        If GSN < n Then
                            RowValues(1) = ""
                            RowValues(4) = ""
                        End If
                        ' Five value and format pairs go out in heading order. A cell left Nothing
                        ' by the ReDim is passed as it is. The trailing empty string and zero are
                        ' the same in every design's call.
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, _reportContext, "", 0)
                    Case 2, 3
                        With _looks(GSN)
                            RowValues(0) = n.ToString
                            ' The same forcing as in the heading block, repeated here so it takes
                            ' effect on each row before the direction test a few lines down.
                            If _looks(0).GSDesign = 2 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' This guard and the one inside it sit outside the direction split.
                            ' Designs 2 and 3 therefore compute the p-value once, the same way for
                            ' either direction.
                            If .Z <> -1.7E+308 Then
                                If _looks(n).Z = -1.7E+308 Then
                                    RowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                Else
                                    ' The p-value uses |Z|, so Z = -2.1 and Z = 2.1 give the same
                                    ' cell in either direction. Direction only decides which
                                    ' boundary arrays fill the next two cells and the decision.
                                    RowValues(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(n).Z), .df(n)), _groupName)
                                End If
                            End If
                            ' Upper direction shows BE as an upper-tail area and BH as a
                            ' lower-tail area. Example: BE.HiBndZ = 2.5 gives about 0.0062, and
                            ' BH.LoBndZ = -0.5 gives about 0.31.
                            If _looks(0).AlternativeHypo = 2 Then
                                tmpd1 = .BE.HiBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                                tmpd1 = .BH.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                            Else
                                ' The other direction swaps both the arrays and the tails.
                                ' BE.LoBndZ is shown as Φ(z) and BH.HiBndZ as 1 - Φ(z), so each
                                ' cell stays the area beyond its boundary.
                                tmpd1 = .BE.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                                tmpd1 = .BH.HiBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                            End If

                            ' In six-column layouts the information fraction moves to index 4 and
                            ' the decision to index 5.
                            RowValues(4) = tmpstr & ListSamples.FormatNumberValue(.InfoPropsAct(n), PropsActFormat)
                            decision2 = StringTable.ReadString(1119611)
                            If _looks(n).Z = -1.7E+308 Then
                                decision2 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' BE is tested before BH, so if the statistic crosses both
                                ' converted boundaries the BE label wins. A look with no crossing
                                ' keeps the default label.
                                If _looks(n).Z > ConvertZtoT(.BE.HiBndZ(n), .df(n)) Then
                                    ' Example with converted BE.HiBndZ = 2.3 and BH.LoBndZ = 0.4:
                                    ' Z = 2.5 gets the 1119679 label, Z = 0.1 gets the 1119716
                                    ' label, and Z = 1.0 keeps the default.
                                    decision2 = StringTable.ReadString(1119679)
                                ElseIf _looks(n).Z < ConvertZtoT(.BH.LoBndZ(n), .df(n)) Then
                                    decision2 = StringTable.ReadString(1119716)
                                End If
                            Else
                                ' Mirror of the upper test. A statistic below the converted
                                ' BE.LoBndZ gets the BE label first, and only otherwise is it
                                ' checked against BH.HiBndZ.
                                If _looks(n).Z < ConvertZtoT(.BE.LoBndZ(n), .df(n)) Then
                                    decision2 = StringTable.ReadString(1119679)
                                ElseIf _looks(n).Z > ConvertZtoT(.BH.HiBndZ(n), .df(n)) Then
                                    decision2 = StringTable.ReadString(1119716)
                                End If
                            End If
                            ' The decision is the sixth cell. The blanking just below refers to
                            ' this index and index 1.
                            RowValues(5) = decision2

                        End With
                        ' Only the p-value and the decision are blanked for future looks. Both
                        ' boundary levels and the information fraction stay.
                        If GSN < n Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If
                        ' Six cells in heading order. Designs 4 and 7 use the same call shape.
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, _reportContext, "", 0)
                    Case 4
                        With _looks(GSN)
                            ' Unlike designs 2 and 3, the p-value here is computed inside each
                            ' direction branch from the signed statistic, so its tail follows the
                            ' direction. Example: Z = -2.1 gives a large upper-tail value, not the
                            ' small one design 2 would show.
                            RowValues(0) = n.ToString
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(n).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                    Else
                                        RowValues(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.StudentTCdf(_looks(n).Z, .df(n)), _groupName)
                                    End If
                                End If
                                ' Design 4 pairs BE with BFE instead of BH. The boundary fetch and
                                ' missing-value test follow the same pattern as in the other
                                ' designs.
                                tmpd1 = .BE.HiBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                                ' This cell is the upper-tail area beyond BFE.LoBndZ. For example,
                                ' LoBndZ = 0.5 gives 1 - Φ(0.5), about 0.31.
                                tmpd1 = .BFE.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(n).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                    Else
                                        RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(n).Z, .df(n)), _groupName)
                                    End If
                                End If
                                tmpd1 = .BE.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                                ' BFE.HiBndZ is shown as Φ(z), the lower-tail area. For example,
                                ' BFE.HiBndZ = 0.5 gives about 0.69.
                                tmpd1 = .BFE.HiBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                            End If

                            ' Same position and format for the information fraction as in designs
                            ' 2 and 3.
                            RowValues(4) = tmpstr & ListSamples.FormatNumberValue(.InfoPropsAct(n), PropsActFormat)
                            decision3 = StringTable.ReadString(1119611)
                            If _looks(n).Z = -1.7E+308 Then
                                decision3 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(n).Z > ConvertZtoT(.BE.HiBndZ(n), .df(n)) Then
                                    ' Designs 4 and 7 share this logic. BE is tested first, so a
                                    ' look crossing both BE and BFE gets the BE label.
                                    decision3 = StringTable.ReadString(1119753)
                                ElseIf _looks(n).Z < ConvertZtoT(.BFE.LoBndZ(n), .df(n)) Then
                                    ' Reached only when Z does not exceed the converted BE.HiBndZ.
                                    ' The comparison is strict, so a Z exactly equal to the
                                    ' converted BFE.LoBndZ keeps the default label.
                                    decision3 = StringTable.ReadString(1119786)
                                End If
                            Else
                                ' Lower direction: a statistic under the converted BE.LoBndZ takes
                                ' the BE label. Otherwise one above the converted BFE.HiBndZ takes
                                ' the BFE label, and anything else keeps the default.
                                If _looks(n).Z < ConvertZtoT(.BE.LoBndZ(n), .df(n)) Then
                                    decision3 = StringTable.ReadString(1119753)
                                ElseIf _looks(n).Z > ConvertZtoT(.BFE.HiBndZ(n), .df(n)) Then
                                    decision3 = StringTable.ReadString(1119786)
                                End If
                            End If
                            RowValues(5) = decision3
                        End With
                        ' Same blanking rule as designs 2 and 3, covering only the p-value and the
                        ' decision.
                        If GSN < n Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, _reportContext, "", 0)
                    ' Designs 5 and 6 use all four boundary sets, BE, BFE, BH and BFH, and write
                    ' nine cells per row.
                    Case 5, 6
                        With _looks(GSN)
                            RowValues(0) = n.ToString
                            If _looks(0).GSDesign = 5 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            ' The direction set here decides which tail and which of each boundary
                            ' pair fills every probability column in this row.
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(n).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                    Else
                                        ' Upper-tail t area at |Z|, so the sign of Z does not
                                        ' change the cell. Example: Z = 2.1 or -2.1 with 20 df
                                        ' gives about 0.024.
                                        RowValues(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(n).Z), .df(n)), _groupName)
                                    End If
                                End If
                                tmpd1 = .BE.HiBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                                tmpd1 = .BFE.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If

                                ' A second probability from the same statistic fills column 4. It
                                ' is blanked together with the p-value and decision for looks
                                ' after the current stage.
                                If .Z <> -1.7E+308 Then
                                    If _looks(n).Z = -1.7E+308 Then
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                    Else
                                        ' Uses the normal CDF, not t: Φ(|Z|) is never below 0.5.
                                        ' Example: Z = -1.5 gives about 0.93.
                                        RowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(n).Z)), _groupName)
                                    End If
                                End If

                                ' BH.LoBndZ is shown as a lower-tail area. For example, -0.5 gives
                                ' about 0.31.
                                tmpd1 = .BH.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If

                                ' BFH.HiBndZ is shown as Φ(z) rather than 1 - Φ(z). For example,
                                ' BFH.HiBndZ = 1.0 gives about 0.84.
                                tmpd1 = .BFH.HiBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If

                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(n).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                    Else
                                        ' In this direction the cell is T(|Z|), at least 0.5. With
                                        ' Z = 2.1 and 20 df it is about 0.976.
                                        RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(Math.Abs(_looks(n).Z), .df(n)), _groupName)
                                    End If
                                End If
                                tmpd1 = .BE.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                                tmpd1 = .BFE.HiBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If

                                If .Z <> -1.7E+308 Then
                                    If _looks(n).Z = -1.7E+308 Then
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                    Else
                                        ' 1 - Φ(|Z|), at most 0.5. Example: Z = 1.5 or -1.5 gives
                                        ' about 0.067.
                                        RowValues(4) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Math.Abs(_looks(n).Z)), _groupName)
                                    End If
                                End If
                                tmpd1 = .BH.HiBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(5) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If

                                ' In this direction BH.HiBndZ and BFH.LoBndZ both use 1 - Φ(z).
                                ' For example, BFH.LoBndZ = -1.0 gives about 0.84.
                                tmpd1 = .BFH.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(6) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                            End If

                            ' In nine-column layouts the information fraction sits at index 7 and
                            ' the decision at index 8.
                            RowValues(7) = tmpstr & ListSamples.FormatNumberValue(.InfoPropsAct(n), PropsActFormat)
                            decision4 = StringTable.ReadString(1119611)
                            If _looks(n).Z = -1.7E+308 Then
                                decision4 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' The order of these tests sets precedence. A BFH crossing is
                                ' checked first and split by BE and then BFE. Next comes a BFE
                                ' crossing, split by BH, then BH alone, then BE alone. Reordering
                                ' changes which label a look gets when several boundaries are
                                ' crossed at once. No match leaves the default label.
                                If _looks(n).Z > ConvertZtoT(.BFH.HiBndZ(n), .df(n)) Then
                                    ' Example with converted BFH.Hi = 0.8, BE.Hi = 2.5 and BFE.Lo
                                    ' = 1.0. Z = 3.0 passes 0.8 and 2.5 and gets the 1119819
                                    ' label. Z = 0.9 passes 0.8, misses 2.5 and is below 1.0, so
                                    ' it gets 1119866. Z = 1.5 passes 0.8 only and gets 1119913.
                                    If _looks(n).Z > ConvertZtoT(.BE.HiBndZ(n), .df(n)) Then
                                        decision4 = StringTable.ReadString(1119819)
                                    ElseIf _looks(n).Z < ConvertZtoT(.BFE.LoBndZ(n), .df(n)) Then
                                        decision4 = StringTable.ReadString(1119866)
                                    Else
                                        decision4 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(n).Z < ConvertZtoT(.BFE.LoBndZ(n), .df(n)) Then
                                    ' Reached only when Z is not above the converted BFH.HiBndZ.
                                    ' Example with BFE.Lo = 1.0 and BH.Lo = -0.5: Z = -1.0 gets
                                    ' 1119950, and Z = 0.3 gets 1119997.
                                    If _looks(n).Z < ConvertZtoT(.BH.LoBndZ(n), .df(n)) Then
                                        decision4 = StringTable.ReadString(1119950)
                                    Else
                                        decision4 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(n).Z < ConvertZtoT(.BH.LoBndZ(n), .df(n)) Then
                                    ' Reached only when Z lies between the converted BFE.LoBndZ
                                    ' and BFH.HiBndZ, inclusive. The BH test can succeed only if
                                    ' BH.LoBndZ sits above BFE.LoBndZ, and the BE test below only
                                    ' if BE.HiBndZ sits below BFH.HiBndZ.
                                    decision4 = StringTable.ReadString(1119716)
                                ElseIf _looks(n).Z > ConvertZtoT(.BE.HiBndZ(n), .df(n)) Then
                                    decision4 = StringTable.ReadString(1119679)
                                End If
                            Else
                                ' Mirror of the branch above for the other direction. Every
                                ' comparison flips and Lo and Hi boundaries swap, with the same
                                ' precedence and the same labels.
                                If _looks(n).Z < ConvertZtoT(.BFH.LoBndZ(n), .df(n)) Then
                                    If _looks(n).Z < ConvertZtoT(.BE.LoBndZ(n), .df(n)) Then
                                        decision4 = StringTable.ReadString(1119819)
                                    ElseIf _looks(n).Z > ConvertZtoT(.BFE.HiBndZ(n), .df(n)) Then
                                        decision4 = StringTable.ReadString(1119866)
                                    Else
                                        decision4 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(n).Z > ConvertZtoT(.BFE.HiBndZ(n), .df(n)) Then
                                    If _looks(n).Z > ConvertZtoT(.BH.HiBndZ(n), .df(n)) Then
                                        decision4 = StringTable.ReadString(1119950)
                                    Else
                                        decision4 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(n).Z > ConvertZtoT(.BH.HiBndZ(n), .df(n)) Then
                                    decision4 = StringTable.ReadString(1119716)
                                ElseIf _looks(n).Z < ConvertZtoT(.BE.LoBndZ(n), .df(n)) Then
                                    decision4 = StringTable.ReadString(1119679)
                                End If
                            End If
                            ' The decision is the ninth and last cell. The blanking below refers
                            ' to this index.
                            RowValues(8) = decision4

                        End With
                        ' Column 4 also comes from the observed statistic, so it is blanked with
                        ' the p-value and decision. The boundary columns 2, 3, 5 and 6 and the
                        ' information fraction stay.
                        If GSN < n Then
                            RowValues(1) = ""
                            RowValues(4) = ""
                            RowValues(8) = ""
                        End If
                        ' Nine cells in heading order. Designs 8 and 9 use the same call shape.
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, _reportContext, "", 0)
                    ' Design 7 rows repeat design 4 line for line: same boundary sets, tails,
                    ' decision labels and blanking.
                    Case 7
                        With _looks(GSN)
                            RowValues(0) = n.ToString
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(n).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                    Else
                                        RowValues(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.StudentTCdf(_looks(n).Z, .df(n)), _groupName)
                                    End If
                                End If
                                tmpd1 = .BE.HiBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                                tmpd1 = .BFE.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(n).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                    Else
                                        RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(n).Z, .df(n)), _groupName)
                                    End If
                                End If
                                tmpd1 = .BE.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                                tmpd1 = .BFE.HiBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                            End If

                            RowValues(4) = tmpstr & ListSamples.FormatNumberValue(.InfoPropsAct(n), PropsActFormat)
                            decision5 = StringTable.ReadString(1119611)
                            If _looks(n).Z = -1.7E+308 Then
                                decision5 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(n).Z > ConvertZtoT(.BE.HiBndZ(n), .df(n)) Then
                                    decision5 = StringTable.ReadString(1119753)
                                ElseIf _looks(n).Z < ConvertZtoT(.BFE.LoBndZ(n), .df(n)) Then
                                    decision5 = StringTable.ReadString(1119786)
                                End If
                            Else
                                If _looks(n).Z < ConvertZtoT(.BE.LoBndZ(n), .df(n)) Then
                                    decision5 = StringTable.ReadString(1119753)
                                ElseIf _looks(n).Z > ConvertZtoT(.BFE.HiBndZ(n), .df(n)) Then
                                    decision5 = StringTable.ReadString(1119786)
                                End If
                            End If
                            RowValues(5) = decision5
                        End With
                        If GSN < n Then
                            RowValues(1) = ""
                            RowValues(5) = ""
                        End If
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, _reportContext, "", 0)
                    ' Designs 8 and 9 repeat the design 5 and 6 row code line for line, with
                    ' design 8 forcing AlternativeHypo to 2 as design 5 does.
                    Case 8, 9
                        With _looks(GSN)
                            RowValues(0) = n.ToString
                            If _looks(0).GSDesign = 8 Then
                                _looks(0).AlternativeHypo = 2
                            End If
                            If _looks(0).AlternativeHypo = 2 Then
                                If .Z <> -1.7E+308 Then
                                    If _looks(n).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                    Else
                                        RowValues(1) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(n).Z), .df(n)), _groupName)
                                    End If
                                End If
                                tmpd1 = .BE.HiBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                                tmpd1 = .BFE.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If

                                If .Z <> -1.7E+308 Then
                                    If _looks(n).Z = -1.7E+308 Then
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                    Else
                                        RowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(n).Z)), _groupName)
                                    End If
                                End If

                                tmpd1 = .BH.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If

                                tmpd1 = .BFH.HiBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                            Else
                                If .Z <> -1.7E+308 Then
                                    If _looks(n).Z = -1.7E+308 Then
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                    Else
                                        RowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(Math.Abs(_looks(n).Z), .df(n)), _groupName)
                                    End If
                                End If
                                tmpd1 = .BE.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                                tmpd1 = .BFE.HiBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If

                                If .Z <> -1.7E+308 Then
                                    If _looks(n).Z = -1.7E+308 Then
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(n).Z, _footerText)
                                    Else
                                        RowValues(4) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(Math.Abs(_looks(n).Z)), _groupName)
                                    End If
                                End If
                                tmpd1 = .BH.HiBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(5) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If

                                tmpd1 = .BFH.LoBndZ(n)
                                If tmpd1 = _missingValue Or tmpd1 = -_missingValue Then
                                    RowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _warningMessage)
                                Else
                                    RowValues(6) = ListSamples.FormatNumberValue(1.0 - DistributionFunctions.NormalCdf(tmpd1), _groupName)
                                End If
                            End If

                            RowValues(7) = tmpstr & ListSamples.FormatNumberValue(.InfoPropsAct(n), PropsActFormat)
                            decision6 = StringTable.ReadString(1119611)
                            If _looks(n).Z = -1.7E+308 Then
                                decision6 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' Same precedence chain and labels as designs 5 and 6, so the
                                ' worked examples there apply here unchanged.
                                If _looks(n).Z > ConvertZtoT(.BFH.HiBndZ(n), .df(n)) Then
                                    If _looks(n).Z > ConvertZtoT(.BE.HiBndZ(n), .df(n)) Then
                                        decision6 = StringTable.ReadString(1119819)
                                    ElseIf _looks(n).Z < ConvertZtoT(.BFE.LoBndZ(n), .df(n)) Then
                                        decision6 = StringTable.ReadString(1119866)
                                    Else
                                        decision6 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(n).Z < ConvertZtoT(.BFE.LoBndZ(n), .df(n)) Then
                                    If _looks(n).Z < ConvertZtoT(.BH.LoBndZ(n), .df(n)) Then
                                        decision6 = StringTable.ReadString(1119950)
                                    Else
                                        decision6 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(n).Z < ConvertZtoT(.BH.LoBndZ(n), .df(n)) Then
                                    decision6 = StringTable.ReadString(1119716)
                                ElseIf _looks(n).Z > ConvertZtoT(.BE.HiBndZ(n), .df(n)) Then
                                    decision6 = StringTable.ReadString(1119679)
                                End If
                            Else
                                If _looks(n).Z < ConvertZtoT(.BFH.LoBndZ(n), .df(n)) Then
                                    If _looks(n).Z < ConvertZtoT(.BE.LoBndZ(n), .df(n)) Then
                                        decision6 = StringTable.ReadString(1119819)
                                    ElseIf _looks(n).Z > ConvertZtoT(.BFE.HiBndZ(n), .df(n)) Then
                                        decision6 = StringTable.ReadString(1119866)
                                    Else
                                        decision6 = StringTable.ReadString(1119913)
                                    End If
                                ElseIf _looks(n).Z > ConvertZtoT(.BFE.HiBndZ(n), .df(n)) Then
                                    If _looks(n).Z > ConvertZtoT(.BH.HiBndZ(n), .df(n)) Then
                                        decision6 = StringTable.ReadString(1119950)
                                    Else
                                        decision6 = StringTable.ReadString(1119997)
                                    End If
                                ElseIf _looks(n).Z > ConvertZtoT(.BH.HiBndZ(n), .df(n)) Then
                                    decision6 = StringTable.ReadString(1119716)
                                ElseIf _looks(n).Z < ConvertZtoT(.BE.LoBndZ(n), .df(n)) Then
                                    decision6 = StringTable.ReadString(1119679)
                                End If
                            End If
                            RowValues(8) = decision6

                        End With
                        If GSN < n Then
                            RowValues(1) = ""
                            RowValues(4) = ""
                            RowValues(8) = ""
                        End If
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, _reportContext, "", 0)
                End Select

            Next n
            ' Uses the same condition as the marker on the last row, so the note and the marker
            ' always appear together.
            If GSN = _lookCount And _lookCount = FinalGroup Then
                ' Information at the final look of this stage divided by the value held in
                ' _looks(0) for the same look. For example, 180 / 200 prints 0.90. Both are
                ' Double, so a zero divisor yields Infinity or NaN rather than an exception.
                AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), PropsActFormat) & StringTable.ReadString(201514), 0, _reportContext, 0)
            End If
        Else

            ' No table is written in this mode, and DevSubstep is returned as 0.
            colcnt = 0
            DevSubstep = 0
            colcnt = 1
            ' Same title text as table mode, so the stage heading appears whichever mode is set.
            ' No heading block, ruler, rows or closing note follow.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & GSN.ToString, 0, _reportContext)

            ' A blank line goes before the single message line. Both use the shorter overload
            ' without a value argument.
            AutoReportModule.AppendFormattedNumber("", 0, _reportContext, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1120835), 0, _reportContext, 3)

        End If

        ' Runs after either branch, so the title written in both modes goes through the same
        ' layout step.
        AutoReportModule.ApplyKeepTogetherLayout(_reportContext, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
