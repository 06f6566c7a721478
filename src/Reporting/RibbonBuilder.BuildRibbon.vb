' Fills a three-node IndexBook. Each node gets a title, a Level taken from _OutLineTop and a fixed
' list of sections, and some sections also get their own list of items. All titles are read from
' StringTable by numeric key, and most Targets are built by JoinIntegers from literal integer
' arrays. ShowAll adds one extra section and two extra items, and it splices extra StringTable
' text onto several Targets; the slot counts passed to Initialize change with it so that every
' reserved slot is filled. The work runs in two phases that must stay in this order: first every
' node, section and item is populated, then a final pass joins item Targets into their section's
' Target and section Targets into the node's Destination.
Namespace Reporting
    Partial Module RibbonBuilder
        ''' <summary>
        ''' Book is filled in place. Because it is passed ByRef, the caller's variable sees every
        ''' change whether IndexBook is a class or a structure. ShowAll selects the larger layout:
        ''' one more section in the second node, one more item in two of that node's sections, and
        ''' extra StringTable text before or after several section Targets in the first two nodes.
        ''' </summary>
        Public Sub BuildRibbon(ByRef Book As Licensing.IndexBook, ByVal ShowAll As Boolean)
            ' NodeIndex, Index and ItemIndex are write cursors for node, section and item. Each is
            ' incremented before the slot it names is touched, so numbering is one-based and the
            ' first slot written is always 1.
            Dim NodeIndex As Integer = 0
            Dim Index As Integer
            Dim ItemIndex As Integer
            ' NodeNo, SectionNo and ItemNo are used only by the joining loops at the end.
            Dim NodeNo As Integer
            Dim SectionNo As Integer
            Dim ItemNo As Integer

            ' Three nodes are reserved, and NodeIndex reaches exactly 3 below. Adding a node means
            ' raising this count, because the later With blocks index Nodes directly by NodeIndex.
            Book.Initialize(3)

            NodeIndex += 1
            ' Index restarts at zero for each node, so section numbers are counted per node and
            ' not across the book.
            Index = 0
            With Book.Nodes(NodeIndex)
                .Title = StringTable.ReadString(203418)
                ' Each node takes a different _OutLineTop member as its Level. The joining pass at
                ' the end never reads it.
                .Level = ZENDEZO.Enums._OutLineTop.Analysis
                ' 29 is the exact number of sections written in this node. Adding or removing a
                ' section below means changing this count to match; otherwise a slot is left
                ' unfilled, or the last section written has no reserved slot.
                .Initialize(29)

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(203591)
                ' Plain sections get their Target directly from JoinIntegers on a literal array.
                ' The joining pass appends item Targets after this text only for as many items as
                ' the section's Level reports.
                .Sections(Index).Target = JoinIntegers(New Integer() {5, 301, 0, 430, 429, 0, 1, 2, 427, 108, 0, 4, 0, 27, 262, 0, 106})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(203728)
                .Sections(Index).Target = JoinIntegers(New Integer() {370, 372, 371, 0, 24, 393, 397, 0, 540, 153, 0, 373, 382, 157, 286, 0, 15, 0, 96, 136, 171})
                ' IsExpanded is set only on chosen sections and items. Nothing in this method
                ' reads it back, so it has no effect on the Targets or Destinations built here.
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(203747)
                .Sections(Index).Target = JoinIntegers(New Integer() {7, 6, 8, 9, 10, 0, 282})

                Index += 1
                ' A section that holds items gets a Title but no Target of its own. Its Target is
                ' assembled later from its items, which is why Initialize sizes the item list to
                ' the exact number written.
                .Sections(Index).Title = StringTable.ReadString(203780)
                With .Sections(Index)
                    ' 10 matches the ten items written below. ItemIndex is zeroed before each
                    ' itemised section so that its items number from 1.
                    .Initialize(10)
                    ItemIndex = 0
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1712837)
                    ' Items take a Target array just as plain sections do. Many hold a single
                    ' value, and several of those values also appear inside longer section arrays;
                    ' 540 and 153 in the next item, for example, also sit in the second section's
                    ' list.
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {374})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1712930)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {540, 153})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(607088)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {431})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(712299)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {303})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(944948)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {302})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1487907)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {44})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1712997)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {49})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1570928)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {307})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1516571)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {121})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1636417)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {398})
                End With

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(203803)
                ' With ShowAll, the StringTable text is placed in front of the joined integers.
                ' Without it, an empty string is prepended, so the Target equals the JoinIntegers
                ' result alone.
                .Sections(Index).Target = If(ShowAll, StringTable.ReadString(1713064), "") & JoinIntegers(New Integer() {177, 538, 306, 0, 394, 17, 18, 20, 0, 356, 0, 15, 13, 14, 0, 11, 19})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(203830)
                ' Values may repeat across sections; 24, 393 and 397 also open a run in the second
                ' section. Each section builds its own string, so editing one array does not
                ' change the other.
                .Sections(Index).Target = JoinIntegers(New Integer() {24, 393, 397, 0, 424, 0, 164, 166, 0, 300, 23, 287, 0, 311, 331, 0, 106, 261, 186, 0, 165})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(203875)
                .Sections(Index).Target = JoinIntegers(New Integer() {511, 0, 104, 29, 99, 30, 31, 32, 33, 0, 86, 0, 105, 0, 27, 28})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(203918)
                .Sections(Index).Target = JoinIntegers(New Integer() {172, 175, 173, 174, 0, 377, 0, 379, 378, 0, 182})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(203951)
                With .Sections(Index)
                    ' Six items follow, matching this count.
                    .Initialize(6)
                    ItemIndex = 0
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1507175)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {101})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1507955)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {102})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1506583)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {100})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1572624)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {311})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(623702)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {331})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(598701)
                    ' The same array is used again as a whole section Target in the second node,
                    ' under the same title key.
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {340, 341, 0, 345, 343, 344, 346, 347, 342, 0, 348})
                End With
                ' This runs after the With block closes, but Index has not moved, so the flag
                ' lands on the same itemised section.
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(203992)
                ' ShowAll adds text on both sides here: one string before the joined integers and
                ' a different one after them. The identical expression is built again for a later
                ' section of this node that has another title.
                .Sections(Index).Target = If(ShowAll, StringTable.ReadString(1713081), "") & JoinIntegers(New Integer() {34, 36, 43, 0, 35, 37, 42, 0, 38, 39, 40, 41, 0, 318, 0, 334}) & If(ShowAll, StringTable.ReadString(1713098), "")

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204038)
                With .Sections(Index)
                    ' Eight items follow, matching this count.
                    .Initialize(8)
                    ItemIndex = 0
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713115)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {517, 519, 522, 0, 518, 523, 524})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713132)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {500, 504, 505, 0, 501, 506, 507})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1495183)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {525, 526, 527})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1585365)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {502, 508, 509})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713151)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {534, 535, 536})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713182)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {503, 510, 516})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713215)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {531, 532, 533})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713248)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {528, 529, 530})
                End With

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204071)
                ' This array and the single-value item Target {49} in the ten-item section above
                ' are built as separate strings.
                .Sections(Index).Target = JoinIntegers(New Integer() {49, 50})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204098)
                ' Here the ShowAll text goes after the joined integers. The second node builds the
                ' same integer list with its ShowAll text in front, so the two Targets differ in
                ' where the extra string sits.
                .Sections(Index).Target = JoinIntegers(New Integer() {539, 178, 179, 0, 541, 180, 542, 0, 181}) & If(ShowAll, StringTable.ReadString(1713283), "")

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204125)
                ' This list gathers values that also stand alone as items in this node, such as
                ' 307, 121, 311 and 331. Its title key is reused by two later items.
                .Sections(Index).Target = JoinIntegers(New Integer() {307, 0, 308, 395, 0, 121, 0, 311, 331})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204160)
                .Sections(Index).Target = JoinIntegers(New Integer() {288, 201, 202, 203})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204185)
                .Sections(Index).Target = JoinIntegers(New Integer() {48, 53, 0, 44, 47, 0, 46, 155, 154, 4, 0, 45, 3, 52})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204228)
                ' This title key also titles an item in a later section, whose Target is only 263.
                .Sections(Index).Target = JoinIntegers(New Integer() {262, 263})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204259)
                With .Sections(Index)
                    ' Twenty items follow. Several share a Target array, such as {5} four times
                    ' and {150} twice, while keeping distinct title keys, so each is a separate
                    ' entry with its own text.
                    .Initialize(20)
                    ItemIndex = 0
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(302706)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {305})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713298)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {5})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713353)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {147})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713408)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {5})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(580278)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {5})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(575729)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {1})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713431)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {150})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(303041)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {374, 164})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(585744)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {12, 0, 24, 331, 186})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713470)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {5})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1017703)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {150})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713509)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {12, 316, 414, 317, 0, 145, 415, 416, 417})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(738661)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {339, 164, 305})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(303535)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {262})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(824083)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {51, 21, 12, 0, 540, 153, 0, 177, 538, 306, 0, 155, 154, 0, 150})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(204513)
                    ' This item title key is also used by a later plain section, whose array adds
                    ' zeros and 182 around these three values.
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {377, 379, 378})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713590)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {334})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713665)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {51, 21})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713708)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {374, 431, 0, 540, 153})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(596526)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {51, 411, 412, 413, 0, 21, 313, 410, 312})
                End With
                ' As with the earlier itemised section, the flag is set after the items, on the
                ' same Index.
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204286)
                .Sections(Index).Target = JoinIntegers(New Integer() {361, 84, 362, 363, 0, 365, 368, 369, 366, 367, 364, 380})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204325)
                With .Sections(Index)
                    ' Four items follow. The first reuses a title key from the eight-item section
                    ' above, but with a longer array.
                    .Initialize(4)
                    ItemIndex = 0
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1495183)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {57, 0, 418, 419, 420, 0, 525, 526, 527})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713759)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {332, 0, 335, 336, 338, 337, 0, 502, 508, 509, 0, 425, 426, 0, 539})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713814)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {339, 0, 351, 349, 350, 0, 179})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713867)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {164, 166, 0, 305, 3, 70})
                End With

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204377)
                ' This is the longest plain array in the node. The second node builds a similar
                ' list in a different order and with fewer values, and the two are not linked.
                .Sections(Index).Target = JoinIntegers(New Integer() {321, 322, 323, 0, 324, 325, 0, 326, 328, 327, 0, 329, 187, 0, 352, 353, 354, 355, 0, 334, 330, 333, 63, 85, 186, 0, 375, 376})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204453)
                .Sections(Index).Target = JoinIntegers(New Integer() {399, 356, 0, 396, 0, 186})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204492)
                With .Sections(Index)
                    ' Thirteen items follow. Some item titles reuse keys that also title whole
                    ' sections elsewhere in this node, so the same text can appear at two levels
                    ' of the outline.
                    .Initialize(13)
                    ItemIndex = 0
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1713954)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {540, 153, 0, 302, 396})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1525488)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {157, 382, 0, 98, 263, 28, 97, 158, 0, 373, 286, 0, 152, 0, 430, 429, 427, 0, 156})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1631006)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {390, 381, 0, 46, 83, 0, 161})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1533671)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {162, 103, 0, 421, 422, 423, 0, 83})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(653339)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {54, 61, 159, 58, 0, 381, 162, 46, 384, 390, 383, 160})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714003)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {160, 389, 0, 383, 386, 0, 384})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(204228)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {263})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714024)
                    ' Same Target array as an item a few entries earlier, under a different title
                    ' key.
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {162, 103, 0, 421, 422, 423, 0, 83})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1143043)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {15, 0, 177, 538, 306, 20, 0, 394, 17, 18, 318, 0, 13, 14})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(204125)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {308, 395})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1523288)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {152})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(204015)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {286, 318})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1402231)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {385})
                End With

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204513)
                ' The title key and Target are built identically for a section of the second node.
                .Sections(Index).Target = JoinIntegers(New Integer() {377, 0, 379, 378, 0, 182})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204534)
                .Sections(Index).Target = JoinIntegers(New Integer() {164, 166, 305, 0, 393, 397, 0, 424, 425, 426, 0, 3, 0, 49, 0, 23, 0, 165})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(1714051)
                ' This is the longest Target in the node, and ShowAll text is appended after the
                ' joined integers.
                .Sections(Index).Target = JoinIntegers(New Integer() {147, 150, 151, 0, 162, 103, 0, 421, 422, 423, 0, 101, 102, 100, 0, 534, 535, 536, 0, 503, 510, 516, 0, 70, 83, 0, 186, 0, 426, 139, 184}) & If(ShowAll, StringTable.ReadString(1714114), "")
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204015)
                ' This section has the same Target expression as the section built earlier with
                ' ShowAll text on both sides; only the title key differs.
                .Sections(Index).Target = If(ShowAll, StringTable.ReadString(1713081), "") & JoinIntegers(New Integer() {34, 36, 43, 0, 35, 37, 42, 0, 38, 39, 40, 41, 0, 318, 0, 334}) & If(ShowAll, StringTable.ReadString(1713098), "")

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(203713)
                With .Sections(Index)
                    ' Seven items follow, matching this count.
                    .Initialize(7)
                    ItemIndex = 0
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714129)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {51, 0, 411, 412, 413, 0, 517, 519, 522, 0, 518, 523, 524})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714150)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {21, 0, 313, 410, 312})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714179)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {12, 16, 0, 316, 414, 317, 0, 430, 301, 0, 500, 504, 505, 0, 501, 506, 507})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714202)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {145, 0, 415, 416, 417})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(204185)
                    ' This item reuses the title key of a plain section above, and its two values
                    ' also appear in that section's array.
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {155, 154})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(204125)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {307})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1056675)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {27})
                End With

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204348)
                ' Index reaches 29 here, equal to the count passed to Initialize at the top of
                ' this node. This array also matches the last item of the four-item section.
                .Sections(Index).Target = JoinIntegers(New Integer() {164, 166, 0, 305, 3, 70})
            End With

            ' Second node: NodeIndex becomes 2, and the section cursor restarts at zero.
            NodeIndex += 1
            Index = 0
            With Book.Nodes(NodeIndex)
                .Title = StringTable.ReadString(203474)
                .Level = ZENDEZO.Enums._OutLineTop.Graphics
                ' With ShowAll, one extra section is written first and the node is sized for 31;
                ' otherwise it is sized for 30. Index leaves this block as 1 or 0, so the thirty
                ' shared sections fill slots 2 to 31 or 1 to 30, and the last one lands exactly on
                ' the reserved count either way.
                If ShowAll Then
                    .Initialize(31)
                    Index += 1
                    .Sections(Index).Title = StringTable.ReadString(203136)
                    ' This Target is a single StringTable string, not a JoinIntegers result.
                    .Sections(Index).Target = StringTable.ReadString(203184)
                Else
                    .Initialize(30)
                End If

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(713622)
                .Sections(Index).Target = JoinIntegers(New Integer() {87, 109, 0, 309, 310, 0, 63})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(1714247)
                .Sections(Index).Target = JoinIntegers(New Integer() {307})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(832478)
                ' This array ends with 116, 117, 0, 520, 521, like several other plain sections in
                ' this node; each copy is written out separately.
                .Sections(Index).Target = JoinIntegers(New Integer() {74, 110, 0, 116, 117, 0, 520, 521})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(1714284)
                With .Sections(Index)
                    ' Three items follow. The first two share the Target {261} but have different
                    ' title keys.
                    .Initialize(3)
                    ItemIndex = 0
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714323)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {261})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714362)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {261})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1290064)
                    ' This title key and Target match a plain section further down this node, so
                    ' the same entry appears both as an item and as a section.
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {89})
                End With

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(601337)
                .Sections(Index).Target = JoinIntegers(New Integer() {75, 0, 92, 28})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(203803)
                ' This uses the same title key and ShowAll prefix as a section of the first node,
                ' but with a shorter integer list.
                .Sections(Index).Target = If(ShowAll, StringTable.ReadString(1713064), "") & JoinIntegers(New Integer() {177, 538, 306, 0, 19, 0, 11})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(305402)
                .Sections(Index).Target = JoinIntegers(New Integer() {6, 282})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(1501305)
                .Sections(Index).Target = JoinIntegers(New Integer() {82, 114, 0, 116, 117, 0, 520, 521})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(183653)
                .Sections(Index).Target = JoinIntegers(New Integer() {76, 112, 0, 116, 117, 0, 520, 521})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(1503381)
                .Sections(Index).Target = JoinIntegers(New Integer() {88, 111, 0, 391, 392, 0, 387, 388, 0, 116, 117, 0, 520, 521})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(203992)
                With .Sections(Index)
                    ' This follows the same pattern as the node's extra section. With ShowAll,
                    ' there are 12 slots and an extra first item read from StringTable; otherwise
                    ' there are 11. ItemIndex is zeroed in both branches.
                    If ShowAll Then
                        .Initialize(12)
                        ItemIndex = 0
                        ItemIndex += 1
                        .Items(ItemIndex).Title = StringTable.ReadString(203077)
                        .Items(ItemIndex).Target = StringTable.ReadString(203121)
                    Else
                        .Initialize(11)
                        ItemIndex = 0
                    End If
                    ' The eleven shared items start here, at slot 2 with ShowAll or slot 1
                    ' without, and end at 12 or 11.
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(606842)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {35, 0, 34, 36, 43})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714383)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {37})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(604970)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {35, 37, 0, 42, 43})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(605154)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {38})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714430)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {34, 36, 0, 38, 0, 39, 40, 41})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(907134)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {333})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714459)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {35})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714518)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {42})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714543)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {334})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714566)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {540, 153, 0, 157, 382, 286, 0, 158, 159})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714615)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {42, 43})
                End With

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(203197)
                ' The ShowAll text leads here, while in the first node it trails the same integer
                ' list.
                .Sections(Index).Target = If(ShowAll, StringTable.ReadString(1714644), "") & JoinIntegers(New Integer() {539, 178, 179, 0, 541, 180, 542, 0, 181})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(956652)
                .Sections(Index).Target = JoinIntegers(New Integer() {11})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(1714659)
                ' These three values are picked out of the array two sections up, without that
                ' section's ShowAll prefix.
                .Sections(Index).Target = JoinIntegers(New Integer() {539, 541, 542})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(611288)
                .Sections(Index).Target = JoinIntegers(New Integer() {282, 431, 0, 92, 75})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(750657)
                .Sections(Index).Target = JoinIntegers(New Integer() {78, 176, 115, 0, 116, 117, 0, 261, 330, 0, 520, 521})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204615)
                ' With ShowAll, StringTable text precedes the single joined value.
                .Sections(Index).Target = If(ShowAll, StringTable.ReadString(1714684), "") & JoinIntegers(New Integer() {150})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(713709)
                .Sections(Index).Target = JoinIntegers(New Integer() {118, 119, 0, 314, 315})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(1251647)
                .Sections(Index).Target = JoinIntegers(New Integer() {120})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(870216)
                .Sections(Index).Target = JoinIntegers(New Integer() {79, 113, 0, 116, 117, 0, 520, 521})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(1290064)
                .Sections(Index).Target = JoinIntegers(New Integer() {89})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(598701)
                ' This array also appears as an item Target in the first node, under the same
                ' title key.
                .Sections(Index).Target = JoinIntegers(New Integer() {340, 341, 0, 345, 343, 344, 346, 347, 342, 0, 348})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204408)
                ' The values are close to a first-node section's list but in a different order
                ' with some dropped, and the title key differs.
                .Sections(Index).Target = JoinIntegers(New Integer() {321, 322, 323, 0, 324, 325, 0, 326, 327, 328, 0, 329, 187, 0, 352, 353, 354, 355, 0, 333, 63, 0, 330, 334})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204513)
                .Sections(Index).Target = JoinIntegers(New Integer() {377, 0, 379, 378, 0, 182})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(870296)
                .Sections(Index).Target = JoinIntegers(New Integer() {81, 91, 0, 387, 388, 0, 107, 19, 0, 333})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(1579627)
                .Sections(Index).Target = JoinIntegers(New Integer() {319, 320})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(1714699)
                .Sections(Index).Target = JoinIntegers(New Integer() {92, 0, 75, 28})
                .Sections(Index).IsExpanded = True

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(204015)
                With .Sections(Index)
                    ' This section repeats the items of the itemised section above item for item,
                    ' including the ShowAll extra item and the 12-or-11 sizing, under another
                    ' title key. The two are written out separately, so they stay alike only if
                    ' both are edited together.
                    If ShowAll Then
                        .Initialize(12)
                        ItemIndex = 0
                        ItemIndex += 1
                        .Items(ItemIndex).Title = StringTable.ReadString(203077)
                        .Items(ItemIndex).Target = StringTable.ReadString(203121)
                    Else
                        .Initialize(11)
                        ItemIndex = 0
                    End If
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(606842)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {35, 0, 34, 36, 43})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714383)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {37})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(604970)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {35, 37, 0, 42, 43})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(605154)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {38})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714430)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {34, 36, 0, 38, 0, 39, 40, 41})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(907134)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {333})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714459)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {35})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714518)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {42})
                    .Items(ItemIndex).IsExpanded = True
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714543)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {334})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714566)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {540, 153, 0, 157, 382, 286, 0, 158, 159})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714615)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {42, 43})
                End With

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(870518)
                .Sections(Index).Target = JoinIntegers(New Integer() {520, 521})
                .Sections(Index).IsExpanded = True

                ' Index reaches 30 here, or 31 with ShowAll, matching the count chosen at the top
                ' of this node.
                Index += 1
                .Sections(Index).Title = StringTable.ReadString(1714726)
                .Sections(Index).Target = JoinIntegers(New Integer() {91, 92, 0, 309, 310, 0, 314, 315})
            End With

            ' The third node does not depend on ShowAll, and its three sections are fixed.
            NodeIndex += 1
            Index = 0
            With Book.Nodes(NodeIndex)
                .Title = StringTable.ReadString(305773)
                .Level = ZENDEZO.Enums._OutLineTop.Tools
                .Initialize(3)

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(1714743)
                .Sections(Index).Target = JoinIntegers(New Integer() {72, 138, 144, 137, 139})

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(201744)
                With .Sections(Index)
                    ' Fourteen items follow. Some reuse title keys and single-value Targets from
                    ' items of the first node, such as the one whose Target is {311}.
                    .Initialize(14)
                    ItemIndex = 0
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(903938)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {300, 301, 302})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(377047)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {140})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(716618)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {93})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1476647)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {23})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1572624)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {311})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(701545)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {287})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714766)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {299, 297, 298})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1635361)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {397})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714831)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {424, 425, 426})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1548690)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {184})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1714898)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {512, 513, 514, 515})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(904170)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {511})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(1556443)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {260})
                    ItemIndex += 1
                    .Items(ItemIndex).Title = StringTable.ReadString(908700)
                    .Items(ItemIndex).Target = JoinIntegers(New Integer() {537})
                End With

                Index += 1
                .Sections(Index).Title = StringTable.ReadString(203700)
                ' This is the last section of the book; after it, NodeIndex is 3 and every
                ' reserved node is filled.
                .Sections(Index).Target = JoinIntegers(New Integer() {200})
            End With

            ' The joining pass can only run after every node above is complete, because it reads
            ' the Targets written there. Its loops take their bounds from Book.Count, each node's
            ' Depth and each section's Level, not from the cursors used above.
            For NodeNo = 1 To Book.Count
                With Book.Nodes(NodeNo)
                    For SectionNo = 1 To .Depth
                        ' Each item's Target is appended to the section Target in order, with the
                        ' StringTable separator between items. For example, items A, B and C turn
                        ' a section Target T into T, A, sep, B, sep, C, with no separator between
                        ' T and A. Itemised sections above set no Target of their own, so T is
                        ' whatever they held beforehand. If Level is zero, this loop does not run
                        ' and the Target stays as written.
                        For ItemNo = 1 To .Sections(SectionNo).Level
                            .Sections(SectionNo).Target &= .Sections(SectionNo).Items(ItemNo).Target
                            ' Comparing against Level puts the separator only between items; a
                            ' section with a single item gets no separator.
                            If ItemNo <> .Sections(SectionNo).Level Then
                                .Sections(SectionNo).Target &= StringTable.ReadString(37484)
                            End If
                        Next
                        ' The section's finished Target, items included, is appended to
                        ' Destination. That is why this step must follow the item loop for the
                        ' same section. Destination is appended to, not assigned, so any text it
                        ' already held stays in front.
                        .Destination &= .Sections(SectionNo).Target
                        ' The same rule applies at section level: the separator goes between
                        ' sections only. Example: sections X, Y and Z add X, sep, Y, sep, Z to
                        ' Destination. A node whose Depth is 31 gets 30 separators.
                        If SectionNo <> .Depth Then
                            .Destination &= StringTable.ReadString(37484)
                        End If
                    Next
                End With
            Next
        End Sub
    End Module
End Namespace
