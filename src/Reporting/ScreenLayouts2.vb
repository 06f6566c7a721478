' BuildScreen fills one numbered screen of option controls: for each screenId from 171 to 180 it
' sets a title read from StringTable, sizes items, and makes a fixed series of calls on the layout
' object, storing each builder's result in a slot chosen for that control. The layout object
' carries all state between those calls: the cursor, the active or inactive state switched by
' Deactivate and Activate, and the states kept by SaveState and CaptureSnapshot and brought back
' by their restores. The order of calls therefore decides where each control goes, while slot
' numbers only name the controls. Screen 176 is handed whole to
' PlotButtonLayout.BuildPlotControls, and screens 177 to 180 end by handing their top 13 slots to
' ReportPages.BuildSection. The command builders also receive items itself together with a second
' slot number, and each multi-column block passes a list of slot numbers to AddExtra.
Imports ZENDEZO

Namespace Reporting
''' <summary>
''' The module holds only BuildScreen and declares no fields, so repeated calls share nothing here;
''' any state that one builder call leaves for the next is held in the layout argument the caller
''' passes in.
''' </summary>
Module ScreenLayouts2
    ''' <summary>
    ''' Sets title, itemCount and items for one screen and builds its controls through layout. All
    ''' of them are passed ByRef, so the caller's variables are replaced. ReDim gives items a new
    ''' array whose upper bound is itemCount, and drops whatever the array held before. Each
    ''' control's slot number is fixed per screen and does not follow the order of the screen. For
    ''' example, slot 414 is built before slot 409.
    ''' </summary>
    Public Sub BuildScreen(ByRef screenId As Integer, ByRef title As String, ByRef itemCount As Integer, ByRef items() As String, ByRef layout As PanelLoader.LayoutState)
        ' All locals are declared once for every screen, but each Case assigns only the ones it
        ' uses: groupNo, the four slot counters and the colX, colZ, colMedian and width variables
        ' for 171, col1A and col2A for 172, the B, C, D and E columns for 173, 174, 179 and 180,
        ' and statsHeader, rightCol, plotCol, listCol, comboCol and k for 177. Only one Case runs
        ' per call, so none of them carries a value from one screen into another.
        Dim groupNo, baseCol, colX, colZ, colMedian, listWidth, textWidth, casesWidth, comboWidth As Integer
        Dim slotA, slotB, slotC, slotD As Integer
        Dim col1A, col2A, col1B, col2B, col3B, col4B, col1C, col2C As Integer
        Dim statsHeader As String
        ' k only counts the 39 appends on screen 177; the loop body never reads it.
        Dim rightCol, plotCol, listCol, comboCol, k As Integer
        Dim col1D, col2D, textWidthD, varWidthD As Integer
        Dim col1E, col2E, col3E As Integer

        ' There is no Case Else. For a screenId not listed, nothing is assigned, so title,
        ' itemCount and items come back as the caller passed them, and layout is not called.
        Select Case screenId
            ' Screen 171 is built in three stages: a top panel with three inputs under three
            ' headings, a grid of 86 numbered group rows made by four loops, and a series of
            ' option panels whose controls all sit in slots above 345. Many slots in that upper
            ' range are never assigned and stay Nothing, for example 351, 360, 370 to 380, 385,
            ' 413, 417 to 422 and 425.
            Case 171

                ' Every caption on these screens, the title included, is read from StringTable by
                ' a numeric id, so changing wording means changing the table entry or the id and
                ' not this code. The same id is often read by several screens, for example 145225
                ' for the first heading of screens 177, 178 and 180.
                title = StringTable.ReadString(678895)
                itemCount = 431
                ' ReDim gives indices 0 to 431, which is 432 slots. itemCount must equal the
                ' highest slot assigned below, because any higher slot throws
                ' IndexOutOfRangeException. Slot 0, and any slot no line assigns, stays Nothing.
                ReDim items(itemCount)

                ' On every screen the first control built after each Push is a heading panel, so
                ' each Push marks the start of a new group headed by a panel. The two numbers vary
                ' from group to group, for instance 230 and 200 here and 110 and 110 for the
                ' option panels further down.
                layout.Push(230, 200)
                ' The top panel mixes slot 1 with slots 409, 412 and 414 to 416. Slots 410 and 411
                ' are two combos built much later, in the panel under heading 402, and slot 413 is
                ' not assigned at all.
                items(414) = layout.BuildHeadingPanel(StringTable.ReadString(678962), 0, 0, 0)
                ' This list passes 320 in the position where the grid rows pass listWidth and
                ' casesWidth, and the combo in slot 412 passes 110 where the grid combos pass
                ' comboWidth, so these two widths do not follow the grid's variables.
                items(409) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(608378), 0, 779, 1741, 320, 0, 0, "", 0, 0, 0)
                items(412) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679011), StringTable.ReadString(6010), 782, 1744, 110, 0, 0, "", 0, 0, 0)
                items(415) = layout.BuildHeadingPanel(StringTable.ReadString(679042), 0, 0, 0)
                ' Slot 1 is the one input built before the group rows, which start at slot 2.
                items(1) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(679107), StringTable.ReadString(574452), 569, 200, 0, 0, "", 0, 0, 0)
                items(416) = layout.BuildHeadingPanel(StringTable.ReadString(679182), 0, 0, 0)

                baseCol = 0
                ' With these values, colX + textWidth = 330, which leaves 45 before colZ. colZ +
                ' casesWidth = 435, which leaves 18 before colMedian. The combo ends at 453 + 170
                ' = 623. Keep each sum below the next column if a width grows.
                colX = 130
                colZ = 375
                colMedian = 453
                listWidth = 80
                textWidth = 200
                casesWidth = 60
                comboWidth = 170
                ' Each screen that calls SetPosition2 calls it once, always with 2, just before
                ' its first row laid out in columns: here the titles above the group rows, and on
                ' screens 172, 173, 174, 179 and 180 the first title or label row above their text
                ' box grids.
                layout.SetPosition2(2)
                'label
                items(428) = layout.BuildLabelTitle(StringTable.ReadString(679227), 0, 0, 0, 0)
                layout.Deactivate()
                ' These titles pass the same colX, colZ and colMedian values that the text box,
                ' cases list and combo of every group row pass, so moving a column means changing
                ' only the variable and the titles and rows move together.
                items(429) = layout.BuildLabelTitle(StringTable.ReadString(586428), colX, 0, 0, 0)
                items(430) = layout.BuildLabelTitle(StringTable.ReadString(65868), colZ, 0, 0, 0)
                ' items(428) is built while active and the other three titles between Deactivate
                ' and Activate, the same pattern the group rows use.
                items(431) = layout.BuildLabelTitle(StringTable.ReadString(591393), colMedian, 0, 0, 0)
                layout.Activate()
                ' groupNo starts at 0 so that the first increment labels the first row as group 1.
                groupNo = 0

                ' The four loops fill slots 2 to 345 with one row of four controls per group: the
                ' list at slot, then the text box, cases list and combo at slot + 1, + 2 and + 3.
                ' This loop runs for 2 and 6 (2 groups). The next runs for 10, 14 and 18 (3
                ' groups), then 22 to 34 (4 groups), then 38 to 342 (77 groups), 86 groups in all.
                ' Slot 346 is the first slot left free after them.
                For slotA = 2 To 6 Step 4
                    ' groupNo is set to 0 only once, before the first loop, so group numbers carry
                    ' on across all four loops. For any row, groupNo = (slot + 2) \ 4. For
                    ' example, slot 2 is group 1, slot 38 is group 10 and slot 342 is group 86.
                    groupNo = (groupNo + 1)
                    ' The four loops differ only in two places. One is the fourth argument of this
                    ' call: 0 here, then 1, 2 and 3 in the later loops. The other is the third
                    ' argument of the cases list. If that argument must change at another group,
                    ' move the loop bounds; the slot arithmetic of every row depends on the step
                    ' of 4.
                    items(slotA) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(679242) & CStr(groupNo) _
                                    & StringTable.ReadString(635738), 0, 774, 1735, listWidth, 0, 0, "", 0, 0, 0)

                    ' Every row of more than one control in this file follows the same pattern.
                    ' The first control is built while the layout is active, and the rest are
                    ' built between Deactivate and Activate at an explicit column. Each Deactivate
                    ' here is matched by an Activate before the next row's first control.
                    layout.Deactivate()
                    ' The text box, cases list and combo of a row read the same captions in every
                    ' group, 679263, 679296 and 679321; only the list at the row's first slot has
                    ' a caption that changes, because groupNo is joined between two fixed pieces.
                    items((slotA + 1)) = layout.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(679263), StringTable.ReadString(574783), 1746, 1, textWidth, colX, 0, "", 0, 0)
                    items((slotA + 2)) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(679296), 2, 773, 1736, casesWidth, colZ, 0, "", 0, 0, 0)
                    items((slotA + 3)) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679321), StringTable.ReadString(679364), 785, 1756, comboWidth, colMedian, 0, "", 0, 0, 0)

                    layout.Activate()
                Next
                For slotB = 10 To 18 Step 4
                    groupNo = (groupNo + 1)
                    items(slotB) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(679242) & CStr(groupNo) _
                                    & StringTable.ReadString(635738), 1, 774, 1735, listWidth, 0, 0, "", 0, 0, 0)

                    layout.Deactivate()
                    items((slotB + 1)) = layout.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(679263), StringTable.ReadString(574783), 1746, 1, textWidth, colX, 0, "", 0, 0)
                    ' Group 5 (slotB = 18) is the only row in this loop whose cases list gets 0
                    ' instead of 2.
                    items((slotB + 2)) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(679296), If(slotB = 18, 0, 2), 773, 1736, casesWidth, colZ, 0, "", 0, 0, 0)
                    items((slotB + 3)) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679321), StringTable.ReadString(679364), 785, 1756, comboWidth, colMedian, 0, "", 0, 0, 0)

                    layout.Activate()
                Next
                For slotC = 22 To 34 Step 4
                    groupNo = (groupNo + 1)
                    items(slotC) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(679242) & CStr(groupNo) _
                                    & StringTable.ReadString(635738), 2, 774, 1735, listWidth, 0, 0, "", 0, 0, 0)

                    layout.Deactivate()
                    items((slotC + 1)) = layout.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(679263), StringTable.ReadString(574783), 1746, 1, textWidth, colX, 0, "", 0, 0)
                    ' Groups 6 and 7 (slot 22 and 26) get 2, and groups 8 and 9 (slot 30 and 34)
                    ' get 0.
                    items((slotC + 2)) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(679296), If(slotC < 30, 2, 0), 773, 1736, casesWidth, colZ, 0, "", 0, 0, 0)
                    items((slotC + 3)) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679321), StringTable.ReadString(679364), 785, 1756, comboWidth, colMedian, 0, "", 0, 0, 0)

                    layout.Activate()
                Next
                ' This loop alone makes 77 of the 86 groups. Widening its upper bound needs
                ' itemCount and every fixed slot above 345 to move as well.
                For slotD = 38 To 342 Step 4
                    groupNo = (groupNo + 1)
                    items(slotD) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(679242) & CStr(groupNo) _
                                    & StringTable.ReadString(635738), 3, 774, 1735, listWidth, 0, 0, "", 0, 0, 0)

                    layout.Deactivate()
                    items((slotD + 1)) = layout.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(679263), StringTable.ReadString(574783), 1746, 1, textWidth, colX, 0, "", 0, 0)
                    items((slotD + 2)) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(679296), 2, 773, 1736, casesWidth, colZ, 0, "", 0, 0, 0)
                    items((slotD + 3)) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679321), StringTable.ReadString(679364), 785, 1756, comboWidth, colMedian, 0, "", 0, 0, 0)

                    layout.Activate()
                Next
                ' From here on, the slots run from 346 upwards and do not follow build order. The
                ' panel headings sit at 401 to 427.
                layout.Push(110, 110)

                items(401) = layout.BuildHeadingPanel(StringTable.ReadString(679381), 0, 0, 0)
                ' SaveState is called right after heading 401 and before any control of the left
                ' column. RestoreState, after CaptureSnapshot, goes back to it so that the right
                ' column is built from the same starting state, and SetPositions then gives the
                ' right column its own start.
                layout.SaveState()

                ' SetBoundaries gets the same two values, 110 and 110, as the Push before it. The
                ' later combo panel changes them to 285 and 250 for its three combos, and the
                ' combo grid further down sets 40 and 120.
                layout.SetBoundaries(110, 110)
                ' The left column builds slots 346, 349 and 347, in that order, and the right
                ' column builds 348, 350 and 369. The AddExtra list below follows this build order
                ' and not slot order, so a new control should go into that list at the point where
                ' it is built.
                items(346) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(586902), StringTable.ReadString(586917), 131, 528, 0, 0, 0, "", 0, 0, 0)
                items(349) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(586930), StringTable.ReadString(28406), 531, 0, 0, 0, 0, "", 0, 0, 0, 0)
                items(347) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(586949), StringTable.ReadString(20647), 529, 0, 0, 0, 0, "", 0, 0, 0, 0)
                ' The two-column order used in this file is: SaveState, left column,
                ' CaptureSnapshot, RestoreState, then a new start for the right column, the right
                ' column, AddExtra and RestoreSnapshot. The check box block below uses the same
                ' order.
                layout.CaptureSnapshot(True)
                layout.RestoreState()
                ' SetPositions gives the right column its starting values. Its last value, 110,
                ' repeats the second boundary set before the left column, and the combo grid below
                ' does the same, with 120 in both places.
                layout.SetPositions(335, 107, 110)
                items(348) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(586974), StringTable.ReadString(28409), 530, 0, 0, 0, 0, "", 0, 0, 0, 0)
                items(350) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(6315), 129, 532, 0, 0, 0, "", 0, 0, 0)
                items(369) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679438), StringTable.ReadString(28412), 133, 1758, 0, 0, 0, "", 0, 0, 0)
                ' AddExtra lists every input control built in both columns since SaveState, and no
                ' labels or headings. A control added to either column needs its slot added here
                ' as well.
                layout.AddExtra(346, 349, 347, 348, 350, 369)
                ' Every CaptureSnapshot and RestoreSnapshot call in this file passes True. Here
                ' the restore follows AddExtra, and heading 402 is the first control built after
                ' it.
                layout.RestoreSnapshot(True)
                items(402) = layout.BuildHeadingPanel(StringTable.ReadString(679469), 0, 0, 0)
                ' After the snapshot is restored, the boundaries are set again to the same 110 and
                ' 110 used before the two columns, so the single-column panel that follows does
                ' not depend on what the right column left behind.
                layout.SetBoundaries(110, 110)
                ' The eight combos of this panel all pass 0 as width except slot 381, which passes
                ' 150. Their second ids are all different, 946 to 950 and 1742, 1743 and 1747, and
                ' only slots 403 and 404 share a first id, 69.
                items(403) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679530), StringTable.ReadString(6104), 69, 950, 0, 0, 0, "", 0, 0, 0)
                items(404) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(628080), StringTable.ReadString(93021), 69, 949, 0, 0, 0, "", 0, 0, 0)
                items(405) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(628105), StringTable.ReadString(628130), 266, 946, 0, 0, 0, "", 0, 0, 0)
                items(406) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(628139), StringTable.ReadString(605834), 267, 947, 0, 0, 0, "", 0, 0, 0)
                items(407) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(628168), StringTable.ReadString(28409), 268, 948, 0, 0, 0, "", 0, 0, 0)
                items(410) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679563), StringTable.ReadString(93016), 780, 1742, 0, 0, 0, "", 0, 0, 0)
                items(411) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679588), StringTable.ReadString(20641), 781, 1743, 0, 0, 0, "", 0, 0, 0)
                items(381) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679611), StringTable.ReadString(679622), 784, 1747, 150, 0, 0, "", 0, 0, 0)
                items(408) = layout.BuildHeadingPanel(StringTable.ReadString(679645), 0, 0, 0)
                ' The three combos after this share the ids 786 and 1757 and differ only in label
                ' and default text.
                layout.SetBoundaries(285, 250)
                items(366) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679708), StringTable.ReadString(679799), 786, 1757, 0, 0, 0, "", 0, 0, 0)
                items(367) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679818), StringTable.ReadString(679911), 786, 1757, 0, 0, 0, "", 0, 0, 0)
                items(368) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679922), StringTable.ReadString(680007), 786, 1757, 0, 0, 0, "", 0, 0, 0)
                layout.Push(148, 110)
                items(423) = layout.BuildHeadingPanel(StringTable.ReadString(622055), 0, 0, 0)
                ' SaveState is taken right after heading 423, before the five left-hand boxes, and
                ' RestoreState returns there for the four right-hand boxes. Every box in both
                ' columns passes 226 as its id.
                layout.SaveState()

                ' Five boxes go in the left column and four in the right, starting at cursor top
                ' 340. Slot 360 is not used between them.
                items(355) = layout.BuildCheckBox(StringTable.ReadString(680020), 1, 226, 0, "", 0, 0)
                items(356) = layout.BuildCheckBox(StringTable.ReadString(680057), 1, 226, 0, "", 0, 0)
                items(357) = layout.BuildCheckBox(StringTable.ReadString(680132), 1, 226, 0, "", 0, 0)
                items(358) = layout.BuildCheckBox(StringTable.ReadString(578791), 1, 226, 0, "", 0, 0)
                items(359) = layout.BuildCheckBox(StringTable.ReadString(680211), 1, 226, 0, "", 0, 0)
                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetCursorTop(340)
                items(361) = layout.BuildCheckBox(StringTable.ReadString(680256), 1, 226, 0, "", 0, 0)
                ' Slot 362 is the only box in this block built with 0 as its second argument; the
                ' other eight pass 1.
                items(362) = layout.BuildCheckBox(StringTable.ReadString(680303), 0, 226, 0, "", 0, 0)
                items(363) = layout.BuildCheckBox(StringTable.ReadString(680378), 1, 226, 0, "", 0, 0)
                items(364) = layout.BuildCheckBox(StringTable.ReadString(680437), 1, 226, 0, "", 0, 0)
                layout.AddExtra(355, 356, 357, 358, 359, 361, 362, 363, 364)
                layout.RestoreSnapshot(True)
                items(424) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)

                items(365) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680470), StringTable.ReadString(5938), 783, 1745, 0, 0, 0, "", 0, 0, 0)
                ' Slots 353, 352 and 354 are built in that order. 352 and 354 share ids 132 and
                ' 1518 and differ only in caption and in their third argument, 3 and 2.
                items(353) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(352) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(680513), 3, 132, 1518, 0, 0, 0, "", 0, 0, 0)
                items(354) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(680556), 2, 132, 1518, 0, 0, 0, "", 0, 0, 0)

                items(426) = layout.BuildHeadingPanel(StringTable.ReadString(680599), 0, 0, 0)
                layout.SaveState()

                ' SetBoundaries(40, 120) is set once, before the left column, and applies to both
                ' columns of the combo grid. Its second value, 120, comes back as the last value
                ' of SetPositions for the right column.
                layout.SetBoundaries(40, 120)
                ' Eight combos go in the left column and seven in the right, which starts at
                ' SetPositions(250, 47, 120). All 15 use the same 778 and 2573 ids.
                items(386) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680626), StringTable.ReadString(680633), 778, 2573, 0, 0, 0, "", 0, 0, 0)
                items(387) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680648), StringTable.ReadString(680655), 778, 2573, 0, 0, 0, "", 0, 0, 0)
                items(388) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680664), StringTable.ReadString(680671), 778, 2573, 0, 0, 0, "", 0, 0, 0)
                items(389) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680688), StringTable.ReadString(680695), 778, 2573, 0, 0, 0, "", 0, 0, 0)
                items(390) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680706), StringTable.ReadString(680713), 778, 2573, 0, 0, 0, "", 0, 0, 0)
                items(391) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680724), StringTable.ReadString(680731), 778, 2573, 0, 0, 0, "", 0, 0, 0)
                items(392) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680742), StringTable.ReadString(680749), 778, 2573, 0, 0, 0, "", 0, 0, 0)
                items(393) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680760), StringTable.ReadString(680767), 778, 2573, 0, 0, 0, "", 0, 0, 0)
                layout.RestoreState()
                layout.SetPositions(250, 47, 120)
                items(394) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680778), StringTable.ReadString(680785), 778, 2573, 0, 0, 0, "", 0, 0, 0)
                items(395) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680796), StringTable.ReadString(680803), 778, 2573, 0, 0, 0, "", 0, 0, 0)
                items(396) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680814), StringTable.ReadString(680821), 778, 2573, 0, 0, 0, "", 0, 0, 0)
                items(397) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680832), StringTable.ReadString(680841), 778, 2573, 0, 0, 0, "", 0, 0, 0)
                items(398) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680854), StringTable.ReadString(680859), 778, 2573, 0, 0, 0, "", 0, 0, 0)
                items(399) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680872), StringTable.ReadString(680877), 778, 2573, 0, 0, 0, "", 0, 0, 0)
                items(400) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(680886), StringTable.ReadString(680891), 778, 2573, 0, 0, 0, "", 0, 0, 0)

                ' This combo grid has no CaptureSnapshot and RestoreSnapshot pair. AddExtra is
                ' followed directly by the Push for the next panel. Its list covers all 15 combos
                ' from both columns, 386 to 400.
                layout.AddExtra(386, 387, 388, 389, 390, 391, 392, 393, 394, 395, 396, 397, 398, 399, 400)
                layout.Push(218, 200)

                items(427) = layout.BuildHeadingPanel(StringTable.ReadString(680900), 0, 0, 0)
                ' The three output boxes pass the same id, 753, and the same second caption, and
                ' differ only in their first caption. They are the last controls of screen 171, so
                ' nothing built after them depends on where they leave the layout.
                items(382) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(680931), StringTable.ReadString(574783), 753, 0, 0, 0, "", 0, 0, 0)
                items(383) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(680998), StringTable.ReadString(574783), 753, 0, 0, 0, "", 0, 0, 0)
                items(384) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(681051), StringTable.ReadString(574783), 753, 0, 0, 0, "", 0, 0, 0)
            ' Screen 172 is one panel: a 2 × 2 grid of text boxes under column titles and
            ' separator lines, then check boxes, a combo and lists under a heading and two
            ' sub-headings. It uses slots from 1 to 46 but leaves several of them, such as 13, 15
            ' and 30 to 33, set to Nothing.
            Case 172

                ' Screens 172, 173 and 174 read the same title id, 201744, and all three open with
                ' a heading that reads 83455.
                title = StringTable.ReadString(201744)
                itemCount = 46
                ' The highest slot this screen assigns is 46 (items(46), the last sub-heading),
                ' which matches itemCount.
                ReDim items(itemCount)

                ' This Push passes True as a third argument, as the first Push of screen 177 does;
                ' screens 173 and 174 open their similar grids with two-argument Push calls.
                layout.Push(170, 110, True)
                ' col1A and col2A are 130 apart. All titles, lines and boxes of the grid take
                ' their column only from these two variables, so moving a column means changing
                ' its variable once.
                col1A = 140
                col2A = 270
                items(6) = layout.BuildHeadingPanel(StringTable.ReadString(83455), 0, 0, 0)

                ' The header area is always built in the same order: a title at the first column,
                ' a line at the first column, a title at 0, two titles built inactive, a short
                ' line at 0, then a second line built inactive at the first column. Screens 173,
                ' 174 and 179 build the same sequence with their own column values.
                items(17) = layout.BuildLabelTitle(StringTable.ReadString(681098), col1A, 0, 0, 0)
                items(27) = layout.BuildLine(240, col1A, 0, 0)
                items(14) = layout.BuildLabelTitle(StringTable.ReadString(681143), 0, 0, 0, 0)
                layout.Deactivate()
                items(8) = layout.BuildLabelTitle(StringTable.ReadString(681172), col1A, 0, 0, 0)
                items(9) = layout.BuildLabelTitle(StringTable.ReadString(681199), col2A, 0, 0, 0)
                layout.Activate()
                items(29) = layout.BuildLine(90, 0, 0, 0)
                layout.Deactivate()

                items(28) = layout.BuildLine(240, col1A, 0, 0)
                layout.Activate()

                layout.SetPosition2(2)
                items(10) = layout.BuildLabel(StringTable.ReadString(681172), 0, 0, 0, 0)
                layout.Deactivate()
                ' The four boxes in slots 1 to 4 make a 2 × 2 grid. Slots 1 and 2 sit at col1A and
                ' slots 3 and 4 at col2A, and each row starts with its own label (10, 11).
                items(1) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(681226), StringTable.ReadString(92501), 3051, 0, 0, col1A, 0, "", 0, 0, 0, 0)
                ' Slot 3 takes id 3052, the id after slot 1's 3051, so the ids 3051 to 3054 follow
                ' the build order 1, 3, 2, 4 and not slot order. Screen 174 numbers its grid the
                ' same way.
                items(3) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(681311), StringTable.ReadString(28412), 3052, 0, 0, col2A, 0, "", 0, 0, 0, 0)
                layout.Activate()
                items(11) = layout.BuildLabel(StringTable.ReadString(681199), 0, 0, 0, 0)

                layout.Deactivate()
                items(2) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(681396), StringTable.ReadString(20641), 3053, 0, 0, col1A, 0, "", 0, 0, 0, 0)
                items(4) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(681481), StringTable.ReadString(93013), 3054, 0, 0, col2A, 0, "", 0, 0, 0, 0)
                layout.Activate()
                items(12) = layout.BuildHeadingPanel(StringTable.ReadString(251297), 0, 0, 0)

                ' Each box on this screen passes its own id, 3180 to 3185 in build order, instead
                ' of the shared 226 used on other screens. Slot 38, which falls between them, is a
                ' label built later, and slot 40 is the sub-heading.
                items(34) = layout.BuildCheckBox(StringTable.ReadString(365605), 1, 3180, 0, "", 0, 0)
                items(35) = layout.BuildCheckBox(StringTable.ReadString(681566), 1, 3181, 0, "", 0, 0)
                items(36) = layout.BuildCheckBox(StringTable.ReadString(681601), 1, 3182, 0, "", 0, 0)
                items(37) = layout.BuildCheckBox(StringTable.ReadString(681632), 1, 3183, 0, "", 0, 0)
                ' Slots 39 and 41 are the only boxes on this screen that pass a caption in the
                ' fifth argument, and slot 41 also passes 62 in the fourth and is built with 0
                ' where the others pass 1.
                items(39) = layout.BuildCheckBox(StringTable.ReadString(681669), 1, 3184, 0, StringTable.ReadString(681730), 0, 0)
                items(41) = layout.BuildCheckBox(StringTable.ReadString(681739), 0, 3185, 62, StringTable.ReadString(681901), 0, 0)

                'dropdown
                items(42) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(681910), StringTable.ReadString(581209), 1810, 3186, 0, 82, 220, "", 0, 0, 0)

                items(40) = layout.BuildSubHeadingPanel(StringTable.ReadString(593127), 0, 0, 0, 0)
                ' Slot 5 passes width 75 and 120 two positions later. The label in slot 38 that
                ' follows is built between Deactivate and Activate at column 250, the same
                ' arrangement every grid row here uses for its second control.
                items(5) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1806, 3187, 75, 0, 120, "", 0, 0, 0)

                layout.Deactivate()
                items(38) = layout.BuildLabel(StringTable.ReadString(29421), 250, 0, 0, 0)
                layout.Activate()
                ' The three lists pass width 240 and 270 two positions later, and their ids run
                ' together, 1807 to 1809 and 3188 to 3190. Only the middle one passes 3 as its
                ' third argument; the other two pass 0.
                items(43) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(681993), 0, 1807, 3188, 240, 0, 270, "", 0, 0, 0)
                items(44) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(682080), 3, 1808, 3189, 240, 0, 270, "", 0, 0, 0)
                items(45) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(682157), 0, 1809, 3190, 240, 0, 270, "", 0, 0, 0)
                items(46) = layout.BuildSubHeadingPanel(StringTable.ReadString(184656), 0, 0, 0, 0)

                ' Slot 7 is built last although its slot number is low. Slots are fixed per
                ' control, so build order can change without any slot changing, as long as each
                ' slot stays at most itemCount.
                items(7) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(189821), 6, 1607, 2514, 120, 0, 70, "", 0, 0, 0)
            ' Screen 173 places two halves side by side using SaveState and RestoreState: the left
            ' half is a 2 × 2 grid at col1B and col2B with its own title rows, the right half a
            ' second grid at the cursor and col4B. List and combo panels then follow in a single
            ' column.
            Case 173

                title = StringTable.ReadString(201744)
                itemCount = 46
                ' The highest slot this screen assigns is 46 (items(46) in the right column),
                ' which matches itemCount.
                ReDim items(itemCount)

                layout.Push(180, 100)
                ' col1B and col2B are 120 apart, and so are col3B and col4B, 400 and 520.
                col1B = 140
                col2B = 260
                col3B = 400
                col4B = 520
                items(30) = layout.BuildHeadingPanel(StringTable.ReadString(83455), 0, 0, 0)
                ' SaveState is taken right after heading 30, before the header lines and the left
                ' grid. The right half returns there with RestoreState and then moves its cursor
                ' top to col3B.
                layout.SaveState()
                items(23) = layout.BuildLabelTitle(StringTable.ReadString(682244), col1B, 0, 0, 0)
                items(34) = layout.BuildLine(220, col1B, 0, 0)
                items(19) = layout.BuildLabelTitle(StringTable.ReadString(681143), 0, 0, 0, 0)
                layout.Deactivate()
                ' Titles 13 and 14 read captions 681172 and 681199, the same ids screen 172 uses
                ' for its titles in slots 8 and 9 and its row labels in slots 10 and 11.
                items(13) = layout.BuildLabelTitle(StringTable.ReadString(681172), col1B, 0, 0, 0)
                items(14) = layout.BuildLabelTitle(StringTable.ReadString(681199), col2B, 0, 0, 0)
                layout.Activate()
                items(35) = layout.BuildLine(90, 0, 0, 0)
                layout.Deactivate()
                items(38) = layout.BuildLine(220, col1B, 0, 0)

                layout.Activate()
                layout.SetPosition2(2)
                'label
                items(39) = layout.BuildLabelTitle(StringTable.ReadString(682269), col1B, 0, 0, 0)
                layout.Deactivate()
                'label
                items(41) = layout.BuildLabelTitle(StringTable.ReadString(682278), col2B, 0, 0, 0)
                layout.Activate()
                items(15) = layout.BuildLabel(StringTable.ReadString(682287), 0, 0, 0, 0)
                layout.Deactivate()
                ' The left half holds slots 1 to 4 at col1B and col2B. The right half holds slots
                ' 5 to 8, with the first box of each row at the cursor and the second at col4B.
                items(1) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(682326), StringTable.ReadString(92501), 1752, 0, 0, col1B, 0, "", 0, 0, 0, 0)
                items(3) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(682347), StringTable.ReadString(28412), 1754, 0, 0, col2B, 0, "", 0, 0, 0, 0)
                layout.Activate()
                'label
                items(40) = layout.BuildLabelTitle(StringTable.ReadString(682368), col1B, 0, 0, 0)
                layout.Deactivate()
                'label
                items(42) = layout.BuildLabelTitle(StringTable.ReadString(682377), col2B, 0, 0, 0)
                layout.Activate()
                items(16) = layout.BuildLabel(StringTable.ReadString(682386), 0, 0, 0, 0)
                layout.Deactivate()
                items(2) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(682425), StringTable.ReadString(20641), 1753, 0, 0, col1B, 0, "", 0, 0, 0, 0)
                items(4) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(682446), StringTable.ReadString(93013), 1755, 0, 0, col2B, 0, "", 0, 0, 0, 0)
                layout.Activate()
                ' CaptureSnapshot is taken after the left grid's last Activate, when the left half
                ' is complete. RestoreSnapshot, called after AddExtra, returns to it before
                ' heading 31.
                layout.CaptureSnapshot(True)
                layout.RestoreState()
                ' col3B is used both as the cursor top here and as the column of items(24).
                ' Changing it moves both.
                layout.SetCursorTop(col3B)
                items(24) = layout.BuildLabelTitle(StringTable.ReadString(682467), col3B, 0, 0, 0)

                ' After the first title at col3B, every control of the right half passes column 0
                ' or col4B, so col4B alone places the second column.
                items(36) = layout.BuildLine(220, 0, 0, 0)
                items(17) = layout.BuildLabelTitle(StringTable.ReadString(681172), 0, 0, 0, 0)
                layout.Deactivate()
                items(18) = layout.BuildLabelTitle(StringTable.ReadString(681199), col4B, 0, 0, 0)
                layout.Activate()
                items(37) = layout.BuildLine(220, 0, 0, 0)
                items(43) = layout.BuildLabelTitle(StringTable.ReadString(682502), 0, 0, 0, 0)
                layout.Deactivate()
                items(45) = layout.BuildLabelTitle(StringTable.ReadString(682511), col4B, 0, 0, 0)
                layout.Activate()
                ' The right half reuses the left half's ids: slot 5 takes 1752 like slot 1, slot 7
                ' takes 1754 like slot 3, slot 6 takes 1753 like slot 2, and slot 8 takes 1755
                ' like slot 4.
                items(5) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(682520), StringTable.ReadString(92501), 1752, 0, 0, 0, 0, "", 0, 0, 0, 0)
                layout.Deactivate()
                items(7) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(682541), StringTable.ReadString(28415), 1754, 0, 0, col4B, 0, "", 0, 0, 0, 0)
                layout.Activate()
                items(44) = layout.BuildLabelTitle(StringTable.ReadString(682562), 0, 0, 0, 0)
                layout.Deactivate()
                items(46) = layout.BuildLabelTitle(StringTable.ReadString(682571), col4B, 0, 0, 0)
                layout.Activate()
                items(6) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(682580), StringTable.ReadString(28409), 1753, 0, 0, 0, 0, "", 0, 0, 0, 0)
                layout.Deactivate()
                items(8) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(682601), StringTable.ReadString(20644), 1755, 0, 0, col4B, 0, "", 0, 0, 0, 0)
                layout.Activate()
                ' Only the eight text boxes are listed, in the order of their rows: 1 and 3, 2 and
                ' 4, then 5 and 7, 6 and 8. The titles and lines in the two columns are left out.
                layout.AddExtra(1, 3, 2, 4, 5, 7, 6, 8)
                layout.RestoreSnapshot(True)
                items(31) = layout.BuildHeadingPanel(StringTable.ReadString(682622), 0, 0, 0)
                ' SetGap is raised to 230 for the two lists that follow and set back to 110 before
                ' the next panel. The later SetGap(110) after heading 33 passes the same value
                ' again.
                layout.SetGap(230)

                ' Screen 174 builds these two captions with the same second ids, 1759 and 1760,
                ' but with first ids 791 and 792 and a width of 200.
                items(22) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(682675), 0, 787, 1759, 0, 0, 0, "", 0, 0, 0)
                items(27) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(682722), 0, 788, 1760, 0, 0, 0, "", 0, 0, 0)
                ' Under heading 32, slots 9 and 10 share first id 51 and differ in second id, 1733
                ' and 1734, and slots 11 and 12 share ids 50 and 1169 and pass 6. Screens 174 and
                ' 175 build the same four controls.
                items(32) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                layout.SetGap(110)
                ' dropdown
                items(9) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(682759), StringTable.ReadString(575861), 51, 1733, 0, 0, 0, "", 0, 0, 0)
                ' dropdown
                items(10) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(682790), StringTable.ReadString(575861), 51, 1734, 0, 0, 0, "", 0, 0, 0)
                'list
                items(11) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(682819), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                'list
                items(12) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(682860), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                ' Under heading 33, the combos in slots 25 and 26 use ids 789/1731 and 790/1732.
                ' Screen 174 builds them again with default texts 102424 and 667746, and screen
                ' 175 builds the first one with 102424.
                items(33) = layout.BuildHeadingPanel(StringTable.ReadString(682903), 0, 0, 0)
                layout.SetGap(110)
                'dropdown
                items(25) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(682982), StringTable.ReadString(102417), 789, 1731, 0, 0, 0, "", 0, 0, 0)
                'dropdown
                items(26) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(683037), StringTable.ReadString(683082), 790, 1732, 0, 0, 0, "", 0, 0, 0)
            ' Screen 174 has one 2 × 2 grid in the style of screen 172, then the list and option
            ' panels of screen 173, built without SetGap, without SaveState and with a list width
            ' of 200.
            Case 174

                title = StringTable.ReadString(201744)
                itemCount = 30
                ' The highest slot this screen assigns is 30 (items(30), a title in the second
                ' column), which matches itemCount.
                ReDim items(itemCount)

                layout.Push(180, 110)
                col1C = 140
                col2C = 270
                items(21) = layout.BuildHeadingPanel(StringTable.ReadString(83455), 0, 0, 0)

                ' Slot 19 reads caption 682467 and slot 18 reads 682244, the same two captions
                ' screen 173 uses for slots 24 and 23.
                items(19) = layout.BuildLabelTitle(StringTable.ReadString(682467), col1C, 0, 0, 0)
                items(24) = layout.BuildLine(240, col1C, 0, 0)
                items(18) = layout.BuildLabelTitle(StringTable.ReadString(682244), 0, 0, 0, 0)
                layout.Deactivate()
                items(14) = layout.BuildLabelTitle(StringTable.ReadString(681172), col1C, 0, 0, 0)
                items(15) = layout.BuildLabelTitle(StringTable.ReadString(681199), col2C, 0, 0, 0)
                layout.Activate()
                items(26) = layout.BuildLine(90, 0, 0, 0)
                layout.Deactivate()
                items(25) = layout.BuildLine(240, col1C, 0, 0)
                layout.Activate()
                layout.SetPosition2(2)
                items(27) = layout.BuildLabelTitle(StringTable.ReadString(683089), col1C, 0, 0, 0)
                layout.Deactivate()
                items(29) = layout.BuildLabelTitle(StringTable.ReadString(683110), col2C, 0, 0, 0)
                layout.Activate()
                items(16) = layout.BuildLabel(StringTable.ReadString(681172), 0, 0, 0, 0)
                layout.Deactivate()
                ' The four boxes take ids 2558 to 2561 in build order, so slot 3 gets 2559 and
                ' slot 2 gets 2560.
                items(1) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(683131), StringTable.ReadString(92501), 2558, 0, 0, col1C, 0, "", 0, 0, 0, 0)
                items(3) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(683164), StringTable.ReadString(28412), 2559, 0, 0, col2C, 0, "", 0, 0, 0, 0)
                layout.Activate()
                items(28) = layout.BuildLabelTitle(StringTable.ReadString(683197), col1C, 0, 0, 0)
                layout.Deactivate()
                items(30) = layout.BuildLabelTitle(StringTable.ReadString(683218), col2C, 0, 0, 0)
                layout.Activate()
                items(17) = layout.BuildLabel(StringTable.ReadString(681199), 0, 0, 0, 0)
                layout.Deactivate()
                items(2) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(683239), StringTable.ReadString(20641), 2560, 0, 0, col1C, 0, "", 0, 0, 0, 0)
                items(4) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(683272), StringTable.ReadString(93013), 2561, 0, 0, col2C, 0, "", 0, 0, 0, 0)
                layout.Activate()
                ' The remaining panels repeat screen 173's list and option panels control for
                ' control, under new slot numbers: 6 and 7, then 8 to 11, then 12 and 13.
                items(22) = layout.BuildHeadingPanel(StringTable.ReadString(682622), 0, 0, 0)
                ' Both lists pass 200 as width where screen 173 passes 0.
                items(6) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(682675), 0, 791, 1759, 200, 0, 0, "", 0, 0, 0)
                items(7) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(682722), 0, 792, 1760, 200, 0, 0, "", 0, 0, 0)

                items(23) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                items(8) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(682759), StringTable.ReadString(575861), 51, 1733, 0, 0, 0, "", 0, 0, 0)
                items(9) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(682790), StringTable.ReadString(575861), 51, 1734, 0, 0, 0, "", 0, 0, 0)
                items(10) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(682819), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                items(11) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(682860), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                items(20) = layout.BuildHeadingPanel(StringTable.ReadString(682903), 0, 0, 0)
                items(12) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(682982), StringTable.ReadString(102424), 789, 1731, 0, 0, 0, "", 0, 0, 0)
                items(13) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(683037), StringTable.ReadString(667746), 790, 1732, 0, 0, 0, "", 0, 0, 0)
            ' Screen 175 is a single column with no Deactivate rows: each heading is followed by
            ' one or two inputs, and a second Push opens a panel with a check box followed by
            ' option lists and a combo.
            Case 175

                title = StringTable.ReadString(577831)
                itemCount = 27
                ' Inputs use slots 1 to 9 and 13 to 18, and headings use 19 to 27. Slots 10 to 12
                ' are never assigned and stay Nothing.
                ReDim items(itemCount)

                layout.Push(185, 200)
                items(19) = layout.BuildHeadingPanel(StringTable.ReadString(683305), 0, 0, 0)
                ' Each text box here has its own id, and together with the two combos they use
                ' every id from 1762 to 1768, neither in slot order nor in build order.
                items(1) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(683338), StringTable.ReadString(574452), 1766, 0, 0, 0, "", 0, 0, 0)
                items(20) = layout.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
                items(7) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574452), 1767, 0, 0, 0, "", 0, 0, 0)
                items(21) = layout.BuildHeadingPanel(StringTable.ReadString(683389), 0, 0, 0)
                items(2) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(683412), StringTable.ReadString(574452), 1762, 0, 0, 0, "", 0, 0, 0)
                items(22) = layout.BuildHeadingPanel(StringTable.ReadString(683469), 0, 0, 0)
                'dropdown
                items(18) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(682982), StringTable.ReadString(102424), 789, 1731, 110, 0, 0, "", 0, 0, 0)
                items(23) = layout.BuildHeadingPanel(StringTable.ReadString(683500), 0, 0, 0)
                items(3) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(683551), StringTable.ReadString(574452), 1768, 0, 0, 0, "", 0, 0, 0)
                ' Combos 4 and 6 share first id 794 and take 1763 and 1764, each built right after
                ' the text box under the same heading.
                items(4) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(683594), StringTable.ReadString(28406), 794, 1763, 110, 0, 0, "", 0, 0, 0)
                items(24) = layout.BuildHeadingPanel(StringTable.ReadString(683639), 0, 0, 0)
                items(5) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(683686), StringTable.ReadString(574452), 1765, 0, 0, 0, "", 0, 0, 0)
                items(6) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(683739), StringTable.ReadString(28406), 794, 1764, 110, 0, 0, "", 0, 0, 0)
                items(25) = layout.BuildHeadingPanel(StringTable.ReadString(579400), 0, 0, 0)
                items(8) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(683782), StringTable.ReadString(575861), 51, 1733, 110, 0, 0, "", 0, 0, 0)
                items(9) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(683841), StringTable.ReadString(575861), 51, 1734, 110, 0, 0, "", 0, 0, 0)
                layout.Push(140, 110)
                items(26) = layout.BuildHeadingPanel(StringTable.ReadString(683892), 0, 0, 0)
                ' Slot 17 is the only check box on this screen, with the 226 id most boxes in this
                ' file share.
                items(17) = layout.BuildCheckBox(StringTable.ReadString(683937), 1, 226, 0, "", 0, 0)
                items(27) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                ' The 3/207 list with caption 578896 is built on screens 171, 175, 177, 178, 179
                ' and 180, in a different slot on most of them.
                items(13) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(15) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(682819), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                items(16) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(682860), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                ' This 627/1504 combo is also slot 80 of screen 177. It is built last here
                ' although slot 14 is lower than slots 15 and 16, which are built before it.
                items(14) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(654694), StringTable.ReadString(20647), 627, 1504, 0, 0, 0, "", 0, 0, 0)
            ' No layout call is made in this Case, so any Push or state call for screen 176
            ' happens inside BuildPlotControls, which receives the same layout object.
            Case 176
                ' This screen does not set title, itemCount or items here. They are passed ByRef,
                ' so they come back as BuildPlotControls leaves them.
                PlotButtonLayout.BuildPlotControls(screenId, title, itemCount, items, layout)
            ' Screen 177 has a top panel of text boxes each paired with a list at rightCol, a wide
            ' statistics list, two plot columns of paired combos, single-column option panels, a
            ' two-column block of check boxes and plot commands, and the shared section at slots
            ' 154 to 166.
            Case 177

                title = StringTable.ReadString(683992)
                itemCount = 166
                ReDim items(itemCount)

                layout.Push(135, 200, True)
                statsHeader = ""
                ' rightCol is 434 for items(149), items(2) and items(4) only. It is given a new
                ' value before the plot columns.
                rightCol = 434
                listCol = 110
                items(109) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                items(149) = layout.BuildLabelTitle(StringTable.ReadString(586447), rightCol, 0, 0, 0)
                items(1) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(604771), StringTable.ReadString(574452), 2001, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                ' Both lists pass the same caption and ids 143 and 538, listCol as width, rightCol
                ' as column and 2 in the next position; each sits on the row of the text box built
                ' just before it.
                items(2) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(684093), 5, 143, 538, listCol, rightCol, 2, "", 0, 0, 0)
                layout.Activate()
                items(3) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(604794), StringTable.ReadString(574452), 1806, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(4) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(684093), 5, 143, 538, listCol, rightCol, 2, "", 0, 0, 0)
                layout.Activate()
                ' A spacer takes an item slot like any control, here 95. Slot 96 below is the
                ' other one.
                items(95) = layout.BuildSpacer(10)
                ' Slots 91 and 92 pass the 574783 second caption that screens 178 to 180 give
                ' their boxes in slots 5 and 6, and slot 92 also shares the 620913 caption of slot
                ' 6 there.
                items(91) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 140, 0, 0, 0, "", 0, 0, 0)
                items(92) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574783), 1808, 0, 0, 0, "", 0, 0, 0)
                items(107) = layout.BuildHeadingPanel(StringTable.ReadString(583595), 0, 0, 0)
                statsHeader = StringTable.ReadString(5922)

                ' After the loop, statsHeader is the piece from 5922 followed by 39 copies of the
                ' piece from 684138, 40 pieces in all. JoinColumnNames receives the whole string.
                For k = 1 To 39
                    statsHeader = (statsHeader & StringTable.ReadString(684138))
                Next
                ' JoinColumnNames is evaluated before BuildNumericLine runs, so statsHeader must
                ' be complete by this point. Its result goes into the argument that every other
                ' call in this file fills with an empty string literal.
                items(5) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(684151), 1, 803, 1804, 450, 0, 0, layout.JoinColumnNames(statsHeader, ""), 0, 0, 0)

                ' The +10 and -10 cancel out, so the two arguments still add up to Padding +
                ' LabelWidth.
                items(93) = layout.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(577682), StringTable.ReadString(591069), 1801, 2, 450, (layout.Padding + 10), (layout.LabelWidth - 10), "", 0, 0, 0, 0)

                items(96) = layout.BuildSpacer(5)
                ' Check box 6 passes id 543, which no other control in this file uses.
                items(6) = layout.BuildCheckBox(StringTable.ReadString(586871), 0, 543, 0, "", 0, 0)
                items(110) = layout.BuildHeadingPanel(StringTable.ReadString(591080), 0, 0, 0)
                ' plots
                layout.SaveState()
                plotCol = 155
                ' listCol is set to 110 again, the value it already holds, and is passed to
                ' SetBoundaries as its second value. The plot block is the only place on screen
                ' 177 that calls SetBoundaries.
                listCol = 110
                comboCol = 160
                layout.SetBoundaries(2, listCol)
                items(32) = layout.BuildLabelTitle(StringTable.ReadString(591113), 0, 0, 0, 0)
                layout.Deactivate()

                items(31) = layout.BuildLabelTitle(StringTable.ReadString(591393), plotCol, 0, 0, 0)
                layout.Activate()
                ' Each plot row is a combo with ids 804 and 1802 and its own caption, then,
                ' between Deactivate and Activate, a combo with ids 805 and 1803 at plotCol with
                ' comboCol as width. Every second combo reads the same caption, 679321, and the
                ' same default text, 684178.
                items(112) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(591134), StringTable.ReadString(2962), 804, 1802, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                ' The first combo of each row takes an even slot and its partner the next odd one:
                ' 112 and 113 up to 120 and 121 in this column, and 122 and 123 up to 130 and 131
                ' in the right column.
                items(113) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679321), StringTable.ReadString(684178), 805, 1803, comboCol, plotCol, 0, "", 0, 0, 0)
                layout.Activate()
                items(114) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(591171), StringTable.ReadString(2942), 804, 1802, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(115) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679321), StringTable.ReadString(684178), 805, 1803, comboCol, plotCol, 0, "", 0, 0, 0)
                layout.Activate()
                items(116) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(591208), StringTable.ReadString(2922), 804, 1802, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(117) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679321), StringTable.ReadString(684178), 805, 1803, comboCol, plotCol, 0, "", 0, 0, 0)
                layout.Activate()
                items(118) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(591245), StringTable.ReadString(2885), 804, 1802, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(119) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679321), StringTable.ReadString(684178), 805, 1803, comboCol, plotCol, 0, "", 0, 0, 0)
                layout.Activate()
                items(120) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(591282), StringTable.ReadString(435369), 804, 1802, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(121) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679321), StringTable.ReadString(684178), 805, 1803, comboCol, plotCol, 0, "", 0, 0, 0)
                layout.Activate()

                layout.CaptureSnapshot(True)

                layout.RestoreState()
                ' From here, rightCol (now 350) is used only as the cursor top of the right plot
                ' column. plotCol changes to 470 for that column's titles and combos, while
                ' comboCol stays 160.
                rightCol = 350
                plotCol = 470
                layout.SetCursorTop(rightCol)
                ' The right column's two titles read the same captions as slots 32 and 31 but are
                ' stored in new slots, 53 and 21.
                items(53) = layout.BuildLabelTitle(StringTable.ReadString(591113), 0, 0, 0, 0)
                layout.Deactivate()
                items(21) = layout.BuildLabelTitle(StringTable.ReadString(591393), plotCol, 0, 0, 0)
                layout.Activate()

                items(122) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(591319), StringTable.ReadString(306711), 804, 1802, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(123) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679321), StringTable.ReadString(684178), 805, 1803, comboCol, plotCol, 0, "", 0, 0, 0)
                layout.Activate()
                items(124) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(591356), StringTable.ReadString(372941), 804, 1802, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(125) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679321), StringTable.ReadString(684178), 805, 1803, comboCol, plotCol, 0, "", 0, 0, 0)
                layout.Activate()
                items(126) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(591488), StringTable.ReadString(560042), 804, 1802, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(127) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679321), StringTable.ReadString(684178), 805, 1803, comboCol, plotCol, 0, "", 0, 0, 0)
                layout.Activate()
                items(128) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(591525), StringTable.ReadString(424381), 804, 1802, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(129) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679321), StringTable.ReadString(684178), 805, 1803, comboCol, plotCol, 0, "", 0, 0, 0)
                layout.Activate()
                items(130) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(684199), StringTable.ReadString(560045), 804, 1802, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(131) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(679321), StringTable.ReadString(684178), 805, 1803, comboCol, plotCol, 0, "", 0, 0, 0)
                layout.Activate()

                ' The list holds the 20 combo slots 112 to 131 from both columns. The four column
                ' titles are left out.
                layout.AddExtra(112, 113, 114, 115, 116, 117, 118, 119, 120, 121, 122, 123, 124, 125, 126, 127, 128, 129, 130, 131)
                ' Boxes 69 and 45 each pass their own id, 1566 and 1577, instead of the shared
                ' 226.
                items(111) = layout.BuildHeadingPanel(StringTable.ReadString(653318), 0, 0, 0)
                items(69) = layout.BuildCheckBox(StringTable.ReadString(584370), 0, 1566, 0, "", 0, 0)
                items(45) = layout.BuildCheckBox(StringTable.ReadString(684236), 0, 1577, 0, "", 0, 0)
                layout.Push(105, 110)
                items(41) = layout.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                'dropdown
                items(11) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(586902), StringTable.ReadString(586917), 131, 528, 0, 0, 0, "", 0, 0, 0)
                items(14) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(586930), StringTable.ReadString(28406), 531, 0, 0, 0, 0, "", 0, 0, 0, 0)
                items(12) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(586949), StringTable.ReadString(20647), 529, 0, 0, 0, 0, "", 0, 0, 0, 0)
                items(13) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(586974), StringTable.ReadString(28409), 530, 0, 0, 0, 0, "", 0, 0, 0, 0)
                'dropdown
                items(15) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(6315), 129, 532, 0, 0, 0, "", 0, 0, 0)
                ' Slot 16 adds a sixth combo, ids 140 and 542, which screen 171's panel does not
                ' have.
                items(16) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(586999), 140, 542, 0, 0, 0, "", 0, 0, 0)
                layout.Push(110, 110)
                items(42) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                layout.SaveState()
                ' The left column holds 7, 78, 8, 22 and 9, and the right column holds 10, 23, 77
                ' and 24. AddExtra lists them in that order.
                items(7) = layout.BuildCheckBox(StringTable.ReadString(684297), 1, 226, 0, "", 0, 0)
                items(78) = layout.BuildCheckBox(StringTable.ReadString(684344), 0, 226, 0, "", 0, 0)
                items(8) = layout.BuildCheckBox(StringTable.ReadString(583485), 0, 226, 0, "", 0, 0)
                items(22) = layout.BuildCheckBox(StringTable.ReadString(583020), 0, 226, 0, "", 0, 0)
                items(9) = layout.BuildCheckBox(StringTable.ReadString(684391), 1, 226, 0, "", 0, 0)
                layout.CaptureSnapshot(True)

                layout.RestoreState()
                ' The right column here starts at cursor top 320, 20 less than the 340 used by the
                ' check box blocks of screens 171, 178 and 179.
                layout.SetCursorTop(320)
                items(10) = layout.BuildCheckBox(StringTable.ReadString(684438), 0, 226, 0, "", 0, 0)
                items(23) = layout.BuildCheckBox(StringTable.ReadString(587010), 0, 226, 0, "", 0, 0)
                items(77) = layout.BuildCheckBox(StringTable.ReadString(684493), 1, 226, 0, "", 0, 0)
                items(24) = layout.BuildCheckBox(StringTable.ReadString(587069), 0, 226, 0, "", 0, 0)
                ' In this block RestoreSnapshot comes before AddExtra, the reverse of the order
                ' used in the other two-column blocks.
                layout.RestoreSnapshot(True)
                layout.AddExtra(7, 78, 8, 22, 9, 10, 23, 77, 24)
                items(44) = layout.BuildHeadingPanel(StringTable.ReadString(587377), 0, 0, 0)
                ' This combo passes an empty literal as its default text, the only BuildTextLine
                ' call in this file that does, along with 400 as width and 180 two positions
                ' later.
                items(61) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(684540), "", 648, 1807, 400, 0, 180, "", 0, 0, 0)
                items(49) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                ' This combo and the 142 id also appear on screens 178 to 180.
                items(20) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(575861), 9, 142, 0, 0, 0, "", 0, 0, 0)
                items(19) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(80) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(654694), StringTable.ReadString(20647), 627, 1504, 0, 0, 0, "", 0, 0, 0)
                items(40) = layout.BuildSubHeadingPanel(StringTable.ReadString(184656), 0, 0, 0, 0)
                ' These five lists share ids 244 and 901 and the third argument 6, and are built
                ' in descending slot order, from 68 down to 64.
                items(68) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(599874), 6, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(67) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(684597), 6, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(66) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(37316), 6, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(65) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(37311), 6, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(64) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(684608), 6, 244, 901, 0, 0, 0, "", 0, 0, 0)
                layout.Push(110, 110)
                items(50) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                layout.SaveState()
                ' In the left column each plot command follows a check box: 79 and 25, then 27,
                ' then 29. Only 79 and 27 are built with 1; every box of the right column passes
                ' 0.
                items(79) = layout.BuildCheckBox(StringTable.ReadString(684627), 1, 226, 0, "", 0, 0)
                items(25) = layout.BuildCheckBox(StringTable.ReadString(684678), 0, 226, 0, "", 0, 0)
                ' The command builders get the items array and a second slot number beside the
                ' slot they are assigned to. Here that is 35 for slot 34, and below 39 for 38, 133
                ' for 132, 52 for 51, 147 for 146, 139 for 137 and 143 for 142. No other line on
                ' this screen assigns those second slots. AddExtra at the end of the block lists
                ' both numbers of each pair.
                items(34) = layout.BuildCFCommand(Enums._PlotSubType.CurveFitManyGroups, 35, items, 0, 0, 0)
                items(27) = layout.BuildCheckBox(StringTable.ReadString(684735), 1, 226, 0, "", 0, 0)
                items(38) = layout.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 39, items, 0, 0, 1, 1)
                items(29) = layout.BuildCheckBox(StringTable.ReadString(684768), 0, 226, 0, "", 0, 0)
                items(132) = layout.BuildProbCommand(Enums._ProbPlotSubType.WithDataLabels, 133, items, 0, 0)
                items(135) = layout.BuildLabelTitle(StringTable.ReadString(650295), 0, 0, 0, 0)
                items(51) = layout.BuildHistogramCommand(Enums._HistoPlotSubType.Regular, 52, items, 0)
                ' This plot block uses SaveState and RestoreState without a CaptureSnapshot and
                ' RestoreSnapshot pair. The AddExtra call at the end lists the commands of both
                ' columns and their paired slots. It leaves out the label in slot 135.
                layout.RestoreState()
                ' Cursor top 328 is used by the second column of every plot block on screens 177
                ' to 180, while the check box blocks use 320 or 340.
                layout.SetCursorTop(328)
                items(62) = layout.BuildCheckBox(StringTable.ReadString(684807), 0, 226, 0, "", 0, 0)
                items(26) = layout.BuildCheckBox(StringTable.ReadString(684872), 0, 226, 0, "", 0, 0)

                items(146) = layout.BuildCFCommand(Enums._PlotSubType.CurveFitManyGroups, 147, items, 0, 0, 0)
                items(28) = layout.BuildCheckBox(StringTable.ReadString(684941), 0, 226, 0, "", 0, 0)

                ' This pair is 137 and 139, not 137 and 138; slot 138 is not used by this screen.
                items(137) = layout.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 139, items, 0, 0, 1, 1)
                items(30) = layout.BuildCheckBox(StringTable.ReadString(684988), 0, 226, 0, "", 0, 0)

                items(142) = layout.BuildProbCommand(Enums._ProbPlotSubType.WithDataLabels, 143, items, 0, 0)

                ' The list alternates between the columns in groups: left 79, 25, 34, 35, then
                ' right 62, 26, 146, 147, then left 27, 38, 39 and right 28, 137, 139, then 29,
                ' 132, 133 and 30, 142, 143, ending with the histogram pair 51 and 52, which has
                ' no partner on the right.
                layout.AddExtra(79, 25, 34, 35, 62, 26, 146, 147, 27, 38, 39, 28, 137, 139, 29, 132, 133, 30, 142, 143, 51, 52)
                layout.Push(225, 110)
                items(101) = layout.BuildHeadingPanel(StringTable.ReadString(645956), 0, 0, 0)
                items(102) = layout.BuildSubHeadingPanel(StringTable.ReadString(650473), 0, 0, 0, 0)
                items(76) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(650490), StringTable.ReadString(584601), 645, 1560, 0, 0, 0, "", 0, 0, 0)
                items(74) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(646104), StringTable.ReadString(5938), 69, 1561, 0, 0, 0, "", 0, 0, 0)
                items(103) = layout.BuildSubHeadingPanel(StringTable.ReadString(11844), 0, 0, 0, 0)

                ' Slots 71 and 72 are lists here, with ids 89/141 and 647/1563. Screens 178 to 180
                ' use the same two slot numbers for a forest command and its paired slot, which is
                ' harmless because each call fills only one screen's array.
                items(71) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(598179), 0, 89, 141, 0, 0, 0, "", 0, 0, 0)
                items(72) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(646121), 1, 647, 1563, 0, 0, 0, "", 0, 0, 0)
                items(70) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(650548), StringTable.ReadString(650617), 646, 1562, 300, 0, 0, "", 0, 0, 0)
                items(105) = layout.BuildHeadingPanel(StringTable.ReadString(650646), 0, 0, 0)
                items(17) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(650699), StringTable.ReadString(6315), 651, 1576, 0, 0, 0, "", 0, 0, 0)
                items(73) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(685041), StringTable.ReadString(20647), 806, 1809, 0, 0, 0, "", 0, 0, 0)
                items(106) = layout.BuildHeadingPanel(StringTable.ReadString(585919), 0, 0, 0)
                items(63) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0)
                ' Push gets True as its third argument here, as it does at the start of this
                ' screen and before each later block of 1361 check boxes.
                layout.Push(120, 220, True)
                items(47) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' All four boxes pass 0 and share id 1361, as every box in the 1361 blocks of
                ' screens 178 to 180 does.
                items(150) = layout.BuildCheckBox(StringTable.ReadString(587377), 0, 1361, 0, "", 0, 0)
                items(151) = layout.BuildCheckBox(StringTable.ReadString(587410), 0, 1361, 0, "", 0, 0)
                items(152) = layout.BuildCheckBox(StringTable.ReadString(587457), 0, 1361, 0, "", 0, 0)
                items(153) = layout.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)

                ' BuildSection takes the 13 consecutive slots 154 to 166, which is the top of the
                ' array, since itemCount is 166. New controls on this screen need a free slot
                ' below 154, or else this block and itemCount have to move up together.
                ReportPages.BuildSection(154, 155, 156, 157, 158, 159, 160, 161, 162, 163, 164, 165, 166, items, layout, False, False)


            ' Screen 178 builds a column of four text boxes and two variable boxes, list, combo
            ' and check box panels, a two-column plot block of forest and scatter commands, a
            ' two-column block of 1361 check boxes, and the shared section at 157 to 169. Screens
            ' 179 and 180 reuse most of these controls with the same slot numbers and ids.
            Case 178

                ' Screens 178, 179 and 180 read the same title id, 580629.
                title = StringTable.ReadString(580629)
                itemCount = 169
                ReDim items(itemCount)

                layout.Push(215, 200)
                items(128) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                ' The four text boxes are built in the slot order 1, 3, 2, 4 and take ids 1812 to
                ' 1815 in that order, so slot 3 gets 1813 and slot 2 gets 1814.
                items(1) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(685080), StringTable.ReadString(574452), 1812, 0, 0, 0, "", 0, 0, 0)
                items(3) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(685139), StringTable.ReadString(574452), 1813, 0, 0, 0, "", 0, 0, 0)
                items(2) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(685194), StringTable.ReadString(574452), 1814, 0, 0, 0, "", 0, 0, 0)
                items(4) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(685259), StringTable.ReadString(574452), 1815, 0, 0, 0, "", 0, 0, 0)
                items(129) = layout.BuildSubHeadingPanel(StringTable.ReadString(685320), 0, 0, 0, 0)
                ' Slots 5 and 6 take ids 1816 and 1817 on screens 178, 179 and 180 alike, as the
                ' list in slot 87 takes 809 and 1820 on all three.
                items(5) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 1816, 0, 0, 0, "", 0, 0, 0)
                items(6) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574783), 1817, 0, 0, 0, "", 0, 0, 0)
                items(130) = layout.BuildHeadingPanel(StringTable.ReadString(685357), 0, 0, 0)
                items(87) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(685402), 1, 809, 1820, 180, 0, 0, "", 0, 0, 0)
                items(131) = layout.BuildHeadingPanel(StringTable.ReadString(685447), 0, 0, 0)
                items(7) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(685470), StringTable.ReadString(102431), 7, 1819, 110, 0, 0, "", 0, 0, 0)
                layout.Push(135, 110)
                items(132) = layout.BuildHeadingPanel(StringTable.ReadString(251297), 0, 0, 0)
                ' Boxes 18 to 20 share id 1821, and only the first is built with 1. Boxes 16, 13
                ' and 17 share 226 and are all built with 1.
                items(18) = layout.BuildCheckBox(StringTable.ReadString(685531), 1, 1821, 0, "", 0, 0)
                items(19) = layout.BuildCheckBox(StringTable.ReadString(685590), 0, 1821, 0, "", 0, 0)
                items(20) = layout.BuildCheckBox(StringTable.ReadString(685649), 0, 1821, 0, "", 0, 0)
                items(16) = layout.BuildCheckBox(StringTable.ReadString(582063), 1, 226, 0, "", 0, 0)
                items(13) = layout.BuildCheckBox(StringTable.ReadString(685718), 1, 226, 0, "", 0, 0)
                items(17) = layout.BuildCheckBox(StringTable.ReadString(685757), 1, 226, 0, "", 0, 0)
                items(133) = layout.BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)
                items(12) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(578558), 9, 142, 0, 0, 0, "", 0, 0, 0)
                items(134) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)

                ' Box 127 with id 1553 is built again in slot 127 on screen 179, while screen 180
                ' builds the same caption and id in slot 20.
                items(127) = layout.BuildCheckBox(StringTable.ReadString(576910), 1, 1553, 0, "", 0, 0)
                items(22) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(135) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)

                ' Lists 84 to 86 share ids 50 and 1169 and the third argument 6, the same ids as
                ' screen 173's lists in slots 11 and 12.
                items(84) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(685802), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                items(85) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(685841), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                items(86) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(685878), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                layout.Push(110, 110)
                items(150) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                layout.SaveState()
                items(9) = layout.BuildCheckBox(StringTable.ReadString(181224), 0, 226, 0, "", 0, 0)

                items(70) = layout.BuildLabelTitle(StringTable.ReadString(685905), 0, 0, 0, 0)
                ' Each forest command gets its second slot: 72 for 71, 152 for 151 and 154 for
                ' 153. The label before each one has its own slot (70, 155, 156).
                items(71) = layout.BuildForestCommand(Enums._ForestSubType.PropsOR, 72, items, 0)
                items(155) = layout.BuildLabelTitle(StringTable.ReadString(685956), 0, 0, 0, 0)
                items(151) = layout.BuildForestCommand(Enums._ForestSubType.PropsRR, 152, items, 0)
                items(156) = layout.BuildLabelTitle(StringTable.ReadString(686007), 0, 0, 0, 0)
                items(153) = layout.BuildForestCommand(Enums._ForestSubType.PropsRD, 154, items, 0)
                layout.RestoreState()

                layout.SetCursorTop(328)
                items(44) = layout.BuildCheckBox(StringTable.ReadString(686068), 1, 226, 0, "", 0, 0)
                items(75) = layout.BuildScatterCommand(Enums._PlotSubType.Radial, 76, items, 0, 0, 1, 1)

                items(83) = layout.BuildCheckBox(StringTable.ReadString(686091), 1, 226, 0, "", 0, 0)

                ' The L_Abbe command passes 1 in its fifth argument, where the radial and residual
                ' commands pass 0; screens 179 and 180 build it the same way.
                items(64) = layout.BuildScatterCommand(Enums._PlotSubType.L_Abbe, 65, items, 0, 1, 1, 1)

                ' The list covers the check boxes, the forest, radial and L_Abbe commands and the
                ' paired slots those commands were given. It leaves out the labels in slots 70,
                ' 155 and 156.
                layout.AddExtra(9, 71, 72, 151, 152, 153, 154, 44, 75, 76, 83, 64, 65)
                layout.Push(120, 220, True)
                items(148) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                layout.SaveState()
                ' The left column holds slots 110 to 119 except 113 and 117. The right column
                ' below holds 120 to 126. AddExtra lists all 15.
                items(110) = layout.BuildCheckBox(StringTable.ReadString(686114), 0, 1361, 0, "", 0, 0)
                items(111) = layout.BuildCheckBox(StringTable.ReadString(686119), 0, 1361, 0, "", 0, 0)
                items(112) = layout.BuildCheckBox(StringTable.ReadString(686124), 0, 1361, 0, "", 0, 0)
                items(114) = layout.BuildCheckBox(StringTable.ReadString(686159), 0, 1361, 0, "", 0, 0)
                items(115) = layout.BuildCheckBox(StringTable.ReadString(686228), 0, 1361, 0, "", 0, 0)
                items(116) = layout.BuildCheckBox(StringTable.ReadString(686297), 0, 1361, 0, "", 0, 0)
                items(118) = layout.BuildCheckBox(StringTable.ReadString(686332), 0, 1361, 0, "", 0, 0)
                items(119) = layout.BuildCheckBox(StringTable.ReadString(686401), 0, 1361, 0, "", 0, 0)
                layout.CaptureSnapshot(True)

                layout.RestoreState()
                layout.SetCursorTop(340)
                items(120) = layout.BuildCheckBox(StringTable.ReadString(686470), 0, 1361, 0, "", 0, 0)
                items(121) = layout.BuildCheckBox(StringTable.ReadString(686515), 0, 1361, 0, "", 0, 0)
                items(122) = layout.BuildCheckBox(StringTable.ReadString(686576), 0, 1361, 0, "", 0, 0)
                items(123) = layout.BuildCheckBox(StringTable.ReadString(686655), 0, 1361, 0, "", 0, 0)
                items(124) = layout.BuildCheckBox(StringTable.ReadString(686734), 0, 1361, 0, "", 0, 0)
                items(125) = layout.BuildCheckBox(StringTable.ReadString(686771), 0, 1361, 0, "", 0, 0)
                items(126) = layout.BuildCheckBox(StringTable.ReadString(686808), 0, 1361, 0, "", 0, 0)
                layout.RestoreSnapshot(True)
                layout.AddExtra(110, 111, 112, 114, 115, 116, 118, 119, 120, 121, 122, 123, 124, 125, 126)
                ' BuildSection takes slots 157 to 169, the top 13 of the array (itemCount 169).
                ' Keep the block and itemCount in step.
                ReportPages.BuildSection(157, 158, 159, 160, 161, 162, 163, 164, 165, 166, 167, 168, 169, items, layout, False, False)
            ' Screen 179 repeats most of screen 178 with the same slots and ids, but it opens with
            ' a two-row grid of text boxes at col1D and col2D under titles and lines, and its
            ' forest commands and their labels use slots 171 to 176.
            Case 179

                title = StringTable.ReadString(580629)

                itemCount = 189
                ReDim items(itemCount)

                ' This first Push passes 152 and 160, where screen 178 opens with 215 and 200; the
                ' later Push calls of this screen use the same values as screen 178's.
                layout.Push(152, 160)

                ' col1D is shared by the title, the two separator lines and the first box of each
                ' row, and col2D by the second. Change them only as a pair with textWidthD, so
                ' that 190 + 160 stays below 400.
                col1D = 190
                col2D = 400
                textWidthD = 160
                ' varWidthD is passed only to slots 5 and 6; screen 180 passes the literal 200 for
                ' the same two boxes.
                varWidthD = 200
                items(137) = layout.BuildHeadingPanel(StringTable.ReadString(686855), 0, 0, 0)
                items(132) = layout.BuildLabelTitle(StringTable.ReadString(686892), col1D, 0, 0, 0)
                ' Both separator lines at col1D pass 400, the same value as col2D, while the short
                ' line in slot 159 passes 140.
                items(160) = layout.BuildLine(400, col1D, 0, 0)
                ' This is the only title positioned from layout state instead of a constant. It
                ' takes RunningOffset + 8 at the moment this line runs.
                items(133) = layout.BuildLabelTitle(StringTable.ReadString(686971), 0, layout.RunningOffset + 8, 0, 0)
                items(135) = layout.BuildLabelTitle(StringTable.ReadString(687004), 0, 0, 0, 0)
                layout.Deactivate()
                items(128) = layout.BuildLabelTitle(StringTable.ReadString(687045), col1D, 0, 0, 0)
                items(129) = layout.BuildLabelTitle(StringTable.ReadString(687062), col2D, 0, 0, 0)
                layout.Activate()
                'label
                items(159) = layout.BuildLine(140, 0, 0, 0)
                layout.Deactivate()

                'label
                items(161) = layout.BuildLine(400, col1D, 0, 0)
                layout.Activate()
                layout.SetPosition2(2)
                'label
                items(162) = layout.BuildLabelTitle(StringTable.ReadString(687077), col1D, 0, 0, 0)

                layout.Deactivate()
                'label
                items(164) = layout.BuildLabelTitle(StringTable.ReadString(687124), col2D, 0, 0, 0)
                layout.Activate()
                items(130) = layout.BuildLabel(StringTable.ReadString(687171), 0, 0, 0, 0)
                layout.Deactivate()

                ' The two boxes of each row sit at col1D (190) and col2D (400) with textWidthD
                ' 160. The first one ends at 350, which leaves 50 before the second column.
                items(1) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(687208), StringTable.ReadString(574452), 1825, textWidthD, col1D, 0, "", 0, 0, 0)
                items(2) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(687267), StringTable.ReadString(574452), 1826, textWidthD, col2D, 0, "", 0, 0, 0)
                layout.Activate()
                items(163) = layout.BuildLabelTitle(StringTable.ReadString(687326), col1D, 0, 0, 0)
                layout.Deactivate()
                items(165) = layout.BuildLabelTitle(StringTable.ReadString(687373), col2D, 0, 0, 0)
                layout.Activate()
                items(131) = layout.BuildLabel(StringTable.ReadString(687420), 0, 0, 0, 0)
                layout.Deactivate()
                ' The second row takes ids 1827 and 1828 after the first row's 1825 and 1826, so
                ' here the ids follow both slot order and build order, 1 to 4.
                items(3) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(687453), StringTable.ReadString(574452), 1827, textWidthD, col1D, 0, "", 0, 0, 0)
                items(4) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(687512), StringTable.ReadString(574452), 1828, textWidthD, col2D, 0, "", 0, 0, 0)
                layout.Activate()

                items(138) = layout.BuildSubHeadingPanel(StringTable.ReadString(685320), 0, 0, 0, 0)
                items(5) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 1816, varWidthD, 0, 0, "", 0, 0, 0)
                items(6) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574783), 1817, varWidthD, 0, 0, "", 0, 0, 0)
                items(139) = layout.BuildHeadingPanel(StringTable.ReadString(685357), 0, 0, 0)

                items(87) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(685402), 1, 809, 1820, 180, 0, 0, "", 0, 0, 0)
                items(140) = layout.BuildHeadingPanel(StringTable.ReadString(685447), 0, 0, 0)
                ' This combo passes 200 in the position after its column, where screen 178's combo
                ' in slot 7 passes 0.
                items(7) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(685470), StringTable.ReadString(102431), 7, 1819, 110, 0, 200, "", 0, 0, 0)
                layout.Push(135, 110)
                items(141) = layout.BuildHeadingPanel(StringTable.ReadString(251297), 0, 0, 0)
                ' Boxes 18 to 20 keep screen 178's id, 1821, and its pattern of 1 for the first
                ' box only, but read different captions, 687571, 687620 and 687669.
                items(18) = layout.BuildCheckBox(StringTable.ReadString(687571), 1, 1821, 0, "", 0, 0)
                items(19) = layout.BuildCheckBox(StringTable.ReadString(687620), 0, 1821, 0, "", 0, 0)
                items(20) = layout.BuildCheckBox(StringTable.ReadString(687669), 0, 1821, 0, "", 0, 0)
                items(16) = layout.BuildCheckBox(StringTable.ReadString(582063), 1, 226, 0, "", 0, 0)
                items(13) = layout.BuildCheckBox(StringTable.ReadString(685718), 1, 226, 0, "", 0, 0)
                items(17) = layout.BuildCheckBox(StringTable.ReadString(685757), 1, 226, 0, "", 0, 0)
                items(142) = layout.BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)

                items(12) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(578558), 9, 142, 0, 0, 0, "", 0, 0, 0)
                items(143) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                items(127) = layout.BuildCheckBox(StringTable.ReadString(576910), 1, 1553, 0, "", 0, 0)
                items(22) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(144) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)

                items(84) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(685802), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                items(85) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(685841), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                items(86) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(685878), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                layout.Push(110, 110)
                items(166) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)

                ' The plot block matches screen 178's except that the second and third forest
                ' commands, their paired slots and their labels move to slots 171 to 176. Slots
                ' 145 to 156 are not assigned on this screen.
                layout.SaveState()
                items(9) = layout.BuildCheckBox(StringTable.ReadString(181224), 0, 226, 0, "", 0, 0)
                items(70) = layout.BuildLabelTitle(StringTable.ReadString(685905), 0, 0, 0, 0)
                ' The paired slots here are 72, 172 and 174. The labels use 70, 175 and 176.
                items(71) = layout.BuildForestCommand(Enums._ForestSubType.PropsOR, 72, items, 0)
                items(175) = layout.BuildLabelTitle(StringTable.ReadString(685956), 0, 0, 0, 0)
                items(171) = layout.BuildForestCommand(Enums._ForestSubType.PropsRR, 172, items, 0)
                items(176) = layout.BuildLabelTitle(StringTable.ReadString(686007), 0, 0, 0, 0)
                items(173) = layout.BuildForestCommand(Enums._ForestSubType.PropsRD, 174, items, 0)
                layout.RestoreState()
                layout.SetCursorTop(328)
                items(44) = layout.BuildCheckBox(StringTable.ReadString(686068), 1, 226, 0, "", 0, 0)
                items(75) = layout.BuildScatterCommand(Enums._PlotSubType.Radial, 76, items, 0, 0, 1, 1)
                items(83) = layout.BuildCheckBox(StringTable.ReadString(686091), 1, 226, 0, "", 0, 0)
                items(64) = layout.BuildScatterCommand(Enums._PlotSubType.L_Abbe, 65, items, 0, 1, 1, 1)

                layout.Push(120, 220, True)
                items(157) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                layout.SaveState()
                ' This check box block repeats screen 178's slot for slot and caption for caption,
                ' including the skipped slots 113 and 117.
                items(110) = layout.BuildCheckBox(StringTable.ReadString(686114), 0, 1361, 0, "", 0, 0)
                items(111) = layout.BuildCheckBox(StringTable.ReadString(686119), 0, 1361, 0, "", 0, 0)
                items(112) = layout.BuildCheckBox(StringTable.ReadString(686124), 0, 1361, 0, "", 0, 0)
                items(114) = layout.BuildCheckBox(StringTable.ReadString(686159), 0, 1361, 0, "", 0, 0)
                items(115) = layout.BuildCheckBox(StringTable.ReadString(686228), 0, 1361, 0, "", 0, 0)
                items(116) = layout.BuildCheckBox(StringTable.ReadString(686297), 0, 1361, 0, "", 0, 0)
                items(118) = layout.BuildCheckBox(StringTable.ReadString(686332), 0, 1361, 0, "", 0, 0)
                items(119) = layout.BuildCheckBox(StringTable.ReadString(686401), 0, 1361, 0, "", 0, 0)
                layout.CaptureSnapshot(True)

                layout.RestoreState()
                layout.SetCursorTop(340)
                items(120) = layout.BuildCheckBox(StringTable.ReadString(686470), 0, 1361, 0, "", 0, 0)
                items(121) = layout.BuildCheckBox(StringTable.ReadString(686515), 0, 1361, 0, "", 0, 0)
                items(122) = layout.BuildCheckBox(StringTable.ReadString(686576), 0, 1361, 0, "", 0, 0)
                items(123) = layout.BuildCheckBox(StringTable.ReadString(686655), 0, 1361, 0, "", 0, 0)
                items(124) = layout.BuildCheckBox(StringTable.ReadString(686734), 0, 1361, 0, "", 0, 0)
                items(125) = layout.BuildCheckBox(StringTable.ReadString(686771), 0, 1361, 0, "", 0, 0)
                items(126) = layout.BuildCheckBox(StringTable.ReadString(686808), 0, 1361, 0, "", 0, 0)
                layout.RestoreSnapshot(True)
                layout.AddExtra(110, 111, 112, 114, 115, 116, 118, 119, 120, 121, 122, 123, 124, 125, 126)
                ' BuildSection takes slots 177 to 189, the top 13 of the array (itemCount 189).
                ' Keep the block and itemCount in step.
                ReportPages.BuildSection(177, 178, 179, 180, 181, 182, 183, 184, 185, 186, 187, 188, 189, items, layout, False, False)
            ' Screen 180 opens with a two-row, three-column grid of text boxes at col1E, col2E and
            ' col3E, then panels shared with 178 and 179, a plot block with a single forest
            ' command, a single column of five 1361 boxes, and the shared section at 142 to 154.
            Case 180

                title = StringTable.ReadString(580629)
                itemCount = 154
                ReDim items(itemCount)
                ' This Push passes 155 and 130, values no other screen uses for its first Push.
                layout.Push(155, 130)
                ' The three columns are 175 apart. The text boxes in each row pass width 0 and
                ' take their column from col1E, col2E or col3E.
                col1E = 125
                col2E = 300
                col3E = 475
                items(117) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                layout.SetPosition2(2)
                ' Only the first of the three titles is built while active; the other two are
                ' built inactive at col2E and col3E, the same arrangement each box row below uses.
                items(139) = layout.BuildLabelTitle(StringTable.ReadString(687728), col1E, 0, 0, 0)
                layout.Deactivate()
                items(140) = layout.BuildLabelTitle(StringTable.ReadString(687753), col2E, 0, 0, 0)
                items(141) = layout.BuildLabelTitle(StringTable.ReadString(687784), col3E, 0, 0, 0)
                layout.Activate()
                items(116) = layout.BuildLabel(StringTable.ReadString(687815), 0, 0, 0, 0)
                layout.Deactivate()

                ' The six boxes take ids 1829 to 1834 in build order, three per row.
                items(1) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(687834), StringTable.ReadString(574452), 1829, 0, col1E, 0, "", 0, 0, 0)
                items(2) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(687895), StringTable.ReadString(574452), 1830, 0, col2E, 0, "", 0, 0, 0)
                items(3) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(687962), StringTable.ReadString(574452), 1831, 0, col3E, 0, "", 0, 0, 0)
                layout.Activate()
                items(115) = layout.BuildLabel(StringTable.ReadString(688029), 0, 0, 0, 0)
                layout.Deactivate()

                items(4) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(688044), StringTable.ReadString(574452), 1832, 0, col1E, 0, "", 0, 0, 0)
                ' The second row uses slots 4, 18 and 19; slots 5 and 6 are taken by the variable
                ' boxes built just after the grid.
                items(18) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(688101), StringTable.ReadString(574452), 1833, 0, col2E, 0, "", 0, 0, 0)
                items(19) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(688164), StringTable.ReadString(574452), 1834, 0, col3E, 0, "", 0, 0, 0)
                layout.Activate()
                items(119) = layout.BuildSubHeadingPanel(StringTable.ReadString(685320), 0, 0, 0, 0)

                items(5) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 1816, 200, 0, 0, "", 0, 0, 0)
                items(6) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574783), 1817, 200, 0, 0, "", 0, 0, 0)
                items(118) = layout.BuildHeadingPanel(StringTable.ReadString(685357), 0, 0, 0)
                items(87) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(685402), 1, 809, 1820, 180, 0, 0, "", 0, 0, 0)

                layout.Push(135, 110)
                items(120) = layout.BuildHeadingPanel(StringTable.ReadString(251297), 0, 0, 0)
                ' Only the three 226 boxes of screen 178's set are built here; this screen has no
                ' 1821 boxes.
                items(16) = layout.BuildCheckBox(StringTable.ReadString(582063), 1, 226, 0, "", 0, 0)
                items(13) = layout.BuildCheckBox(StringTable.ReadString(685718), 1, 226, 0, "", 0, 0)
                items(17) = layout.BuildCheckBox(StringTable.ReadString(685757), 1, 226, 0, "", 0, 0)
                items(121) = layout.BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)
                items(12) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(578558), 9, 142, 0, 0, 0, "", 0, 0, 0)
                items(122) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                ' Here the 1553 box takes slot 20, a slot that screens 178 and 179 give to a 1821
                ' box; on those screens the 1553 box is slot 127.
                items(20) = layout.BuildCheckBox(StringTable.ReadString(576910), 1, 1553, 0, "", 0, 0)

                items(22) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(123) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                items(84) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(685802), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                ' Lists 85 and 86 read captions 688227 and 688262 in place of the 685841 and
                ' 685878 of screens 178 and 179, while their slots and ids stay the same.
                items(85) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(688227), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                items(86) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(688262), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                layout.Push(110, 110)
                items(138) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                layout.SaveState()
                ' The left column holds box 9, the forest command, box 44 and the radial command;
                ' the right column holds only box 83 and the L_Abbe command. No label is built
                ' before the forest command on this screen.
                items(9) = layout.BuildCheckBox(StringTable.ReadString(181224), 0, 226, 0, "", 0, 0)

                ' The forest command gets slot 72 as its second slot. Slots 75/76 and 64/65 pair
                ' up the same way, and all six appear in AddExtra below.
                items(71) = layout.BuildForestCommand(Enums._ForestSubType.Means, 72, items, 0)
                items(44) = layout.BuildCheckBox(StringTable.ReadString(686068), 1, 226, 0, "", 0, 0)
                items(75) = layout.BuildScatterCommand(Enums._PlotSubType.Radial, 76, items, 0, 0, 1, 1)
                layout.RestoreState()
                layout.SetCursorTop(328)

                items(83) = layout.BuildCheckBox(StringTable.ReadString(686091), 1, 226, 0, "", 0, 0)
                items(64) = layout.BuildScatterCommand(Enums._PlotSubType.L_Abbe, 65, items, 0, 1, 1, 1)
                ' This block has no CaptureSnapshot or RestoreSnapshot; AddExtra follows the right
                ' column directly and lists the slots in build order, with each command followed
                ' by its paired slot.
                layout.AddExtra(9, 71, 72, 44, 75, 76, 83, 64, 65)
                layout.Push(120, 220, True)
                items(136) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' These five check boxes form a single column without SaveState. Slot 113 is used
                ' here, while screens 178 and 179 skip it.
                items(110) = layout.BuildCheckBox(StringTable.ReadString(9252), 0, 1361, 0, "", 0, 0)
                items(111) = layout.BuildCheckBox(StringTable.ReadString(688281), 0, 1361, 0, "", 0, 0)
                items(112) = layout.BuildCheckBox(StringTable.ReadString(688346), 0, 1361, 0, "", 0, 0)
                items(113) = layout.BuildCheckBox(StringTable.ReadString(688429), 0, 1361, 0, "", 0, 0)
                items(114) = layout.BuildCheckBox(StringTable.ReadString(688512), 0, 1361, 0, "", 0, 0)
                ' BuildSection takes slots 142 to 154, the top 13 of the array (itemCount 154).
                ' Keep the block and itemCount in step.
                ReportPages.BuildSection(142, 143, 144, 145, 146, 147, 148, 149, 150, 151, 152, 153, 154, items, layout, False, False)
        End Select
    End Sub

End Module
End Namespace
