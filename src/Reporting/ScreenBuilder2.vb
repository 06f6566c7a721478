' Builds the screen definition for procedure numbers 339, 349, 350 and 351 by setting a title,
' resizing the caller's line array and filling chosen slots with row strings returned by a layout
' object. All of the work happens in one method. It calls the layout's builders in a fixed
' sequence, with Push, SaveState, RestoreState, Deactivate and Activate calls placed between row
' builds, and stores each returned string at a fixed index that does not follow build order.
' Vertical offsets are computed in local integers, from constants and from layout.Padding, and
' each offset is reused across several rows. Most slots are shared by all four procedures, while
' three Select Case blocks near the end write the procedure-specific panels, so which slots stay
' Nothing depends on procNo.
Imports VB = Microsoft.VisualBasic
Imports ZENDEZO.Enums

Namespace Reporting
Friend Module ScreenBuilder2
    ''' <summary>
    ''' All five parameters are ByRef, so the reassigned title, lineCount and resized lines array
    ''' are what the caller gets back, and layout is passed by reference as well. lines may arrive
    ''' as Nothing, because its old contents are never read before ReDim replaces it. layout, in
    ''' contrast, is used right away.
    ''' </summary>
    Public Sub BuildScreen(ByRef procNo As Integer,
                           ByRef title As String,
                           ByRef lineCount As Integer,
                           ByRef lines As String(),
                           ByRef layout As PanelLoader.LayoutState)

        ' Only the four procedure numbers in the Case below do any work. For any other procNo the
        ' method returns with title, lineCount, lines and layout exactly as they came in.
        Select Case procNo

            Case 339, 349, 350, 351

                ' 349, 350 and 351 all read the same string id for their title, and only 339 reads
                ' a different one. The per-procedure Select Case blocks further down are what set
                ' the three apart.
                Select Case procNo
                    Case 339
                        title = StringTable.ReadString(736995) '2sample ttest
                    Case 351
                        title = StringTable.ReadString(737197) 'equiv test
                    Case 349
                        title = StringTable.ReadString(737197) 'equiv test
                    Case 350
                        title = StringTable.ReadString(737197) 'equiv test
                End Select

                ' lineCount is set to the upper bound, not to the element count, because ReDim
                ' below uses it as the last index.
                lineCount = 520
                ' ReDim without Preserve replaces the caller's array. With lineCount 520 the new
                ' array holds 521 slots, 0 through 520, and each one is Nothing until assigned.
                ' The highest index written below is 511. Writing to any index above 520 would
                ' throw IndexOutOfRangeException.
                ReDim lines(lineCount)

                Dim ls_continue As String
                Dim ls_roptions As String
                Dim ls_options As String

                Dim pi_unpaired As Integer
                Dim pi_sp_y As Integer
                Dim pi_w1 As Integer
                Dim pi_w2 As Integer
                Dim pi_w3 As Integer
                Dim pi_y2_t2ndGroup As Integer
                Dim pi_y2_r1plus2 As Integer
                Dim pi_y2_s12 As Integer
                Dim pi_y2_w1plus2 As Integer
                Dim pi_y2_w12 As Integer
                Dim pi_y2_grouplabels As Integer
                Dim pi_x2 As Integer
                Dim pi_x3 As Integer
                Dim pi_y3 As Integer
                Dim pi_y_b3 As Integer
                Dim pi_y_b4 As Integer
                Dim pi_y_SS As Integer
                Dim pi_sp_ss As Integer
                Dim pi_ess As Integer

                ' Both long horizontal lines built later, in slots 79 and 142, take this same 605
                ' as their first argument.
                pi_unpaired = 605

                ' Every later group of rows is likewise preceded by a Push with its own pair of
                ' numbers. A row's place in the call sequence, not its slot index, decides which
                ' Push comes before it.
                layout.Push(110, 110, True)

                ' pi_sp_y (135) is passed to three rows below: the two multi-line variable boxes
                ' and the single-variable box. pi_ess is 210 at the moment that single-variable
                ' box is built.
                pi_sp_y = 135
                pi_ess = 210
                ls_continue = layout.JoinColumnNames(StringTable.ReadString(737361), "") 'Continue if exploratory?
                ls_options = layout.JoinColumnNames(StringTable.ReadString(730120), "") 'test options
                ' ls_roptions copies ls_options before ls_continue gets its suffix. The next line
                ' then appends string 37484 and the already-suffixed ls_continue, giving
                ' joined(730120) + text(37484) + joined(737361) + text(737705). Appending to
                ' ls_roptions before extending ls_continue would drop the 737705 part.
                ls_roptions = ls_options
                ls_continue += StringTable.ReadString(737705) 'exploratory 3
                ls_roptions += StringTable.ReadString(37484) & ls_continue
                lines(108) = layout.BuildRow(StringTable.ReadString(614566), 0, 1450, 1280, ls_roptions, 145, 250) 'hide output panels if exploratory

                lines(60) = layout.BuildHeadingPanel(StringTable.ReadString(730222), 0, 0, 0) 'check below 2sample t test options?

                pi_y_b3 = -1
                pi_y_b4 = 140
                pi_x2 = 80 '3rd choice 3rd-12th
                pi_x3 = 3
                pi_y2_t2ndGroup = 125 'yval 2nd arrow
                ' Worked offsets: r1plus2 = 125 + 140 + 20 = 285 and s12 = 285 + 140 + 15 = 440.
                ' The three labels below are therefore placed at 114, 286 and 441.
                pi_y2_r1plus2 = pi_y2_t2ndGroup + pi_y_b4 + 20 'yval 3rd arrow
                pi_y2_s12 = pi_y2_r1plus2 + pi_y_b4 + 15 'yval 4th arrow

                lines(70) = layout.BuildLabelTitle(StringTable.ReadString(730261), pi_y2_t2ndGroup - 11, 0, 0, 0) 'html 2nd group params

                ' From here on, rows that only appear in some cases are built between a Deactivate
                ' and the next Activate. Every Deactivate in this method is matched by an Activate
                ' before the next unconditional row, and new conditional rows should keep that
                ' pairing.
                layout.Deactivate() 'begin if
                lines(71) = layout.BuildLabelTitle(StringTable.ReadString(730278), pi_y2_r1plus2 + 1, 0, 0, 0) 'html pooled vals
                lines(72) = layout.BuildLabelTitle(StringTable.ReadString(730317), pi_y2_s12 + 1, 0, 0, 0) 'html group params

                layout.Activate() 'end if

                ' The two combo trios have the same shape. Each has one unconditional combo that
                ' passes pi_x2 (80) with offset 0, followed by two conditional combos that pass
                ' pi_x3 (3) at offsets 285 and 440. Both trios reuse string ids 202321 and 202328
                ' for their conditional pair.
                lines(65) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(737716), StringTable.ReadString(737789), 1477, 1281, pi_y_b4, 0, pi_x2, "", 0, 0, 0) 'one sample directional 2nd group y2 box
                layout.Deactivate() 'begin if
                lines(68) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(737798), StringTable.ReadString(202321), 1479, 1291, pi_y_b4, pi_y2_r1plus2, pi_x3, "", 0, 0, 0) 'r1plus2 combo
                lines(69) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(737871), StringTable.ReadString(202328), 1480, 1292, pi_y_b4, pi_y2_s12, pi_x3, "", 0, 0, 0) 's12 combo
                layout.Activate() 'end if
                lines(64) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(737944), StringTable.ReadString(738017), 1478, 1282, pi_y_b4, 0, pi_x2, "", 0, 0, 0) 'w12 2sample directional 2nd group y2 box
                layout.Deactivate() 'begin if
                lines(66) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(738026), StringTable.ReadString(202321), 1481, 1293, pi_y_b4, pi_y2_r1plus2, pi_x3, "", 0, 0, 0) 'r1plus2 combo
                lines(67) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(738099), StringTable.ReadString(202328), 1482, 1294, pi_y_b4, pi_y2_s12, pi_x3, "", 0, 0, 0) 's12 combo
                layout.Activate() 'end if

                lines(29) = layout.BuildSpacer(10) 'down by

                lines(75) = layout.BuildHeadingPanel(StringTable.ReadString(731508), 0, 0, 0) 'go through checkbox

                ' These reassignments replace the first set of offsets. The rows already built
                ' kept 285 and 440, and everything below uses 164, 288 (164 + 124), 412 (288 +
                ' 124) and 482 for the group labels (412 + 70).
                pi_y2_t2ndGroup = 164
                pi_y2_r1plus2 = pi_y2_t2ndGroup + 124
                pi_y2_s12 = pi_y2_r1plus2 + 124
                pi_y2_grouplabels = pi_y2_s12 + 70

                layout.SaveState() 'begin with
                lines(14) = layout.BuildLabelTitle(StringTable.ReadString(730858), pi_y2_t2ndGroup, 0, 0, 0) 'group labels text
                ' 110 * 2 + 3 gives 223 as the first argument.
                lines(93) = layout.BuildLine(110 * 2 + 3, pi_y2_t2ndGroup, 0, 0) 'group labels
                lines(16) = layout.BuildLabelTitle(StringTable.ReadString(730885), 0, 0, 0, 0) 'one sample when unknown sigma
                layout.Deactivate() 'begin if
                ' The four conditional labels sit at 164, 288, 412 and 482. The conditional lines
                ' after them reuse the same offsets with widths 100, 100, 50 and 156.
                lines(8) = layout.BuildLabelTitle(StringTable.ReadString(730927), pi_y2_t2ndGroup, 0, 0, 0) 'two sample when sigma unknown assume equal
                lines(9) = layout.BuildLabelTitle(StringTable.ReadString(730956), pi_y2_r1plus2, 0, 0, 0) 'two sample when sigma unknown not assume equal
                lines(130) = layout.BuildLabelTitle(StringTable.ReadString(730906), pi_y2_s12, 0, 0, 0) 'two sample when sigma unknown not assume equal
                lines(131) = layout.BuildLabelTitle(StringTable.ReadString(738172), pi_y2_grouplabels, 0, 0, 0) 'two sample when sigma unknown not assume equal
                layout.Activate() 'end with
                lines(76) = layout.BuildLine(100, 0, 0, 0) 'right by
                layout.Deactivate() 'begin if

                lines(49) = layout.BuildLine(100, pi_y2_t2ndGroup, 0, 0) 'right by
                lines(94) = layout.BuildLine(100, pi_y2_r1plus2, 0, 0) 'right by
                lines(136) = layout.BuildLine(50, pi_y2_s12, 0, 0) 'right by
                lines(137) = layout.BuildLine(156, pi_y2_grouplabels, 0, 0) 'right by
                layout.Activate() 'end if

                layout.SetPosition2(2) 'indent
                ' 100 is the value that all four positioned text boxes below receive. Their
                ' numeric arguments 1320 to 1323 run in sequence across the two blocks.
                pi_y_b3 = 100
                lines(10) = layout.BuildLabel(StringTable.ReadString(731024), 0, 0, 0, 0) 'alternative
                layout.Deactivate() 'begin if
                lines(1) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(738211), StringTable.ReadString(95152), 1320, 0, pi_y_b3, pi_y2_t2ndGroup, 0, "", 0, 0, 0, 0) 'alt mu1 group 2
                lines(2) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(738230), StringTable.ReadString(93026), 1321, 0, pi_y_b3, pi_y2_r1plus2, 0, "", 0, 0, 0, 0) 'alt no1plus2
                ' The indicator labels in both blocks sit at s12 + 4, which is 416, and the text
                ' labels sit at the group-labels offset of 482.
                lines(12) = layout.BuildLabel(StringTable.ReadString(731642), pi_y2_s12 + 4, 0, 0, 0) 'sta indicator
                lines(140) = layout.BuildLabel(StringTable.ReadString(731657), pi_y2_grouplabels, 0, 0, 0) 'sta text
                layout.Activate() 'end if
                lines(11) = layout.BuildLabel(StringTable.ReadString(731173), 0, 0, 0, 0) 'alternative correlation
                layout.Deactivate() 'begin if
                lines(3) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(738249), StringTable.ReadString(95559), 1322, 0, pi_y_b3, pi_y2_t2ndGroup, 0, "", 0, 0, 0, 0) 'alt sigma1 group2
                lines(4) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(738268), StringTable.ReadString(92501), 1323, 0, pi_y_b3, pi_y2_r1plus2, 0, "", 0, 0, 0, 0) 'alt ro1plus2
                lines(13) = layout.BuildLabel(StringTable.ReadString(731757), pi_y2_s12 + 4, 0, 0, 0) 'sta indicator
                lines(141) = layout.BuildLabel(StringTable.ReadString(731772), pi_y2_grouplabels, 0, 0, 0) 'sta text
                layout.Activate() 'end if

                ' The 605-wide line is built between two spacers of -5 each, so the calls run up,
                ' right, up in that order.
                lines(78) = layout.BuildSpacer(-5) 'up by

                lines(79) = layout.BuildLine(pi_unpaired, 0, 0, 0) 'right by

                lines(80) = layout.BuildSpacer(-5) 'up by

                lines(17) = layout.BuildLabelTitle(StringTable.ReadString(730906), 0, 0, 0, 0) 'a1s
                layout.Deactivate() 'begin if
                ' These labels add 5 to each offset, giving 169, 293 and 417. The second block
                ' repeats only the first two (169 and 293) because it has no s12 row.
                lines(27) = layout.BuildLabel(StringTable.ReadString(731337), pi_y2_t2ndGroup + 5, 0, 0, 0) 'sl
                lines(37) = layout.BuildLabel(StringTable.ReadString(731352), pi_y2_r1plus2 + 5, 0, 0, 0) 'sl
                lines(38) = layout.BuildLabel(StringTable.ReadString(731809), pi_y2_s12 + 5, 0, 0, 0) 'sl
                layout.Activate() 'end if
                lines(50) = layout.BuildSpacer(3) 'down by
                lines(51) = layout.BuildLabelTitle(StringTable.ReadString(738287), 0, 0, 0, 0) 'a1pluss2s
                layout.Deactivate() 'begin if
                lines(52) = layout.BuildLabel(StringTable.ReadString(738332), pi_y2_t2ndGroup + 5, 0, 0, 0) 'sl
                lines(53) = layout.BuildLabel(StringTable.ReadString(738347), pi_y2_r1plus2 + 5, 0, 0, 0) 'sl
                layout.Activate() 'end if
                lines(54) = layout.BuildSpacer(3) 'down by
                lines(143) = layout.BuildSpacer(2) 'down by
                lines(142) = layout.BuildLine(pi_unpaired, 0, 0, 0) 'right by
                lines(129) = layout.BuildSpacer(0) 'right by
                lines(128) = layout.BuildLabel(StringTable.ReadString(731367), 0, 0, 0, 0) 'a1s

                layout.Deactivate() 'begin if

                ' The two conditional labels take the literal values 250 and 420 rather than a
                ' computed offset.
                lines(223) = layout.BuildLabel(StringTable.ReadString(731420), 250, 0, 0, 0) 'downRightField
                lines(224) = layout.BuildLabel(StringTable.ReadString(731459), 420, 0, 0, 0) 'downRightField

                layout.Activate() 'end if

                lines(107) = layout.BuildHeadingPanel(StringTable.ReadString(614985), 0, 0, 0) '0 indent
                lines(448) = layout.BuildSubHeadingPanel(StringTable.ReadString(731822), 0, 0, 0, 0) 'p0 text

                ' Both multi-line boxes share string id 574220 and differ only in their prompt
                ' strings and in 1278 versus 1279.
                lines(426) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(634913), StringTable.ReadString(574220), 1278, 2, 400, 0, pi_sp_y, "", 0, 0) 'vars for z1 test
                lines(421) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(634936), StringTable.ReadString(574220), 1279, 2, 400, 0, pi_sp_y, "", 0, 0) 'vars for z2 test
                lines(447) = layout.BuildSubHeadingPanel(StringTable.ReadString(578258), 0, 0, 0, 0) 'Data Distribution text

                lines(442) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 1491, pi_ess, 0, pi_sp_y, "", 0, 0, 0) 'smallest acceptable difference
                lines(432) = layout.BuildHeadingPanel(StringTable.ReadString(731897), 0, 0, 0) '0 indent

                lines(91) = layout.BuildCheckBox(StringTable.ReadString(731940), 0, 131, 0, StringTable.ReadString(732029), 0, 0) '--
                lines(43) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(732048), 0, 1612, 132, 190, 68, 200, "", 0, 0, 0) 'dist
                lines(44) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(732121), StringTable.ReadString(119942), 814, 133, 0, 68, 200, "", 0, 0, 0) 'Lambda

                layout.Push(115, 200) 'left by
                lines(446) = layout.BuildHeadingPanel(StringTable.ReadString(616788), 0, 0, 0) 'a1 text

                ' FillHeaderLabels receives slot numbers 381, 382 and 383 together with the array
                ' itself. None of these three slots is assigned elsewhere in this method. The call
                ' sits between the heading in slot 446 and the label in slot 384, so its rows are
                ' produced at that point in the sequence.
                Call ProcDataHelpers.FillHeaderLabels(381, 382, 383, lines, layout)
                lines(384) = layout.BuildLabel(StringTable.ReadString(738362), 0, 0, 0, 0) 'a0 text
                layout.Deactivate() 'begin if
                ' The five single-variable boxes in slots 434 to 438 all pass 1693 and 574783 and
                ' differ only in their prompt strings. Only slot 434 is wrapped in a
                ' Deactivate/Activate pair.
                lines(434) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721428), StringTable.ReadString(574783), 1693, 0, 0, 0, "", 0, 0, 0) 'box for SD  (informat)
                layout.Activate() 'end if
                lines(435) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721507), StringTable.ReadString(574783), 1693, 0, 0, 0, "", 0, 0, 0) 'Data values
                lines(436) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721554), StringTable.ReadString(574783), 1693, 0, 0, 0, "", 0, 0, 0) 'Yat or a1pluss2t
                lines(437) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721601), StringTable.ReadString(574783), 1693, 0, 0, 0, "", 0, 0, 0) 'mu1
                lines(438) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721648), StringTable.ReadString(574783), 1693, 0, 0, 0, "", 0, 0, 0) 'mu2

                layout.Push(88, 110, True)

                lines(84) = layout.BuildHeadingPanel(StringTable.ReadString(732580), 0, 0, 0) 'column 2
                lines(6) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(732643), StringTable.ReadString(575861), 51, 134, 90, 0, 118, "", 0, 0, 0) 'direction 1 combo
                lines(5) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1606, 147, 90, 0, 118, "", 0, 0, 0) 'direction 2 combo
                layout.Deactivate() 'begin if
                lines(221) = layout.BuildLabel(StringTable.ReadString(29421), 247, 0, 0, 0) 'directionNote
                layout.Activate() 'end if

                lines(77) = layout.BuildHeadingPanel(StringTable.ReadString(732676), 0, 0, 0) 'column 1
                lines(207) = layout.BuildCheckBox(StringTable.ReadString(732717), 1, 1325, 0, "", 0, 0) 'labels for 1st arrow
                lines(220) = layout.BuildCheckBox(StringTable.ReadString(732762), 1, 1326, 0, "", 0, 0) 'labels for 2nd arrow
                lines(422) = layout.BuildCheckBox(StringTable.ReadString(713190), 0, 1327, 0, StringTable.ReadString(732803), 0, 0) 'labels for pooled box


                ' layout.Padding is read at this point, after the column-1 checkboxes have been
                ' built, so the offset depends on the state the layout has reached by then. For
                ' example, Padding 20 gives 47. The eight checkboxes in the two boxes below all
                ' take this single value.
                pi_y2_w1plus2 = layout.Padding + 27
                lines(423) = layout.BuildSpacer(5) 'down
                ' The first checkbox box shares 162 and passes 1 only on its first entry. The
                ' second box, after the spacer, shares 174 and passes 1 on all four entries.
                lines(425) = layout.BuildCheckBox(StringTable.ReadString(712962), 1, 162, pi_y2_w1plus2, "", 0, 0) 'labels for pooled box
                lines(428) = layout.BuildCheckBox(StringTable.ReadString(732854), 0, 162, pi_y2_w1plus2, "", 0, 0) 'labels
                lines(429) = layout.BuildCheckBox(StringTable.ReadString(732899), 0, 162, pi_y2_w1plus2, "", 0, 0) 'labels
                lines(427) = layout.BuildCheckBox(StringTable.ReadString(732950), 0, 162, pi_y2_w1plus2, "", 0, 0) 'labels for pooled box
                lines(424) = layout.BuildSpacer(10) 'down
                lines(430) = layout.BuildCheckBox(StringTable.ReadString(677810), 0, 1328, 0, StringTable.ReadString(732999), 0, 0) 'labels for sign test arrows
                lines(431) = layout.BuildSpacer(5) 'down
                lines(433) = layout.BuildCheckBox(StringTable.ReadString(712962), 1, 174, pi_y2_w1plus2, "", 0, 0) 'labels for sign test box
                lines(440) = layout.BuildCheckBox(StringTable.ReadString(732854), 1, 174, pi_y2_w1plus2, "", 0, 0) 'labels
                lines(441) = layout.BuildCheckBox(StringTable.ReadString(732899), 1, 174, pi_y2_w1plus2, "", 0, 0) 'labels
                lines(439) = layout.BuildCheckBox(StringTable.ReadString(732950), 1, 174, pi_y2_w1plus2, "", 0, 0) 'labels for signtest box


                pi_y_SS = 260
                pi_w1 = 480
                pi_w2 = 490
                pi_w3 = 420
                pi_x2 = 160
                pi_x3 = 150
                pi_sp_ss = 290
                pi_ess = 400
                pi_y3 = 250

                layout.Push(170, 110, True)
                lines(95) = layout.BuildHeadingPanel(StringTable.ReadString(733042), 0, 0, 0) 'column 3
                lines(461) = layout.BuildCheckBox(StringTable.ReadString(738449), 1, 148, 0, "", 0, 0) '80
                lines(462) = layout.BuildCheckBox(StringTable.ReadString(617101), 0, 148, 0, "", 0, 0) '80
                lines(463) = layout.BuildCheckBox(StringTable.ReadString(733164), 0, 1694, 0, "", 0, 0) 'Smallest Acceptable Difference
                lines(464) = layout.BuildCheckBox(StringTable.ReadString(733177), 1, 1694, 0, "", 0, 0) 'Smallest

                ' For 339 this block fills slots 498, 469, 470, 482, 483, 485, 476 and 479. For
                ' 349 and 351 it fills 498, 469, 470, 471, 476 and 479. For 350 it fills 506 and
                ' 487 to 489 instead, so 469 to 471, 476, 479 and 498 stay Nothing.
                Select Case procNo
                    Case 339 '2-Sample T Test
                        lines(498) = layout.BuildHeadingPanel(StringTable.ReadString(738478), 0, 0, 0) '0 indent
                        lines(469) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(689224), 0, 1484, 2540, 380, 0, 130, StringTable.ReadString(738569), 0, 0, 0) 'General Options type
                        lines(470) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(738622), StringTable.ReadString(119942), 771, 2541, 0, 0, 130, "", 0, 0, 0) 'General Options Combo
                        lines(482) = layout.BuildCheckBox(StringTable.ReadString(738661), 1, 2543, 0, "", 0, 0) 'Group Comparison
                        lines(483) = layout.BuildCheckBox(StringTable.ReadString(738686), 0, 2543, 0, "", 0, 0) 'means
                        lines(485) = layout.BuildCheckBox(StringTable.ReadString(738765), 0, 2543, 0, "", 0, 0) 'Equal/Pooled
                        lines(476) = layout.BuildCheckBox(StringTable.ReadString(738824), 0, 2543, 0, "", 0, 0) '¦
                        lines(479) = layout.BuildCheckBox(StringTable.ReadString(738853), 0, 2543, 0, "", 0, 0) 'Var2 = Var1 + Delta
                    Case 351
                        lines(498) = layout.BuildHeadingPanel(StringTable.ReadString(734160), 0, 0, 0) '0 indent
                        ' 351 and 349 fill the same slots from the same string ids, but the two
                        ' combos appear in swapped order. In 351, slot 470 gets 102424 with 1471,
                        ' while in 349 slot 470 gets 734388 with 1472. 351 passes 180 where 349
                        ' passes 160.
                        lines(469) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(734259), 1, 1465, 1331, 420, 0, 180, StringTable.ReadString(738876), 0, 0, 0) 'General Options type
                        lines(470) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(734329), StringTable.ReadString(102424), 1471, 1336, 0, 0, 180, "", 0, 0, 0) 'General Options Combo
                        lines(471) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(734329), StringTable.ReadString(734388), 1472, 1335, 0, 0, 180, "", 0, 0, 0) 'General Options Combo
                        lines(476) = layout.BuildCheckBox(StringTable.ReadString(738824), 1, 1319, 0, "", 0, 0) '¦
                        lines(479) = layout.BuildCheckBox(StringTable.ReadString(738853), 1, 1319, 0, "", 0, 0) 'Var2 = Var1 + Delta
                    Case 349
                        lines(498) = layout.BuildHeadingPanel(StringTable.ReadString(734524), 0, 0, 0) '0 indent
                        lines(469) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(734259), 1, 1468, 1332, 420, 0, 160, StringTable.ReadString(738876), 0, 0, 0) 'General Options type
                        lines(470) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(734634), StringTable.ReadString(734388), 1472, 1340, 0, 0, 160, "", 0, 0, 0) 'General Options Combo
                        lines(471) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(734634), StringTable.ReadString(102424), 1471, 1339, 0, 0, 160, "", 0, 0, 0) 'General Options Combo
                        lines(476) = layout.BuildCheckBox(StringTable.ReadString(738824), 1, 1329, 0, "", 0, 0) '¦
                        lines(479) = layout.BuildCheckBox(StringTable.ReadString(738853), 1, 1329, 0, "", 0, 0) 'Var2 = Var1 + Delta
                    Case 350
                        lines(506) = layout.BuildHeadingPanel(StringTable.ReadString(738895), 0, 0, 0) '0 indent
                        lines(487) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(616328), StringTable.ReadString(102417), 771, 2544, 0, 0, 0, "", 0, 0, 0) 'Alternative
                        lines(488) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(616386), StringTable.ReadString(738976), 771, 2545, 0, 0, 0, "", 0, 0, 0) 'Alternative
                        lines(489) = layout.BuildCheckBox(StringTable.ReadString(738985), 1, 1330, 0, "", 0, 0) '¦
                End Select

                layout.Push(95, 110, True)
                lines(496) = layout.BuildHeadingPanel(StringTable.ReadString(739044), 0, 0, 0) '0 indent
                lines(465) = layout.BuildCheckBox(StringTable.ReadString(739131), 0, 148, 0, "", 0, 0) '80
                lines(466) = layout.BuildCheckBox(StringTable.ReadString(733164), 0, 148, 0, "", 0, 0) '80

                ' For 339 this block fills slots 510, 511, 473 and 484, while 349 and 351 also
                ' fill 474. 350 fills 507 and 490 to 492 instead, leaving 510, 511, 473, 474 and
                ' 484 as Nothing.
                Select Case procNo
                    Case 339
                        lines(510) = layout.BuildHeadingPanel(StringTable.ReadString(739174), 0, 0, 0) '0 indent 1
                        lines(511) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(689224), 0, 1485, 2540, 380, 0, 130, "", 0, 0, 0) 'General Options type 1
                        lines(473) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(739263), StringTable.ReadString(102438), 772, 2542, 0, 0, 130, "", 0, 0, 0) 'General Options Combo 1
                        lines(484) = layout.BuildCheckBox(StringTable.ReadString(738824), 0, 2543, 0, "", 0, 0) '¦

                    Case 351
                        lines(510) = layout.BuildHeadingPanel(StringTable.ReadString(735242), 0, 0, 0) '0 indent 2
                        ' As in the first block, 351 and 349 swap the order of their two combos:
                        ' slot 473 gets 667746 with 1474 in 351 but 735409 with 1473 in 349.
                        lines(511) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(734259), 0, 1466, 1333, 420, 0, 180, StringTable.ReadString(739292), 0, 0, 0) 'General Options type 2
                        lines(473) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(735352), StringTable.ReadString(667746), 1474, 1337, 0, 0, 180, "", 0, 0, 0) 'General Options Combo 2
                        lines(474) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(735352), StringTable.ReadString(735409), 1473, 1338, 0, 0, 180, "", 0, 0, 0) 'General Options Combo 2
                        lines(484) = layout.BuildCheckBox(StringTable.ReadString(738824), 0, 1319, 0, "", 0, 0) '¦

                    Case 349
                        lines(510) = layout.BuildHeadingPanel(StringTable.ReadString(735416), 0, 0, 0) '0 indent 3
                        lines(511) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(734259), 0, 1469, 1334, 420, 0, 150, StringTable.ReadString(739292), 0, 0, 0) 'General Options type 3
                        lines(473) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(735512), StringTable.ReadString(735409), 1473, 1342, 0, 0, 150, "", 0, 0, 0) 'General Options Combo 3
                        lines(474) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(735512), StringTable.ReadString(667746), 1474, 1341, 0, 0, 150, "", 0, 0, 0) 'General Options Combo 3
                        lines(484) = layout.BuildCheckBox(StringTable.ReadString(738824), 0, 1329, 0, "", 0, 0) '¦
                    Case 350
                        lines(507) = layout.BuildHeadingPanel(StringTable.ReadString(739311), 0, 0, 0) '0 indent 1
                        lines(490) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(616328), StringTable.ReadString(683082), 772, 2546, 0, 0, 165, "", 0, 0, 0) 'upper or lower diff
                        lines(491) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(616386), StringTable.ReadString(606589), 772, 2547, 0, 0, 165, "", 0, 0, 0) 'either or both
                        lines(492) = layout.BuildCheckBox(StringTable.ReadString(739382), 0, 1330, 0, "", 0, 0) '¦
                End Select

                ' Only 339 gets this extra Push and slots 497, 467 and 468. The Case for 351 is
                ' empty and 349 and 350 have no Case, so for those three the next Push follows the
                ' second block directly.
                Select Case procNo
                    Case 339
                        layout.Push(165, 110)
                        lines(497) = layout.BuildHeadingPanel(StringTable.ReadString(735818), 0, 0, 0) '0 indent
                        lines(467) = layout.BuildCheckBox(StringTable.ReadString(739431), 0, 148, 0, "", 0, 0) '80
                        lines(468) = layout.BuildCheckBox(StringTable.ReadString(739484), 0, 148, 0, "", 0, 0) '80
                    Case 351

                End Select

                layout.Push(160, 115, True)
                lines(92) = layout.BuildHeadingPanel(StringTable.ReadString(617327), 0, 0, 0) 'column labels

                ' The eight column-label rows share 1607 and 2514. They differ only in string id
                ' and in the third argument, which takes the values 0, 0, 2, 6, 6, 6, 5 and 3 in
                ' order.
                lines(508) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(13457), 0, 1607, 2514, 0, 0, 0, "", 0, 0, 0) 's0 label
                lines(509) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(739521), 0, 1607, 2514, 0, 0, 0, "", 0, 0, 0) 's0 label
                lines(457) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(624240), 2, 1607, 2514, 0, 0, 0, "", 0, 0, 0) 's0 label
                lines(7) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(617370), 6, 1607, 2514, 0, 0, 0, "", 0, 0, 0) 'x0 label
                lines(19) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(736866), 6, 1607, 2514, 0, 0, 0, "", 0, 0, 0) 'x1 label
                lines(15) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(736905), 6, 1607, 2514, 0, 0, 0, "", 0, 0, 0) 'x2 label
                lines(20) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(696422), 5, 1607, 2514, 0, 0, 0, "", 0, 0, 0) 'y label
                lines(456) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(626984), 3, 1607, 2514, 0, 0, 0, "", 0, 0, 0) 'y0 label
                layout.Deactivate() 'begin if
                lines(88) = layout.BuildCheckBox(StringTable.ReadString(678084), 0, 483, 330, "", 0, 0) '------
                layout.Activate() 'end if

                lines(444) = layout.BuildHeadingPanel(StringTable.ReadString(675113), 0, 0, 0) 'distribution indent -2
                lines(453) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(623145), 1, 91, 175, 0, 0, 0, "", 0, 0, 0) 'distribution list
                lines(454) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(675146), 1, 1504, 176, 225, 0, 0, StringTable.ReadString(736952), 0, 0, 0) 'number to sample
                ' The offset is read from layout at this point in the sequence. For example,
                ' Padding 10 and LabelWidth 120 give 10 + 120 - 3 = 127.
                lines(458) = layout.BuildLabelTitle(StringTable.ReadString(675210), layout.Padding + layout.LabelWidth - 3, 0, 0, 0) 'replace
                lines(459) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(675285), StringTable.ReadString(28406), 1505, 177, 300, 0, 0, "", 0, 0, 0) 'distribution combo

                layout.Push(165, 80, True)
                'buttonbarChart underneath
                lines(265) = layout.BuildHeadingPanel(StringTable.ReadString(713622), 0, 0, 0) '0 indent
                ' SaveState comes before the first checkbox, SavePosition after it, and
                ' RestoreState before the second checkbox-and-chart pair. The first pair passes 0,
                ' while the second passes pi_y2_w1plus2, and its chart takes one less than that.
                layout.SaveState() 'begin with
                lines(268) = layout.BuildCheckBox(StringTable.ReadString(739544), 1, 184, 0, "", 0, 0) 'underline
                layout.SavePosition() 'end with
                ' Slot 274 is passed to BuildPlotCommand as a number along with the whole array.
                ' It is never assigned by index in this method, but it is still listed in the
                ' AddExtra call for this group.
                lines(273) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 274, lines, 0, 0, 0, 1, 1, 0, 0, 0) 'Yat radio chart button, first frame
                ' Padding is read once here. With Padding 10 the offsets are 170, 330 and 490. The
                ' second chart group below reuses pi_y2_w1plus2 without reading Padding again.
                pi_y2_w1plus2 = layout.Padding + 160
                pi_y2_w12 = pi_y2_w1plus2 + 160
                pi_y2_grouplabels = pi_y2_w12 + 160
                layout.RestoreState() 'begin if
                lines(269) = layout.BuildCheckBox(StringTable.ReadString(739569), 1, 184, pi_y2_w1plus2, "", 0, 0) 'underline
                lines(277) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 278, lines, 0, pi_y2_w1plus2 - 1, 0, 1, 1, 0, 0, 0) 'power chart for pooled variance
                ' The list follows build order: heading, checkbox, chart, the chart's passed slot,
                ' then the second checkbox, chart and passed slot.
                layout.AddExtra(New Integer() {265, 268, 273, 274, 269, 277, 278})

                lines(333) = layout.BuildHeadingPanel(StringTable.ReadString(713709), 0, 0, 0) '0 indent
                layout.SaveState() 'begin with
                lines(334) = layout.BuildCheckBox(StringTable.ReadString(739544), 1, 184, 0, "", 0, 0) 'underline
                layout.SavePosition() 'end with
                ' This group has the same shape as the one above. Its charts pass 3 where the
                ' first group's charts pass 0, and the passed slot numbers are 324 and 326.
                lines(323) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 324, lines, 3, 0, 0, 1, 1, 0, 0, 0) 'N1 N0 radio chart button, first frame
                layout.RestoreState() 'begin if
                lines(335) = layout.BuildCheckBox(StringTable.ReadString(739569), 1, 184, pi_y2_w1plus2, "", 0, 0) 'underline
                lines(325) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 326, lines, 3, pi_y2_w1plus2 - 1, 0, 1, 1, 0, 0, 0) 'power chart
                layout.AddExtra(New Integer() {333, 334, 323, 324, 335, 325, 326})

                ' The last heading and checkbox are built without any SaveState pair and are not
                ' listed in any AddExtra call.
                lines(275) = layout.BuildHeadingPanel(StringTable.ReadString(678843), 0, 0, 0) '0 indent
                lines(276) = layout.BuildCheckBox(StringTable.ReadString(675695), 1, 297, 0, "", 0, 0) 'Paired t_page

        End Select

    End Sub
End Module
End Namespace
