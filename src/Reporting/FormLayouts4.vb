' Fills in a form description for one of nine procedure IDs, 361 to 369, and hands it back through
' ByRef parameters. For a matching ID it sets the category, sets the highest slot index,
' reallocates the items array to that size, and then calls Push and a run of builder methods on
' the shared layout object. Each builder's String result is stored in a chosen slot of items.
' Every case makes two Push calls, one at the start and one before a closing heading-and-checkbox
' block, so the order of calls on layout matters as well as the slot numbers. Labels are fetched
' from StringTable by numeric key each time a case runs.
Imports ZENDEZO.Enums

Namespace Reporting
''' <summary>
''' Has no fields, so all state moves through the parameters of its one procedure and through the
''' layout object it is given.
''' </summary>
Module FormLayouts4
    ''' <summary>
    ''' procedureId is only read; category, lastIndex and items are overwritten only when a case
    ''' matches, and layout is changed by the calls made on it. Callers should read items only up to
    ''' lastIndex and expect Nothing in any slot a case does not assign, including slot 0, which no
    ''' case here fills.
    ''' </summary>
    Public Sub BuildFormLayout(ByRef procedureId As Integer, ByRef category As String, ByRef lastIndex As Integer, ByRef items() As String, ByRef layout As PanelLoader.LayoutState)
        ' There is no Case Else, so an unmatched ID returns with category, lastIndex and items
        ' exactly as the caller passed them and with no Push or builder call made on layout.
        Select Case procedureId
            ' Every case reads its category from the same key, 745424, so the cases differ only in
            ' lastIndex, the Push arguments and which builders fill which slots.
            Case 361
                category = StringTable.ReadString(745424)
                lastIndex = 25
                ' ReDim without Preserve throws away the caller's array, and lastIndex is an upper
                ' bound rather than a count: lastIndex = 25 gives 26 slots, indexed 0 to 25, all
                ' starting as Nothing.
                ReDim items(lastIndex)
                ' This first Push precedes the main block of builder calls; its two numbers change
                ' from case to case (212, 170, 120, 190, 205), and some cases add a third True
                ' argument.
                layout.Push(212, 200)
                ' A Const inside a Case block is scoped to that block, which is why each case that
                ' needs it can declare lineWidth again with its own value. Here it is 360, and
                ' case 362 uses 375. It is only passed as the sixth argument of BuildSizedLine.
                Const lineWidth As Integer = 360
                ' Calls run in source order, which is not slot order: slot 8 is built first, then
                ' slots 9, 16 and 21. Moving a line changes the sequence of calls on layout even
                ' when its slot index stays the same.
                items(8) = layout.BuildHeadingPanel(StringTable.ReadString(745469), 0, 0, 0)
                items(9) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(745494), 0, 1493, 1449, 100, 0, 0, "", 0, 0, 0)
                items(16) = layout.BuildHeadingPanel(StringTable.ReadString(745527), 0, 0, 0)
                items(21) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(745654), StringTable.ReadString(574452), 1448, 0, 0, 0, "", 0, 0, 0)
                ' The multi-line entry is the only builder here that takes lineWidth; the
                ' single-line text boxes around it pass zeros in the matching positions.
                items(1) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(745687), StringTable.ReadString(574220), 1457, 3, lineWidth, 0, 0, "", 0, 0)
                items(22) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(745724), StringTable.ReadString(574783), 1456, 0, 0, 0, "", 0, 0, 0)
                items(25) = layout.BuildHeadingPanel(StringTable.ReadString(745783), 0, 0, 0)
                items(2) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(745870), StringTable.ReadString(574452), 1450, 0, 0, 0, "", 0, 0, 0)
                items(3) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(745897), StringTable.ReadString(574452), 1452, 0, 0, 0, "", 0, 0, 0)
                ' This second Push comes before the heading and checkbox group, so every builder
                ' after it runs against whatever state this call leaves in layout; moving a
                ' builder across it can change its result.
                layout.Push(135, 110)
                items(18) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' Every checkbox in the module passes the same trailing arguments (1, 226, 0, "",
                ' 0, 0), so the label key is the only thing that tells them apart.
                items(13) = layout.BuildCheckBox(StringTable.ReadString(745960), 1, 226, 0, "", 0, 0)
                items(14) = layout.BuildCheckBox(StringTable.ReadString(746023), 1, 226, 0, "", 0, 0)
                items(10) = layout.BuildCheckBox(StringTable.ReadString(746046), 1, 226, 0, "", 0, 0)
                items(19) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                items(12) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(20) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                ' Slots 6 and 7 use the same builder arguments except for the third one, 2 here
                ' and 4 below, which case 364 sets to 0 for both.
                items(6) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(746145), 2, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(7) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(746184), 4, 244, 901, 0, 0, 0, "", 0, 0, 0)
            ' Case 362 repeats case 361 except for three things: lineWidth is 375, there are three
            ' multi-line entries in slots 1, 4 and 11 instead of one, and slot 22 uses a different
            ' second string.
            Case 362
                category = StringTable.ReadString(745424)
                lastIndex = 25
                ReDim items(lastIndex)
                layout.Push(212, 200)
                Const lineWidth As Integer = 375
                items(8) = layout.BuildHeadingPanel(StringTable.ReadString(745469), 0, 0, 0)
                items(9) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(745494), 0, 1493, 1449, 100, 0, 0, "", 0, 0, 0)
                items(16) = layout.BuildHeadingPanel(StringTable.ReadString(745527), 0, 0, 0)
                items(21) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(745654), StringTable.ReadString(574452), 1448, 0, 0, 0, "", 0, 0, 0)
                ' All three multi-line entries share the second string key 580731 and take
                ' consecutive numeric arguments 1458, 1459 and 1460.
                items(1) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(746221), StringTable.ReadString(580731), 1458, 3, lineWidth, 0, 0, "", 0, 0)
                items(4) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(746280), StringTable.ReadString(580731), 1459, 3, lineWidth, 0, 0, "", 0, 0)
                items(11) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(746333), StringTable.ReadString(580731), 1460, 3, lineWidth, 0, 0, "", 0, 0)
                ' In case 361 the same slot and label use second string key 574783; here it is
                ' 574452, the key used by most single-line text boxes.
                items(22) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(745724), StringTable.ReadString(574452), 1456, 0, 0, 0, "", 0, 0, 0)
                items(25) = layout.BuildHeadingPanel(StringTable.ReadString(745783), 0, 0, 0)
                items(2) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(745870), StringTable.ReadString(574452), 1450, 0, 0, 0, "", 0, 0, 0)
                items(3) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(745897), StringTable.ReadString(574452), 1452, 0, 0, 0, "", 0, 0, 0)
                layout.Push(135, 110)
                items(18) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                items(13) = layout.BuildCheckBox(StringTable.ReadString(745960), 1, 226, 0, "", 0, 0)
                items(14) = layout.BuildCheckBox(StringTable.ReadString(746023), 1, 226, 0, "", 0, 0)
                items(10) = layout.BuildCheckBox(StringTable.ReadString(746046), 1, 226, 0, "", 0, 0)
                items(19) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                items(12) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(20) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                items(6) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(746145), 2, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(7) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(746184), 4, 244, 901, 0, 0, 0, "", 0, 0, 0)
            ' Case 363 calls the first Push with True as a third argument, and it is the only case
            ' with lastIndex above 25.
            Case 363
                category = StringTable.ReadString(745424)
                ' lastIndex = 27 gives slots 0 to 27. The highest slot filled is 26, so slot 27
                ' stays Nothing, like slot 0.
                lastIndex = 27
                ReDim items(lastIndex)
                layout.Push(212, 200, True)
                Const lineWidth As Integer = 360
                ' The same opening heading and numeric line that cases 361 and 362 put in slots 8
                ' and 9 land in slots 22 and 23 here. A given slot index therefore holds different
                ' entries in different cases, and callers cannot treat an index as having a fixed
                ' meaning.
                items(22) = layout.BuildHeadingPanel(StringTable.ReadString(745469), 0, 0, 0)
                items(23) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(745494), 0, 1493, 1449, 100, 0, 0, "", 0, 0, 0)
                items(16) = layout.BuildHeadingPanel(StringTable.ReadString(745527), 0, 0, 0)
                items(15) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(745654), StringTable.ReadString(574452), 1448, 0, 0, 0, "", 0, 0, 0)
                items(26) = layout.BuildSubHeadingPanel(StringTable.ReadString(746384), 0, 0, 0, 0)
                items(1) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(745687), StringTable.ReadString(574220), 1451, 3, lineWidth, 0, 0, "", 0, 0)
                items(24) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(745724), StringTable.ReadString(574452), 1456, 0, 0, 0, "", 0, 0, 0)
                items(8) = layout.BuildSubHeadingPanel(StringTable.ReadString(746507), 0, 0, 0, 0)
                ' One of the few numeric lines whose ninth argument is a looked-up string rather
                ' than "". The others are slot 16 in cases 367 and 368.
                items(9) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(746588), 0, 1494, 1453, 0, 0, 0, StringTable.ReadString(746649), 0, 0, 0)
                ' These two multi-line entries come after the sub-heading in slot 8, so they join
                ' slot 1 in taking lineWidth from this case's constant.
                items(4) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(746662), StringTable.ReadString(574220), 1454, 3, lineWidth, 0, 0, "", 0, 0)
                items(11) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(746709), StringTable.ReadString(574220), 1455, 3, lineWidth, 0, 0, "", 0, 0)
                items(25) = layout.BuildHeadingPanel(StringTable.ReadString(745783), 0, 0, 0)
                items(2) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(745870), StringTable.ReadString(574452), 1450, 0, 0, 0, "", 0, 0, 0)
                items(3) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(745897), StringTable.ReadString(574452), 1452, 0, 0, 0, "", 0, 0, 0)
                layout.Push(135, 110)
                items(18) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                items(13) = layout.BuildCheckBox(StringTable.ReadString(745960), 1, 226, 0, "", 0, 0)
                items(14) = layout.BuildCheckBox(StringTable.ReadString(746023), 1, 226, 0, "", 0, 0)
                items(10) = layout.BuildCheckBox(StringTable.ReadString(746046), 1, 226, 0, "", 0, 0)
                ' Two checkboxes beyond those of cases 361 and 362, stored in slots 17 and 21,
                ' which those cases leave as Nothing.
                items(17) = layout.BuildCheckBox(StringTable.ReadString(696333), 1, 226, 0, "", 0, 0)
                items(21) = layout.BuildCheckBox(StringTable.ReadString(746772), 1, 226, 0, "", 0, 0)
                items(19) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                items(12) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(20) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                items(6) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(746145), 2, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(7) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(746184), 4, 244, 901, 0, 0, 0, "", 0, 0, 0)
            ' Case 364 has the same first and second Push calls as case 361, but different middle
            ' labels and numeric arguments (1461 to 1464). Its checkbox group has two entries
            ' instead of three, with slots 14 and 13 filled in that order.
            Case 364
                category = StringTable.ReadString(745424)
                lastIndex = 25
                ReDim items(lastIndex)
                layout.Push(212, 200)
                Const lineWidth As Integer = 360
                items(8) = layout.BuildHeadingPanel(StringTable.ReadString(745469), 0, 0, 0)
                items(9) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(745494), 0, 1493, 1449, 100, 0, 0, "", 0, 0, 0)
                items(16) = layout.BuildHeadingPanel(StringTable.ReadString(746859), 0, 0, 0)
                items(21) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(745654), StringTable.ReadString(574452), 1461, 0, 0, 0, "", 0, 0, 0)
                items(1) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(746910), StringTable.ReadString(574220), 1462, 3, lineWidth, 0, 0, "", 0, 0)
                items(4) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(746951), StringTable.ReadString(574452), 1463, 0, 0, 0, "", 0, 0, 0)
                items(22) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(746980), StringTable.ReadString(574452), 1464, 0, 0, 0, "", 0, 0, 0)
                layout.Push(135, 110)
                items(18) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                items(14) = layout.BuildCheckBox(StringTable.ReadString(747027), 1, 226, 0, "", 0, 0)
                items(13) = layout.BuildCheckBox(StringTable.ReadString(747082), 1, 226, 0, "", 0, 0)
                items(19) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                items(12) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(20) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                ' The third argument is 0 for both slot 6 and slot 7 here, where cases 361 to 363
                ' pass 2 and 4.
                items(6) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(746145), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(7) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(746184), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
            ' Case 365 lowers both Push calls, to (170, 200) and (120, 110), and builds only slot
            ' 6 in the closing group, so slot 7 is left Nothing.
            Case 365
                category = StringTable.ReadString(745424)
                lastIndex = 25
                ReDim items(lastIndex)
                layout.Push(170, 200)
                Const lineWidth As Integer = 360
                items(8) = layout.BuildHeadingPanel(StringTable.ReadString(745469), 0, 0, 0)
                items(9) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(745494), 0, 1493, 1449, 100, 0, 0, "", 0, 0, 0)
                items(16) = layout.BuildHeadingPanel(StringTable.ReadString(747141), 0, 0, 0)
                items(1) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(747254), StringTable.ReadString(574220), 1465, 3, lineWidth, 0, 0, "", 0, 0)
                items(22) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(747279), StringTable.ReadString(574452), 1466, 0, 0, 0, "", 0, 0, 0)
                layout.Push(120, 110)
                items(18) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                items(14) = layout.BuildCheckBox(StringTable.ReadString(747326), 1, 226, 0, "", 0, 0)
                items(13) = layout.BuildCheckBox(StringTable.ReadString(613394), 1, 226, 0, "", 0, 0)
                items(19) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                items(12) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(20) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                items(6) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(747351), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
            ' Case 366 is the shortest: it builds no multi-line or numeric lines, so it declares
            ' no lineWidth, and its first Push uses True.
            Case 366
                category = StringTable.ReadString(745424)
                ' lastIndex = 15 gives slots 0 to 15. Only slots 1 to 6, 9 and 10 are assigned, so
                ' slots 0, 7, 8 and 11 to 15 come back as Nothing.
                lastIndex = 15
                ReDim items(lastIndex)
                layout.Push(120, 200, True)
                items(10) = layout.BuildHeadingPanel(StringTable.ReadString(747378), 0, 0, 0)
                items(2) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(747425), StringTable.ReadString(574452), 1467, 0, 0, 0, "", 0, 0, 0)
                items(3) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(747454), StringTable.ReadString(574452), 1468, 0, 0, 0, "", 0, 0, 0)
                ' This label key and the numeric argument 1469 appear again in case 367 slot 1, so
                ' changing one does not change the other.
                items(1) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(747483), StringTable.ReadString(574452), 1469, 0, 0, 0, "", 0, 0, 0)
                ' From case 366 on, the second Push is (110, 110), and the closing heading goes in
                ' slot 4 rather than slot 18.
                layout.Push(110, 110)
                items(4) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                items(6) = layout.BuildCheckBox(StringTable.ReadString(747512), 1, 226, 0, "", 0, 0)
                items(9) = layout.BuildCheckBox(StringTable.ReadString(747579), 1, 226, 0, "", 0, 0)
                items(5) = layout.BuildCheckBox(StringTable.ReadString(747612), 1, 226, 0, "", 0, 0)
            ' Cases 367 and 368 share one structure: three sub-headings, each followed by its own
            ' entries, then a numeric line and two combo entries before the checkbox group.
            Case 367
                category = StringTable.ReadString(745424)
                lastIndex = 20
                ReDim items(lastIndex)
                layout.Push(190, 200, True)
                items(10) = layout.BuildHeadingPanel(StringTable.ReadString(747655), 0, 0, 0)
                items(13) = layout.BuildSubHeadingPanel(StringTable.ReadString(747684), 0, 0, 0, 0)
                items(2) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(747759), StringTable.ReadString(574452), 1470, 0, 0, 0, "", 0, 0, 0)
                items(3) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(747810), StringTable.ReadString(574452), 1471, 0, 0, 0, "", 0, 0, 0)
                items(14) = layout.BuildSubHeadingPanel(StringTable.ReadString(747857), 0, 0, 0, 0)
                items(1) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(747483), StringTable.ReadString(574452), 1469, 0, 0, 0, "", 0, 0, 0)
                items(15) = layout.BuildSubHeadingPanel(StringTable.ReadString(747880), 0, 0, 0, 0)
                ' The fifth argument, 310, sits where the top-of-form numeric lines pass 100 and
                ' the others pass 0.
                items(16) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(747955), 0, 1497, 1472, 310, 0, 0, StringTable.ReadString(748002), 0, 0, 0)
                ' BuildTextLine with Combo_4 is used only in cases 367 and 368. It takes second
                ' string keys 28406 and 20632 in place of the usual 574452.
                items(11) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(748021), StringTable.ReadString(28406), 1495, 1950, 0, 0, 0, "", 0, 0, 0)
                items(12) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(748072), StringTable.ReadString(20632), 1496, 1951, 0, 0, 0, "", 0, 0, 0)
                layout.Push(110, 110)
                items(4) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                items(6) = layout.BuildCheckBox(StringTable.ReadString(748119), 1, 226, 0, "", 0, 0)
                items(5) = layout.BuildCheckBox(StringTable.ReadString(747612), 1, 226, 0, "", 0, 0)
            ' Case 368 mirrors case 367 slot for slot. It differs only in the first Push value
            ' (205 instead of 190), in several label keys and in the numeric arguments, which are
            ' drawn from the 1952 to 1958 range.
            Case 368
                category = StringTable.ReadString(745424)
                lastIndex = 20
                ReDim items(lastIndex)
                layout.Push(205, 200, True)
                items(10) = layout.BuildHeadingPanel(StringTable.ReadString(747655), 0, 0, 0)
                items(13) = layout.BuildSubHeadingPanel(StringTable.ReadString(747684), 0, 0, 0, 0)
                items(2) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(747759), StringTable.ReadString(574452), 1952, 0, 0, 0, "", 0, 0, 0)
                items(3) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(747810), StringTable.ReadString(574452), 1953, 0, 0, 0, "", 0, 0, 0)
                items(14) = layout.BuildSubHeadingPanel(StringTable.ReadString(748164), 0, 0, 0, 0)
                items(1) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(748193), StringTable.ReadString(574452), 1955, 0, 0, 0, "", 0, 0, 0)
                items(15) = layout.BuildSubHeadingPanel(StringTable.ReadString(748236), 0, 0, 0, 0)
                ' Compared with case 367, only the third and fourth numeric arguments change (1498
                ' and 1956). The label and the ninth-argument string keys are shared.
                items(16) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(747955), 0, 1498, 1956, 310, 0, 0, StringTable.ReadString(748002), 0, 0, 0)
                items(11) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(748279), StringTable.ReadString(28406), 1495, 1957, 0, 0, 0, "", 0, 0, 0)
                items(12) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(748338), StringTable.ReadString(20632), 1496, 1958, 0, 0, 0, "", 0, 0, 0)
                layout.Push(110, 110)
                items(4) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                items(6) = layout.BuildCheckBox(StringTable.ReadString(748389), 1, 226, 0, "", 0, 0)
                items(5) = layout.BuildCheckBox(StringTable.ReadString(747612), 1, 226, 0, "", 0, 0)
            ' Case 369 reuses the opening heading and numeric line of cases 361 to 365, in slots
            ' 13 and 9. It then fills two heading groups with single-line text boxes whose numeric
            ' arguments count down from 1949 to 1943.
            Case 369
                category = StringTable.ReadString(745424)
                lastIndex = 20
                ReDim items(lastIndex)
                layout.Push(190, 200, True)
                items(13) = layout.BuildHeadingPanel(StringTable.ReadString(745469), 0, 0, 0)
                items(9) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(745494), 0, 1493, 1449, 100, 0, 0, "", 0, 0, 0)
                items(10) = layout.BuildHeadingPanel(StringTable.ReadString(748432), 0, 0, 0)
                items(2) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(748441), StringTable.ReadString(574452), 1949, 0, 0, 0, "", 0, 0, 0)
                items(3) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(748500), StringTable.ReadString(574452), 1948, 0, 0, 0, "", 0, 0, 0)
                items(1) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(748555), StringTable.ReadString(574452), 1945, 0, 0, 0, "", 0, 0, 0)
                items(11) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(748588), StringTable.ReadString(574452), 1947, 0, 0, 0, "", 0, 0, 0)
                ' Of this case's text boxes, only this one uses second string key 574783; all the
                ' others use 574452.
                items(12) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(748639), StringTable.ReadString(574783), 1946, 0, 0, 0, "", 0, 0, 0)
                items(14) = layout.BuildHeadingPanel(StringTable.ReadString(748688), 0, 0, 0)
                items(15) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(748699), StringTable.ReadString(574452), 1944, 0, 0, 0, "", 0, 0, 0)
                items(16) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(748734), StringTable.ReadString(574452), 1943, 0, 0, 0, "", 0, 0, 0)
                ' The second Push again marks the start of the closing checkbox group, which here
                ' holds two entries in slots 6 and 5.
                layout.Push(110, 110)
                items(4) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                items(6) = layout.BuildCheckBox(StringTable.ReadString(748777), 1, 226, 0, "", 0, 0)
                ' After the last case, slots 7, 8 and 17 to 20 are among those left as Nothing for
                ' ID 369, within a lastIndex of 20.
                items(5) = layout.BuildCheckBox(StringTable.ReadString(748810), 1, 226, 0, "", 0, 0)
        End Select
    End Sub
End Module
End Namespace
