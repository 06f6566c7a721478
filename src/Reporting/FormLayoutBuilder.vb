' Builds the entries for layout 202 into the caller's Help_Text array, one string per slot, each
' returned by a build call on Help_Base, and also sets Help_Key and Help_Size. Captions and list
' contents are read from StringTable by numeric id, and some are first combined with a shared
' joining entry and passed through JoinColumnNames. Control runs straight down the single Case.
' Help_Base carries state from one call to the next through Push, SetBoundaries, Deactivate and
' Activate, SaveState and RestoreState, and CaptureSnapshot and RestoreSnapshot, so each entry
' depends on the calls made before it. Slots are filled out of numeric order, so array order does
' not match build order.
Namespace Reporting
''' <summary>
''' Module members are shared, so BuildFormLayout runs without an instance and keeps nothing between
''' calls. Everything it produces goes out through its ByRef parameters and through Help_Base.
''' </summary>
Module FormLayoutBuilder

    ''' <summary>
    ''' Fills Help_Key, Help_Size and Help_Text for layout 202 only. There is no Case Else, so any
    ''' other Index leaves all three unchanged. Help_Base is driven through stateful calls such as
    ''' Push, SaveState, RestoreState and Deactivate, so the calls below must keep their order.
    ''' </summary>
    Public Sub BuildFormLayout(ByRef Index As Integer, ByRef Help_Key As String, ByRef Help_Size As Integer, ByRef Help_Text() As String, ByRef Help_Base As PanelLoader.LayoutState)
        ' F3Code and the five HelpS variables are filled twice, first for Help_Add_Form and then
        ' again for Color_Add_Form, so their values at any point depend on which list is being
        ' assembled.
        Dim F3Code As String
        ' In VB.NET the As String clause applies to every name in this list, so all five are
        ' strings, not only HelpS_5.
        Dim HelpS_1, HelpS_2, HelpS_3, HelpS_4, HelpS_5 As String
        ' Assembled from the first set of pieces and read only by the slot 27 list, through
        ' JoinColumnNames.
        Dim Help_Add_Form As String
        ' Assembled from the second set of pieces and read only by the slot 28 list, through
        ' JoinColumnNames.
        Dim Color_Add_Form As String

        ' Index is ByRef but is only read here, so the caller gets its own value back.
        Select Case Index
            ' Every statement up to End Select belongs to this one case and runs top to bottom
            ' with no early exit. A new entry placed anywhere inside it is built under whatever
            ' Help_Base state the calls above it left.
            Case 202
                ' Help_Key comes from the string table, not from Index, so the number 202 itself
                ' is never written to any output.
                Help_Key = StringTable.ReadString(693529)
                Help_Size = 259
                ' Help_Text gets Help_Size + 1 slots, numbered 0 through 259. The highest slot
                ' written below is 259, so Help_Size must not drop below that, or that assignment
                ' throws IndexOutOfRangeException.
                ReDim Help_Text(Help_Size)

                ' This is the first of four Push calls in this case, and it comes before any build
                ' call, so every entry up to the next Push (135, 200, True) is built after it. The
                ' later Push calls pass other values, and the last two pass only two arguments.
                Help_Base.Push(125, 200, True)

                ' These sizes feed the argument lists of the build calls below. They are fixed
                ' numbers, so nothing here adapts to the length of the text read from StringTable.
                Dim ControlHeight, TextLength, TextWidth, ComboWidth, ComboLength, ComboHeight As Integer
                Dim List201H, List201L As Integer
                Dim LoadListWidth As Integer
                Dim ButtonOKY As Integer
                Dim ButtonLoadX As Integer
                Dim List30L, List30H As Integer
                Dim ColorComboWidth As Integer
                ' TextWidth 78 is used only by the three text boxes in slots 1, 11 and 20.
                ' LoadListWidth is used only as LoadListWidth + 50 in those same calls.
                TextWidth = 78
                LoadListWidth = 150
                ' ComboLength 176 is passed to the twelve Combo_4 lines in the six repeated
                ' blocks, two per block.
                ComboLength = 176
                ' List30H 125 is used twice: as an argument to each block's list and as a term of
                ' ButtonOKY. Changing it therefore also moves the positioned lines and combos that
                ' take ButtonOKY.
                List30H = 125
                ColorComboWidth = 350
                ' ControlHeight and ComboHeight, both 3, are read only in the colour section.
                ' ControlHeight goes to the six combos there and ComboHeight to the six text
                ' boxes.
                ControlHeight = 3
                ComboHeight = 3
                ' ComboWidth 140 and TextLength 95 go into every block text box and also into
                ' List201L. Changing either one shifts the check boxes, lists and label titles
                ' placed from the derived offsets as well.
                ComboWidth = 140
                TextLength = 95
                ' Each derived offset uses the one before it, so these four lines must stay in
                ' this order. Values: List201L = 95 + 140 + 40 = 275, List201H = 276, List30L =
                ' 276 + 25 = 301, ButtonOKY = 301 + 125 + 5 = 431.
                List201L = TextLength + ComboWidth + 40
                List201H = List201L + 1
                List30L = List201H + 25
                ButtonOKY = List30L + List30H + 5
                ' ButtonLoadX 130 and ButtonOKY 431 are passed as a pair to all six TextBox_3
                ' positioned lines, followed by ComboSpace 65. ButtonOKY also goes to every block
                ' combo.
                ButtonLoadX = 130

                ' ReDim without Preserve gives a fresh array with every slot empty. Every slot
                ' must therefore be assigned after this line, never before it.
                ReDim Help_Text(Help_Size)

                ' Slot numbers do not follow build order. Each slot is assigned once in this
                ' method; slot 170 is set in either branch of an If.
                Help_Text(229) = Help_Base.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                ' The three text boxes here all use LoadListWidth + 50 = 200.
                Help_Text(1) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(601305) _
                      , StringTable.ReadString(574452), 2687, LoadListWidth + 50 _
                      , 0, TextWidth, "", 0, 0, 0)

                ' Matches the slot 1 call except for the caption and the id 1013. It also shares
                ' the second text entry 574452 with slot 1, while slot 20 reads 574783.
                Help_Text(11) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(696553) _
                      , StringTable.ReadString(574452), 1013, LoadListWidth + 50 _
                      , 0, TextWidth, "", 0, 0, 0)

                ' Same as slot 1 apart from the caption, the second text entry and the id 2688.
                Help_Text(20) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(626962) _
                      , StringTable.ReadString(574783), 2688, LoadListWidth + 50 _
                      , 0, TextWidth, "", 0, 0, 0)

                ' The two string-building steps that follow make no build calls, so the spacer in
                ' slot 68 and the title in slot 61 are the next entries built after this sub
                ' heading.
                Help_Text(243) = Help_Base.BuildSubHeadingPanel(StringTable.ReadString(696572), 0, 0, 0, 0)

                ' These six reads must come before the joining steps below, because the first list
                ' is assembled from whatever these variables hold at that moment.
                F3Code = StringTable.ReadString(693602)
                HelpS_1 = StringTable.ReadString(693643)
                HelpS_2 = StringTable.ReadString(693680)
                HelpS_3 = StringTable.ReadString(693721)
                HelpS_4 = StringTable.ReadString(693762)
                HelpS_5 = StringTable.ReadString(693803)
                ' This builds six groups, each joined to the next by the same entry read from
                ' 37484. The first two groups carry all five pieces, and the first also carries
                ' F3Code. Each later group drops one more piece from the HelpS_1 end, giving 5, 5,
                ' 4, 3, 2 and 1 pieces. The first, second and last groups each end with their own
                ' closing entry.
                Help_Add_Form = HelpS_5 + HelpS_4 + HelpS_3 + HelpS_2 + HelpS_1 + F3Code + StringTable.ReadString(696637)
                ' Worked trace, calling HelpS_1 to HelpS_5 A to E and F3Code F: after this line
                ' the text is EDCBAF, the first closing entry, the joining entry, EDCBA, and then
                ' the second closing entry.
                Help_Add_Form = Help_Add_Form + StringTable.ReadString(37484) + HelpS_5 + HelpS_4 + HelpS_3 + HelpS_2 + HelpS_1 + StringTable.ReadString(696668)
                ' From this group on, no group gets its own closing entry until the last, so
                ' groups three to five end directly at the next joining entry.
                Help_Add_Form = Help_Add_Form + StringTable.ReadString(37484) + HelpS_5 + HelpS_4 + HelpS_3 + HelpS_2
                Help_Add_Form = Help_Add_Form + StringTable.ReadString(37484) + HelpS_5 + HelpS_4 + HelpS_3
                Help_Add_Form = Help_Add_Form + StringTable.ReadString(37484) + HelpS_5 + HelpS_4
                ' The final closing entry 535946 also ends Color_Add_Form, so changing that string
                ' table entry alters both lists.
                Help_Add_Form = Help_Add_Form + StringTable.ReadString(37484) + HelpS_5 + StringTable.ReadString(535946)

                ' The five HelpS variables and F3Code are read again here for a second list of the
                ' same shape. Help_Add_Form is already a finished string at this point, so reusing
                ' the variables does not change it. Any change to the first list must be made
                ' before these lines.
                F3Code = StringTable.ReadString(693869)
                ' Only the ids change between the two sets of reads. The shape of the list
                ' assembled from them stays the same.
                HelpS_1 = StringTable.ReadString(693886)
                HelpS_2 = StringTable.ReadString(693903)
                HelpS_3 = StringTable.ReadString(693920)
                HelpS_4 = StringTable.ReadString(693937)
                HelpS_5 = StringTable.ReadString(693954)
                ' This follows the same six-group shape as Help_Add_Form, with its own closing
                ' entries for the first two groups and the shared closing entry at the end.
                Color_Add_Form = HelpS_5 + HelpS_4 + HelpS_3 + HelpS_2 + HelpS_1 + F3Code + StringTable.ReadString(696675)
                ' Worked trace with the new pieces as A to E and F: EDCBAF, closing entry, join,
                ' EDCBA, closing entry, then EDCB, EDC, ED and E joined in turn, ending with
                ' 535946.
                Color_Add_Form = Color_Add_Form + StringTable.ReadString(37484) + HelpS_5 + HelpS_4 + HelpS_3 + HelpS_2 + HelpS_1 + StringTable.ReadString(696698)
                Color_Add_Form = Color_Add_Form + StringTable.ReadString(37484) + HelpS_5 + HelpS_4 + HelpS_3 + HelpS_2
                Color_Add_Form = Color_Add_Form + StringTable.ReadString(37484) + HelpS_5 + HelpS_4 + HelpS_3
                Color_Add_Form = Color_Add_Form + StringTable.ReadString(37484) + HelpS_5 + HelpS_4
                Color_Add_Form = Color_Add_Form + StringTable.ReadString(37484) + HelpS_5 + StringTable.ReadString(535946)

                ' ComboS_Dec and ComboHeight are both 3 and sit in the same argument position of
                ' the text box calls in the two groups, so the repeated blocks and the colour rows
                ' pass the same number there.
                Dim ComboS_Dec, ComboS_Format, ComboSpace As Integer
                Dim TitlesS As String

                ComboS_Dec = 3
                ComboS_Format = 1
                ' ComboSpace 65 is read only by the six positioned lines in the repeated blocks.
                ComboSpace = 65
                ' This is one of six spacers in this case; the others pass -3, -6, -9, 10 and 15.
                ' This one and the spacer in slot 69 both pass -6, and each comes just before a
                ' title that reads entry 132686.
                Help_Text(68) = Help_Base.BuildSpacer(-6)
                ' Slots 61 and 62 use the same caption entry, each as the first title of its
                ' section, and each is followed by a title reading entry 294197 at offset
                ' TextLength.
                Help_Text(61) = Help_Base.BuildLabelTitle(StringTable.ReadString(132686), 0, 0, 0, 0)

                ' Keep each Deactivate paired with the Activate that follows it. Every build call
                ' between the two runs with Help_Base in that state, and the same pairing is
                ' repeated in each block below.
                Help_Base.Deactivate()
                ' Offset TextLength (95) is the same one given to the matching title in slot 256
                ' of the colour section.
                Help_Text(230) = Help_Base.BuildLabelTitle(StringTable.ReadString(294197), TextLength, 0, 0, 0)
                ' These offsets come from the derived values: 276 - 6 = 270 here, and 301 - 3 =
                ' 298 on the next line.
                Help_Text(160) = Help_Base.BuildLabelTitle(StringTable.ReadString(694047), List201H - 6, 0, 0, 0)
                Help_Text(231) = Help_Base.BuildLabelTitle(StringTable.ReadString(694054), List30L - 3, 0, 0, 0)

                ' This Activate comes before the list that uses Help_Add_Form, so that list is
                ' built in the activated state, unlike the three titles above it.
                Help_Base.Activate()
                ' The slot 28 call in the colour section repeats these arguments, except that it
                ' passes 425 in place of 424 and Color_Add_Form in place of Help_Add_Form.
                Help_Text(27) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694075) _
                    , 1, 1385, 424, 42, 0, 4, Help_Base.JoinColumnNames(Help_Add_Form, ""), 0, 0, 0)
                ' TitlesS is rebuilt for each of the five repeated blocks below. Each version is
                ' read only by its own block's list through JoinColumnNames, so each Interleave
                ' must stay ahead of its own list and after the previous block's list.
                TitlesS = ScreenModule.Interleave(StringTable.ReadString(694102), StringTable.ReadString(694113))

                ' In this block the text box is built after Deactivate, while the five later
                ' blocks build their text box before it. Copying a later block over this one would
                ' change the state its text box is built in.
                Help_Base.Deactivate()
                ' This caption entry is reused by the colour row in slot 148. In the same way,
                ' each block's text box caption reappears in one colour row, in the same order.
                Help_Text(130) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694120) _
                  , StringTable.ReadString(574452), 449, ComboWidth, TextLength, ComboS_Dec, StringTable.ReadString(694155) _
                  , 0, 0, 0)

                ' The check boxes in slots 161 to 166 are identical calls: caption 694174,
                ' position 426 and List201H (276). Only the slot differs.
                Help_Text(161) = Help_Base.BuildCheckBox(StringTable.ReadString(694174), 0, 426, List201H, "", 0, 0)

                ' Every block's list passes the same ids 1219 and 2697 with List30H, List30L (125,
                ' 301) and ComboS_Format. Only the TitlesS content differs between blocks.
                Help_Text(4) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694195) _
                    , 0, 1219, 2697, List30H, List30L, ComboS_Format, Help_Base.JoinColumnNames(TitlesS, ""), 0, 0, 0)

                ' All six positioned lines in the blocks pass exactly the same arguments,
                ' including id 2698.
                Help_Text(144) = Help_Base.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(694232) _
                      , "", 2698, 0, ButtonLoadX, ButtonOKY, ComboSpace, "", 0, 0, 0, 0)

                ' The first combo of each block carries the second text entry 694288. The second
                ' combo, built after Activate, passes an empty string there instead.
                Help_Text(34) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694267) _
                      , StringTable.ReadString(694288) _
                      , 1222, 2699, ComboLength, ButtonOKY, 20, "", 0, 0, 0)

                Help_Base.Activate()
                ' This closes the block with Help_Base activated again, so the next block's text
                ' box is built in the activated state.
                Help_Text(35) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694297) _
                      , "", 1222, 2699, ComboLength, ButtonOKY, 20, "", 0, 0, 0)

                ' This is the second block's list content. Slot 4 has already been built from the
                ' first value, so overwriting TitlesS here does not change that entry.
                TitlesS = ScreenModule.Interleave(StringTable.ReadString(694318), StringTable.ReadString(94127))

                ' From this block on, each block's text box comes before its Deactivate.
                Help_Text(60) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694329) _
                  , StringTable.ReadString(574452), 449, ComboWidth, TextLength, ComboS_Dec, StringTable.ReadString(694364) _
                  , 0, 0, 0)

                Help_Base.Deactivate()
                Help_Text(162) = Help_Base.BuildCheckBox(StringTable.ReadString(694174), 0, 426, List201H, "", 0, 0)

                Help_Text(7) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694195) _
                    , 0, 1219, 2697, List30H, List30L, ComboS_Format, Help_Base.JoinColumnNames(TitlesS, ""), 0, 0, 0)
                Help_Text(36) = Help_Base.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(694232) _
                      , "", 2698, 0, ButtonLoadX, ButtonOKY, ComboSpace, "", 0, 0, 0, 0)

                Help_Text(38) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694267) _
                      , StringTable.ReadString(694288) _
                      , 1222, 2699, ComboLength, ButtonOKY, 20, "", 0, 0, 0)

                Help_Base.Activate()
                Help_Text(39) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694297) _
                      , "", 1222, 2699, ComboLength, ButtonOKY, 20, "", 0, 0, 0)

                ' This is the third block. Apart from these two ids, its text box caption and its
                ' slots (149, 163, 10, 40, 42, 43), it repeats the second block call for call.
                TitlesS = ScreenModule.Interleave(StringTable.ReadString(694383), StringTable.ReadString(93026))

                Help_Text(149) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694394) _
                  , StringTable.ReadString(574452), 449, ComboWidth, TextLength, ComboS_Dec, StringTable.ReadString(694429) _
                  , 0, 0, 0)

                Help_Base.Deactivate()
                Help_Text(163) = Help_Base.BuildCheckBox(StringTable.ReadString(694174), 0, 426, List201H, "", 0, 0)

                Help_Text(10) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694195) _
                    , 0, 1219, 2697, List30H, List30L, ComboS_Format, Help_Base.JoinColumnNames(TitlesS, ""), 0, 0, 0)
                Help_Text(40) = Help_Base.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(694232) _
                      , "", 2698, 0, ButtonLoadX, ButtonOKY, ComboSpace, "", 0, 0, 0, 0)

                Help_Text(42) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694267) _
                      , StringTable.ReadString(694288) _
                      , 1222, 2699, ComboLength, ButtonOKY, 20, "", 0, 0, 0)

                Help_Base.Activate()
                Help_Text(43) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694297) _
                      , "", 1222, 2699, ComboLength, ButtonOKY, 20, "", 0, 0, 0)

                ' This is the fourth block, filling slots 150, 164, 16, 44, 50 and 51.
                TitlesS = ScreenModule.Interleave(StringTable.ReadString(694450), StringTable.ReadString(95110))

                Help_Text(150) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694461) _
                  , StringTable.ReadString(574452), 449, ComboWidth, TextLength, ComboS_Dec, StringTable.ReadString(694496) _
                  , 0, 0, 0)

                Help_Base.Deactivate()
                Help_Text(164) = Help_Base.BuildCheckBox(StringTable.ReadString(694174), 0, 426, List201H, "", 0, 0)

                Help_Text(16) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694195) _
                    , 0, 1219, 2697, List30H, List30L, ComboS_Format, Help_Base.JoinColumnNames(TitlesS, ""), 0, 0, 0)
                Help_Text(44) = Help_Base.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(694232) _
                      , "", 2698, 0, ButtonLoadX, ButtonOKY, ComboSpace, "", 0, 0, 0, 0)

                Help_Text(50) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694267) _
                      , StringTable.ReadString(694288) _
                      , 1222, 2699, ComboLength, ButtonOKY, 20, "", 0, 0, 0)

                Help_Base.Activate()
                Help_Text(51) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694297) _
                      , "", 1222, 2699, ComboLength, ButtonOKY, 20, "", 0, 0, 0)

                ' This is the fifth block, filling slots 151, 165, 19, 52, 54 and 55.
                TitlesS = ScreenModule.Interleave(StringTable.ReadString(694517), StringTable.ReadString(99454))

                Help_Text(151) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694528) _
                  , StringTable.ReadString(574452), 449, ComboWidth, TextLength, ComboS_Dec, StringTable.ReadString(694563) _
                  , 0, 0, 0)

                Help_Base.Deactivate()
                Help_Text(165) = Help_Base.BuildCheckBox(StringTable.ReadString(694174), 0, 426, List201H, "", 0, 0)

                Help_Text(19) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694195) _
                    , 0, 1219, 2697, List30H, List30L, ComboS_Format, Help_Base.JoinColumnNames(TitlesS, ""), 0, 0, 0)
                Help_Text(52) = Help_Base.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(694232) _
                      , "", 2698, 0, ButtonLoadX, ButtonOKY, ComboSpace, "", 0, 0, 0, 0)

                Help_Text(54) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694267) _
                      , StringTable.ReadString(694288) _
                      , 1222, 2699, ComboLength, ButtonOKY, 20, "", 0, 0, 0)

                Help_Base.Activate()
                Help_Text(55) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694297) _
                      , "", 1222, 2699, ComboLength, ButtonOKY, 20, "", 0, 0, 0)

                ' This is the sixth and last block, filling slots 152, 166, 22, 56, 58 and 59.
                TitlesS = ScreenModule.Interleave(StringTable.ReadString(694584), StringTable.ReadString(107988))

                Help_Text(152) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694595) _
                  , StringTable.ReadString(574452), 449, ComboWidth, TextLength, ComboS_Dec, StringTable.ReadString(694630) _
                  , 0, 0, 0)

                Help_Base.Deactivate()
                Help_Text(166) = Help_Base.BuildCheckBox(StringTable.ReadString(694174), 0, 426, List201H, "", 0, 0)
                Help_Text(22) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694195) _
                    , 0, 1219, 2697, List30H, List30L, ComboS_Format, Help_Base.JoinColumnNames(TitlesS, ""), 0, 0, 0)
                Help_Text(56) = Help_Base.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(694232) _
                      , "", 2698, 0, ButtonLoadX, ButtonOKY, ComboSpace, "", 0, 0, 0, 0)
                Help_Text(58) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694267) _
                      , StringTable.ReadString(694288) _
                      , 1222, 2699, ComboLength, ButtonOKY, 20, "", 0, 0, 0)

                Help_Base.Activate()
                Help_Text(59) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694297) _
                      , "", 1222, 2699, ComboLength, ButtonOKY, 20, "", 0, 0, 0)
                ' This spacer ends the six blocks, and the sub heading in slot 244 that follows
                ' opens the colour section.
                Help_Text(66) = Help_Base.BuildSpacer(-3)

                Help_Text(244) = Help_Base.BuildSubHeadingPanel(StringTable.ReadString(599606), 0, 0, 0, 0)

                Help_Text(69) = Help_Base.BuildSpacer(-6)

                Help_Text(62) = Help_Base.BuildLabelTitle(StringTable.ReadString(132686), 0, 0, 0, 0)

                ' These titles mirror the first section's, but there are two instead of three, and
                ' the second sits at List201L (275) rather than at List201H - 6 (270).
                Help_Base.Deactivate()
                Help_Text(256) = Help_Base.BuildLabelTitle(StringTable.ReadString(294197), TextLength, 0, 0, 0)
                Help_Text(257) = Help_Base.BuildLabelTitle(StringTable.ReadString(696705), List201L, 0, 0, 0)

                Help_Base.Activate()
                ' Color_Add_Form was finished well before this call and has not been changed
                ' since.
                Help_Text(28) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694075) _
                  , 1, 1385, 425, 42, 0, 4, Help_Base.JoinColumnNames(Color_Add_Form, ""), 0, 0, 0)

                ' As in the first block, the first colour row builds its text box after
                ' Deactivate. The five later rows build the text box before it, so Deactivate
                ' wraps only their combo.
                Help_Base.Deactivate()
                ' The colour rows pass 448 where the block text boxes pass 449, and each row has
                ' its own final text entry.
                Help_Text(148) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694120) _
                    , StringTable.ReadString(574452), 448, ComboWidth, TextLength, ComboHeight, StringTable.ReadString(694712) _
                    , 0, 0, 0)
                ' All six combos in this group use ColorComboWidth 350 and List201L 275.
                Help_Text(180) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694727) _
                    , StringTable.ReadString(207229), 1220, 430, ColorComboWidth, List201L, ControlHeight, "", 0, 0, 0)
                Help_Base.Activate()

                ' Each later row pairs a text box, whose caption matches one of the block text
                ' boxes, with a combo built while deactivated. The six combos pass identical
                ' arguments.
                Help_Text(203) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694329) _
                    , StringTable.ReadString(574452), 448, ComboWidth, TextLength, ComboHeight, StringTable.ReadString(694802) _
                    , 0, 0, 0)
                Help_Base.Deactivate()
                Help_Text(204) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694727) _
                    , StringTable.ReadString(207229), 1220, 430, ColorComboWidth, List201L, ControlHeight, "", 0, 0, 0)
                Help_Base.Activate()

                Help_Text(205) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694394) _
                    , StringTable.ReadString(574452), 448, ComboWidth, TextLength, ComboHeight, StringTable.ReadString(694815) _
                    , 0, 0, 0)
                Help_Base.Deactivate()
                Help_Text(206) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694727) _
                    , StringTable.ReadString(207229), 1220, 430, ColorComboWidth, List201L, ControlHeight, "", 0, 0, 0)
                Help_Base.Activate()

                Help_Text(211) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694461) _
                    , StringTable.ReadString(574452), 448, ComboWidth, TextLength, ComboHeight, StringTable.ReadString(694828) _
                    , 0, 0, 0)
                Help_Base.Deactivate()
                Help_Text(212) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694727) _
                    , StringTable.ReadString(207229), 1220, 430, ColorComboWidth, List201L, ControlHeight, "", 0, 0, 0)
                Help_Base.Activate()

                Help_Text(216) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694528) _
                    , StringTable.ReadString(574452), 448, ComboWidth, TextLength, ComboHeight, StringTable.ReadString(694841) _
                    , 0, 0, 0)
                Help_Base.Deactivate()
                Help_Text(217) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694727) _
                    , StringTable.ReadString(207229), 1220, 430, ColorComboWidth, List201L, ControlHeight, "", 0, 0, 0)
                Help_Base.Activate()

                Help_Text(220) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694595) _
                    , StringTable.ReadString(574452), 448, ComboWidth, TextLength, ComboHeight, StringTable.ReadString(694854) _
                    , 0, 0, 0)
                Help_Base.Deactivate()
                Help_Text(221) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694727) _
                    , StringTable.ReadString(207229), 1220, 430, ColorComboWidth, List201L, ControlHeight, "", 0, 0, 0)
                ' After the last colour row Help_Base is activated again before the spacer in slot
                ' 67.
                Help_Base.Activate()

                Help_Text(67) = Help_Base.BuildSpacer(-9)
                Help_Text(146) = Help_Base.BuildHeadingPanel(StringTable.ReadString(696764), 0, 0, 0)

                ' This is the first SetBoundaries call, with 80 and 270. The three later calls all
                ' pass 215 and 110.
                Help_Base.SetBoundaries(80, 270)
                ' Slot 207 passes an empty string as its list content.
                Help_Text(207) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(234407) _
                  , 2, 1386, 446, 230, 0, 62, "", 0, 0, 0)

                ' This Deactivate and Activate pair wraps only one check box, placed at the fixed
                ' numbers 447 and 345 rather than at a derived offset.
                Help_Base.Deactivate()
                Help_Text(225) = Help_Base.BuildCheckBox(StringTable.ReadString(696847), 0, 447, 345, "", 0, 0)
                Help_Base.Activate()
                Help_Text(235) = Help_Base.BuildHeadingPanel(StringTable.ReadString(696902), 0, 0, 0)

                Dim LimitS As String
                Dim NotOKS As String
                ' LimitS is read once and repeated in NotOKS, so any change to that entry shows up
                ' four times.
                LimitS = StringTable.ReadString(694867)
                ' The list content is a leading entry, then LimitS four times, then a closing
                ' entry. The number of LimitS repeats sets how many copies the string holds.
                NotOKS = StringTable.ReadString(694886) + LimitS + LimitS + LimitS + LimitS + StringTable.ReadString(694897)
                ' NotOKS goes straight in as the list content, not through JoinColumnNames as the
                ' Help_Add_Form, Color_Add_Form and TitlesS lists do.
                Help_Text(167) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(644983) _
                  , 0, 1371, 431, 150, 0, 60, NotOKS, 0, 0, 0)

                ' This Deactivate stays in force across slots 169 and 100 and whichever branch
                ' fills slot 170, until the Activate after the If.
                Help_Base.Deactivate()
                ' This position and the one on the slot 100 line are offsets from
                ' Help_Base.Padding (Padding + 320 and Padding + 240), so they move whenever
                ' Padding changes.
                Help_Text(169) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(644996) _
                  , StringTable.ReadString(20632), 1373, 1523, 50, Help_Base.Padding + 320, 220, "", 0, 0, 0)

                Help_Text(100) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694964) _
                  , 0, 1387, 1519, 42, Help_Base.Padding + 240, 212, "", 0, 0, 0)

                ' Slot 170 is filled on both branches with the same position and size. Only the
                ' caption differs, chosen by whether TrialUsageCount is exactly 0.
                If GlobalSettings.TrialUsageCount = 0 Then
                    Help_Text(170) = Help_Base.BuildActionCommand(StringTable.ReadString(132623), 409, 567, 0, 60, 0, 0)
                Else
                    Help_Text(170) = Help_Base.BuildActionCommand(StringTable.ReadString(28476), 409, 567, 0, 60, 0, 0)
                End If
                Help_Base.Activate()

                ' Slots 8 and 168 are scroll text boxes with the same Padding-based place and
                ' size. They differ in caption, in id (432 against 408) and in the second-to-last
                ' argument (0 against 1).
                Help_Text(8) = Help_Base.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(645071) _
                  , "", 432, 10, 530, Help_Base.Padding, 60, "", 0, 0, 0, 1)
                Help_Text(168) = Help_Base.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(483266) _
                  , "", 408, 10, 530, Help_Base.Padding, 60, "", 0, 0, 1, 1)
                ' This check box is built in the activated state, after the two scroll text boxes,
                ' with the fixed values 2552 and 95.
                Help_Text(17) = Help_Base.BuildCheckBox(StringTable.ReadString(341265), 1, 2552, 95, "", 0, 0)

                Help_Base.Deactivate()
                ' Like slot 170, this action command is built while deactivated, at the fixed
                ' numbers 450 and 362.
                Help_Text(171) = Help_Base.BuildActionCommand(StringTable.ReadString(645126), 450, 362, 0, 0, 0, 0)
                Help_Base.Activate()

                ' This second Push passes 135 where the first passed 125. Every entry from the
                ' heading in slot 258 on is built after it.
                Help_Base.Push(135, 200, True)
                Help_Text(258) = Help_Base.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)

                ' Mu, SDnull and MuAlt are each read once and combined only into the slot 13 list
                ' content.
                Dim Mu, SDnull, MuAlt As String

                TitlesS = ""
                Mu = StringTable.ReadString(695041)
                SDnull = StringTable.ReadString(695080)
                MuAlt = StringTable.ReadString(695127)
                ' This builds five entries joined by the entry from 37484: SDnull + MuAlt three
                ' times, then Mu + MuAlt, then Mu + SDnull.
                TitlesS = SDnull + MuAlt + StringTable.ReadString(37484) + SDnull + MuAlt + StringTable.ReadString(37484) + SDnull + MuAlt + StringTable.ReadString(37484) + Mu + MuAlt + StringTable.ReadString(37484) + Mu + SDnull

                ' Slot 12 passes an empty list content and zeros in the three size positions,
                ' unlike slot 13 below it, which takes TitlesS.
                Help_Text(12) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(695132) _
                      , 1, 1184, 2595, 0, 0, 0, "", 0, 0, 0)
                Help_Text(13) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(695165) _
                      , 0, 1217, 2685, 0, 0, 0, Help_Base.JoinColumnNames(TitlesS, ""), 0, 0, 0)
                ' Slots 6 and 5 pair TextBoxSingleVar_5 with TextBoxSingleVarOutput_49 and use the
                ' same two second-text entries as slots 1 and 20.
                Help_Text(6) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(695198) _
                              , StringTable.ReadString(574452), 2692, 0, 0, 0, "", 0, 0, 0)
                Help_Text(5) = Help_Base.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(695237) _
                              , StringTable.ReadString(574783), 2691, 0, 0, 0, "", 0, 0, 0)
                Help_Text(132) = Help_Base.BuildSubHeadingPanel(StringTable.ReadString(695274), 0, 0, 0, 0)

                ' Each of the three combo groups in this part is preceded by SetBoundaries(215,
                ' 110). Keep each call ahead of its group so that every group starts from that
                ' setting.
                Help_Base.SetBoundaries(215, 110)
                ' These combos pass 0 in the three positions where the block combos pass
                ' ComboLength, ButtonOKY and 20.
                Help_Text(49) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695353) _
                      , StringTable.ReadString(20641) _
                      , 69, 2722, 0, 0, 0, "", 0, 0, 0)
                ' Entry 93026 is also the second Interleave entry of the third block and the
                ' second text of slot 259.
                Help_Text(200) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695414) _
                      , StringTable.ReadString(93026) _
                      , 69, 2723, 0, 0, 0, "", 0, 0, 0)
                Help_Text(198) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(586902) _
                      , StringTable.ReadString(28406) _
                      , 1218, 2684, 0, 0, 0, "", 0, 0, 0)
                Help_Text(228) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695475) _
                      , StringTable.ReadString(659221) _
                      , 1182, 2681, 0, 0, 0, "", 0, 0, 0)

                Help_Text(133) = Help_Base.BuildSubHeadingPanel(StringTable.ReadString(679469), 0, 0, 0, 0)
                Help_Base.SetBoundaries(215, 110)
                ' Slots 47 and 48 share the second text 606589 and differ only in caption and in
                ' their two ids.
                Help_Text(47) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695520) _
                  , StringTable.ReadString(606589) _
                  , 266, 2724, 0, 0, 0, "", 0, 0, 0)

                Help_Text(48) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(628139) _
                  , StringTable.ReadString(606589) _
                  , 267, 2679, 0, 0, 0, "", 0, 0, 0)

                Help_Text(53) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(626495) _
                  , StringTable.ReadString(695551) _
                  , 1182, 2593, 0, 0, 0, "", 0, 0, 0)
                Help_Text(46) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695560) _
                  , StringTable.ReadString(93021) _
                  , 69, 2680, 0, 0, 0, "", 0, 0, 0)

                Help_Text(45) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(578622) _
                  , StringTable.ReadString(6175) _
                  , 69, 950, 0, 0, 0, "", 0, 0, 0)

                Help_Text(110) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582267) _
                  , StringTable.ReadString(582292) _
                  , 1583, 2371, 0, 0, 0, "", 0, 0, 0)

                Help_Text(242) = Help_Base.BuildHeadingPanel(StringTable.ReadString(582211), 0, 0, 0)

                Help_Base.SetBoundaries(215, 110)
                Help_Text(201) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695601) _
                  , StringTable.ReadString(695628) _
                  , 140, 1131, 0, 0, 0, "", 0, 0, 0)
                ' Slots 253 and 254 differ only in caption. Both pass 140 and 542 and the same
                ' second text.
                Help_Text(253) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695639) _
                  , StringTable.ReadString(621423) _
                  , 140, 542, 0, 0, 0, "", 0, 0, 0)
                Help_Text(254) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695668) _
                  , StringTable.ReadString(621423) _
                  , 140, 542, 0, 0, 0, "", 0, 0, 0)
                Help_Text(199) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695703) _
                  , StringTable.ReadString(20647) _
                  , 69, 2721, 0, 0, 0, "", 0, 0, 0)

                ' This Push passes two arguments, while the two Push calls before it also passed
                ' True.
                Help_Base.Push(110, 110)
                Help_Text(155) = Help_Base.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                Help_Base.SaveState()
                ' In this first group, five of the seven check boxes pass 1 with position 0. Slots
                ' 25 and 135 pass 0 with Padding + 22, so they move when Padding changes.
                Help_Text(77) = Help_Base.BuildCheckBox(StringTable.ReadString(635239), 1, 2705, 0, "", 0, 0)
                Help_Text(78) = Help_Base.BuildCheckBox(StringTable.ReadString(695728), 1, 2706, 0, "", 0, 0)
                Help_Text(23) = Help_Base.BuildCheckBox(StringTable.ReadString(639653), 1, 2707, 0, "", 0, 0)
                Help_Text(25) = Help_Base.BuildCheckBox(StringTable.ReadString(695765), 0, 2715, Help_Base.Padding + 22, "", 0, 0)
                Help_Text(57) = Help_Base.BuildCheckBox(StringTable.ReadString(696941), 1, 2708, 0, "", 0, 0)
                Help_Text(86) = Help_Base.BuildCheckBox(StringTable.ReadString(696998), 1, 2709, 0, "", 0, 0)
                Help_Text(135) = Help_Base.BuildCheckBox(StringTable.ReadString(695960), 0, 2716, Help_Base.Padding + 22, "", 0, 0)
                Help_Base.CaptureSnapshot(True)
                ' This returns to the state saved before the first check box, so the second group
                ' starts from the same point as the first, with only the top moved to 300 by the
                ' next call. The snapshot taken on the line above is not touched by this restore
                ' and is brought back after the second group.
                Help_Base.RestoreState()
                Help_Base.SetCursorTop(300)
                ' In this second group only the first two pass 1. Slot 136 again uses Padding +
                ' 22, and the last four pass 0 with position 0.
                Help_Text(88) = Help_Base.BuildCheckBox(StringTable.ReadString(697061), 1, 2711, 0, "", 0, 0)
                Help_Text(26) = Help_Base.BuildCheckBox(StringTable.ReadString(697106), 1, 2712, 0, "", 0, 0)
                Help_Text(136) = Help_Base.BuildCheckBox(StringTable.ReadString(696190), 0, 2717, Help_Base.Padding + 22, "", 0, 0)
                Help_Text(24) = Help_Base.BuildCheckBox(StringTable.ReadString(696247), 0, 2710, 0, "", 0, 0)
                Help_Text(18) = Help_Base.BuildCheckBox(StringTable.ReadString(696292), 0, 2713, 0, "", 0, 0)
                Help_Text(251) = Help_Base.BuildCheckBox(StringTable.ReadString(697157), 0, 2741, 0, "", 0, 0)
                Help_Text(21) = Help_Base.BuildCheckBox(StringTable.ReadString(696333), 0, 2714, 0, "", 0, 0)
                ' This brings back the snapshot taken after the first group, so the spacer and
                ' check box that follow are placed from where the first group ended. Moving a
                ' build call across SaveState, CaptureSnapshot, RestoreState or RestoreSnapshot
                ' changes the point it starts from.
                Help_Base.RestoreSnapshot(True)
                Help_Text(63) = Help_Base.BuildSpacer(10)
                Help_Text(252) = Help_Base.BuildCheckBox(StringTable.ReadString(696023), 1, 1553, 0, "", 0, 0)
                ' This array lists all fifteen check box slots of this section in build order: the
                ' first group, the second group, then slot 252. It is written out by hand, so
                ' adding or removing a check box above does not update it.
                Help_Base.AddExtra(New Integer() {77, 78, 23, 25, 57, 86, 135, 88, 26, 136, 24, 18, 251, 21, 252})

                Help_Text(156) = Help_Base.BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)
                Help_Text(73) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457) _
                  , StringTable.ReadString(575861), 9, 2720, 0, 0, 58, "", 0, 0, 0)
                Help_Text(157) = Help_Base.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                Help_Text(259) = Help_Base.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(646806) _
                  , StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)
                Help_Text(241) = Help_Base.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)

                ' Slot 74 is built before SaveState, so the RestoreState further down does not go
                ' back to a point before it.
                Help_Text(74) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896) _
                  , 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

                Help_Base.SaveState()
                ' Every line built from here up to RestoreState uses gap 70.
                Help_Base.SetGap(70)

                ' The arguments after the caption run 5, 7, 5, 5, 5, each with 244 and 901. Slot
                ' 91 passes 9 with 132 and 38.
                Help_Text(80) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(696362), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                Help_Text(81) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(598150), 7, 244, 901, 0, 0, 0, "", 0, 0, 0)
                Help_Text(82) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(598137), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                Help_Text(83) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(696391), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                Help_Text(84) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(622387), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)

                Help_Text(91) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(697214), 9, 132, 38, 0, 0, 0, "", 0, 0, 0)

                ' This returns to the state saved before SetGap(70). The second group's positions
                ' are then set with the same gap of 70, so both groups of numeric lines start from
                ' the same saved point.
                Help_Base.RestoreState()
                Help_Base.SetPositions(280, 115, 70)

                ' The second group reuses the same pairs: 244 and 901 for slots 85, 87 and 72,
                ' then 132 and 38 for slots 89 and 90.
                Help_Text(85) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(696422), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                Help_Text(87) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(696447), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                Help_Text(72) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(696472), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                Help_Text(89) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(696495), 1, 132, 38, 0, 0, 0, "", 0, 0, 0)
                Help_Text(90) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(696522), 2, 132, 38, 0, 0, 0, "", 0, 0, 0)
                ' This lists the eleven numeric lines built since SaveState, in build order. Slot
                ' 74, built before SaveState, is left out.
                Help_Base.AddExtra(New Integer() {80, 81, 82, 83, 84, 91, 85, 87, 72, 89, 90})

                ' This last Push passes 100 and 120, and the plot section is built after it.
                Help_Base.Push(100, 120)
                Help_Text(96) = Help_Base.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                Help_Text(75) = Help_Base.BuildCheckBox(StringTable.ReadString(577192), 1, 226, 0, "", 0, 0)
                ' Slots 102 and 103 form a pair of titles, and the second is built while
                ' deactivated at offset 207.
                Help_Text(102) = Help_Base.BuildLabelTitle(StringTable.ReadString(577219), 0, 0, 0, 0)
                Help_Base.Deactivate()
                Help_Text(103) = Help_Base.BuildLabelTitle(StringTable.ReadString(577260), 207, 0, 0, 0)
                Help_Base.Activate()

                ' Help_Text itself is passed in here. Being an array, it can be written by the
                ' callee, so this call must come after the ReDim above. Slots 32, 65 and 95,
                ' passed to this call and the two later plot calls, are not assigned anywhere else
                ' in this method.
                Help_Text(31) = Help_Base.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, 32, Help_Text, 2, 0, 0, 1, 1, 0, 0, 0)

                Help_Base.Deactivate()
                ' Unlike slot 31, this plot command is built in the deactivated state, and it
                ' passes 210 where slot 31 passes 0.
                Help_Text(64) = Help_Base.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, 65, Help_Text, 2, 210, 0, 1, 1, 0, 0, 0)
                Help_Base.Activate()

                Help_Text(128) = Help_Base.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(697231) _
                        , 1, 141, 259, 0, 0, 0, "", 0, 0, 0)
                Help_Text(113) = Help_Base.BuildSpacer(15)
                ' This check box uses the same id 226 as the one in slot 75, with a different
                ' caption.
                Help_Text(76) = Help_Base.BuildCheckBox(StringTable.ReadString(697276), 1, 226, 0, "", 0, 0)
                ' This is the last entry. Like the two plot calls, it receives Help_Text and a
                ' second slot number, 95, besides the slot it is assigned to.
                Help_Text(94) = Help_Base.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroupsConnected, 95, Help_Text, 0, 0, 1, 1)

        End Select
    End Sub

End Module
End Namespace
