' Fills a grid of preview labels that shows how a table will be laid out, using the layout that
' PanelAnalysis.ResolveTableLayout works out from ProcIdNum and PanelObjects. RefreshTables
' gathers the resolved layout and builds header and cell texts and colours for the row headers,
' column headers, cells and totals. It writes them into a 5-row grid of labels, where row r runs
' from Label1(167+6r) for its header to Label1(172+6r) for its last cell. It then calls
' HideDataStats1 or HideDataStats2 to blank the cells beyond the resolved counts. When Precision
' is not zero, the grid is hidden and only the column labels are shown.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits System.Windows.Forms.Form

    ' Holds information about each item on the Form
    Private Sub RefreshTables()
        ' Nothing is drawn until the form reports itself initialized, so early calls during setup
        ' leave the labels untouched.
        If (Not IsInitialized) Then Exit Sub
        Dim TextDetails As Reporting.Constants.PanelState

        ' This determines all of the text to be shown
        Call PanelAnalysis.ResolveTableLayout(ProcIdNum, PanelObjects, TextDetails)
        ' Each content kind keeps one colour throughout: purple for data, green for stats, blue
        ' for G1, orange for G2. Checkboxes and headers are coloured with the same values so they
        ' match the grid.
        Dim PurpleColor As Color = System.Drawing.Color.Purple
        Dim BlueColor, OrangeColor As Color
        Dim GreenColor As Color = System.Drawing.Color.Green
        BlueColor = System.Drawing.Color.Blue
        OrangeColor = System.Drawing.Color.DarkOrange
        Label1(75).ForeColor = PurpleColor
        Label1(129).ForeColor = GreenColor
        ' The legend and footer checkboxes turn black whenever their item location is NotUsed.
        If TextDetails.LegendLocation <> Enums._ItemLoc.NotUsed Then
            Checkbox1(2).ForeColor = BlueColor
        Else
            Checkbox1(2).ForeColor = Color.Black
        End If
        If TextDetails.FooterLocation <> Enums._ItemLoc.NotUsed Then
            Checkbox1(7).ForeColor = OrangeColor
        Else
            Checkbox1(7).ForeColor = Color.Black
        End If

        Dim ColHeadColor As Color
        Dim ColHeadNames() As String
        Dim ColHeadText As String
        Dim DataStr() As String
        Dim DataTextLine As String
        Dim G1ColNames() As String
        Dim G1TextLine As String
        Dim G2DataColNames() As String
        Dim G2DataTextLine As String
        Dim BlankNames() As String
        Dim TotalText, BlankText As String
        Dim GroupColor As Color
        Dim GroupValues() As String
        Dim GroupStr As String
        Dim SNumStr() As String
        Dim StatTextLine As String
        Dim ItemDataColor As Color
        Dim ItemDataVal() As String
        Dim ItemDataTextLine As String
        Dim ItemStatColor As Color
        Dim ItemDataName() As String
        Dim GrpRowsSnum As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim kcntr As Integer
        ' A Precision of zero selects the table preview; any other value falls through to the
        ' hiding code after this block.
        If TextDetails.Precision = 0 Then
            Label1(117).Visible = True

            For i = 150 To 154
                Label1(i).Visible = True
            Next i
            For i = 161 To 196
                Label1(i).Visible = True
            Next i

            ' Each kind gets a heading line and a seven-entry name array, which keeps
            ' ColHeadNames, GroupValues and ItemDataVal safe to index from 0 to 6.
            StatTextLine = StringTable.ReadString(294134)
            If TextDetails.Right = 1 Then
                ' With exactly one stat, a single unnumbered name goes first and six blanks
                ' follow. Otherwise names are numbered, so Right = 3 gives the base string plus
                ' "1", "2" and "3" in slots 0 to 2, with slots 3 to 6 left Nothing.
                SNumStr = New String() {StringTable.ReadString(294153), "", "", "", "", "", ""}
            Else
                ReDim SNumStr(6)
                ' SpecialFunctions.Min bounds the count by 7, the size of the ReDim'd array.
                For i = 1 To SpecialFunctions.Min(TextDetails.Right, 7)
                    SNumStr(i - 1) = StringTable.ReadString(294176) + CStr(i)
                Next i
            End If
            DataTextLine = StringTable.ReadString(294197)
            ' The data names follow the same scheme as the stat names, driven by Left instead of
            ' Right.
            If TextDetails.Left = 1 Then
                DataStr = New String() {StringTable.ReadString(294214), "", "", "", "", "", ""}
            Else
                ReDim DataStr(6)
                For i = 1 To SpecialFunctions.Min(TextDetails.Left, 7)
                    DataStr(i - 1) = StringTable.ReadString(294245) + CStr(i)
                Next i
            End If
            G1TextLine = StringTable.ReadString(294264)
            G1ColNames = New String() {StringTable.ReadString(121486), StringTable.ReadString(121501), StringTable.ReadString(121516), StringTable.ReadString(121531), StringTable.ReadString(294297), StringTable.ReadString(294312), StringTable.ReadString(294327)}
            G2DataTextLine = StringTable.ReadString(294342)
            G2DataColNames = New String() {StringTable.ReadString(294375), StringTable.ReadString(294390), StringTable.ReadString(294405), StringTable.ReadString(294420), StringTable.ReadString(294435), StringTable.ReadString(294450), StringTable.ReadString(294465)}
            TotalText = StringTable.ReadString(294480)
            BlankText = ""
            ' NotSet parts use an all-blank array, so the grid cells they would fill come out
            ' empty rather than failing to index.
            BlankNames = New String() {"", "", "", "", "", "", ""}

            ' The row headers, column headers and cells each pick one content kind independently.
            ' Because arrays are reference types, two parts that pick the same kind share one
            ' array.
            Select Case TextDetails.RowHeaderContents
                Case Enums._TableContents.Data
                    GroupStr = DataTextLine
                    GroupValues = DataStr
                    GroupColor = PurpleColor
                Case Enums._TableContents.Stats
                    GroupStr = StatTextLine
                    GroupValues = SNumStr
                    GroupColor = GreenColor
                Case Enums._TableContents.G1
                    GroupStr = G1TextLine
                    GroupValues = G1ColNames
                    GroupColor = BlueColor
                Case Enums._TableContents.G2
                    GroupStr = G2DataTextLine
                    GroupValues = G2DataColNames
                    GroupColor = OrangeColor
                Case Enums._TableContents.NotSet
                    GroupStr = BlankText
                    GroupValues = BlankNames
                    GroupColor = System.Drawing.Color.Black
            End Select
            Select Case TextDetails.ColumnHeaderContents
                Case Enums._TableContents.Data
                    ColHeadText = DataTextLine
                    ColHeadNames = DataStr
                    ColHeadColor = PurpleColor
                Case Enums._TableContents.Stats
                    ColHeadText = StatTextLine
                    ColHeadNames = SNumStr
                    ColHeadColor = GreenColor
                Case Enums._TableContents.G1
                    ColHeadText = G1TextLine
                    ColHeadNames = G1ColNames
                    ColHeadColor = BlueColor
                Case Enums._TableContents.G2
                    ColHeadText = G2DataTextLine
                    ColHeadNames = G2DataColNames
                    ColHeadColor = OrangeColor
                Case Enums._TableContents.NotSet
                    ColHeadText = BlankText
                    ColHeadNames = BlankNames
                    ColHeadColor = System.Drawing.Color.Black
            End Select

            Select Case TextDetails.CellContents
                Case Enums._TableContents.Data
                    ItemDataTextLine = StringTable.ReadString(294197)
                    ItemDataVal = DataStr
                    ItemDataColor = PurpleColor
                Case Enums._TableContents.Stats
                    ItemDataTextLine = StatTextLine
                    ItemDataVal = SNumStr
                    ItemDataColor = GreenColor
                Case Enums._TableContents.G1
                    ItemDataTextLine = StringTable.ReadString(294507)
                    ItemDataVal = G1ColNames
                    ItemDataColor = BlueColor
                Case Enums._TableContents.G2
                    ItemDataTextLine = StringTable.ReadString(294530)
                    ItemDataVal = G2DataColNames
                    ItemDataColor = OrangeColor
                Case Enums._TableContents.NotSet
                    ItemDataTextLine = BlankText
                    ItemDataVal = BlankNames
                    ItemDataColor = System.Drawing.Color.Black
            End Select
            ' GrpRowsSnum builds the totals caption, and ItemDataName holds the names used when a
            ' header is NotSet. For DataAndStats, Left = 1 with Right = 1 gives no suffix, Left =
            ' 1 alone gives one string, Right = 1 alone another, and neither gives a third.
            Select Case TextDetails.TotalContents
                Case Enums._TableContents.DataAndStats
                    If (TextDetails.Left = 1 And TextDetails.Right = 1) Then
                        GrpRowsSnum = ""
                    Else
                        If (TextDetails.Left = 1) Then
                            GrpRowsSnum = StringTable.ReadString(294134)
                        Else
                            If (TextDetails.Right = 1) Then
                                GrpRowsSnum = StringTable.ReadString(294553)
                            Else
                                GrpRowsSnum = StringTable.ReadString(294580)
                            End If
                        End If
                    End If

                    ItemDataName = SNumStr
                    ItemStatColor = GreenColor
                    ' Only one header borrows the totals colour when it is NotSet. The row header
                    ' wins if both are NotSet.
                    If TextDetails.RowHeaderContents = Enums._TableContents.NotSet Then
                        GroupColor = GreenColor
                    ElseIf TextDetails.ColumnHeaderContents = Enums._TableContents.NotSet Then
                        ColHeadColor = GreenColor
                    End If
                Case Enums._TableContents.Data
                    If (TextDetails.Left = 1) Then
                        GrpRowsSnum = ""
                    Else
                        GrpRowsSnum = StringTable.ReadString(294214)
                    End If
                    ' This overwrites slot 0 of the shared DataStr array. Any of GroupValues,
                    ' ColHeadNames or ItemDataVal that point at DataStr see the unnumbered name
                    ' too.
                    DataStr(0) = StringTable.ReadString(294214)
                    ItemDataName = DataStr
                    ItemStatColor = PurpleColor
                    If TextDetails.RowHeaderContents = Enums._TableContents.NotSet Then
                        GroupColor = PurpleColor
                    ElseIf TextDetails.ColumnHeaderContents = Enums._TableContents.NotSet Then
                        ColHeadColor = PurpleColor
                    End If
                Case Enums._TableContents.Stats
                    If (TextDetails.Right = 1) Then
                        GrpRowsSnum = ""
                    Else
                        GrpRowsSnum = StringTable.ReadString(294153)
                    End If
                    ItemDataName = SNumStr
                    ItemStatColor = GreenColor
                    If TextDetails.RowHeaderContents = Enums._TableContents.NotSet Then
                        GroupColor = GreenColor
                    ElseIf TextDetails.ColumnHeaderContents = Enums._TableContents.NotSet Then
                        ColHeadColor = GreenColor
                    End If
                Case Enums._TableContents.G1
                    GrpRowsSnum = G1TextLine
                    ItemDataName = G1ColNames
                    ItemStatColor = BlueColor
                Case Enums._TableContents.G2
                    GrpRowsSnum = G2DataTextLine
                    ItemDataName = G2DataColNames
                    ItemStatColor = OrangeColor
                Case Enums._TableContents.NotSet
                    GrpRowsSnum = TotalText
                    ItemDataName = BlankNames
                    ItemStatColor = System.Drawing.Color.Black
            End Select

            ' The caption is composed only when totals are set; with NotSet it stays TotalText
            ' from the Select above.
            If TextDetails.TotalContents <> Enums._TableContents.NotSet Then
                If TextDetails.TotalContents = Enums._TableContents.DataAndStats Then
                    ' For DataAndStats the caption joins the first stat name and the first data
                    ' name. A prefix is added when either count is 1, and the earlier suffix is
                    ' wrapped in separators only when it was non-empty.
                    GrpRowsSnum = If(TextDetails.Left = 1 Or TextDetails.Right = 1, StringTable.ReadString(294659), "") & SNumStr(0) & StringTable.ReadString(278327) & DataStr(0) & If(GrpRowsSnum <> "", StringTable.ReadString(294694) & GrpRowsSnum & StringTable.ReadString(37224), "")
                Else
                    ' Single-kind totals use the first name of that kind followed by the optional
                    ' suffix.
                    GrpRowsSnum = StringTable.ReadString(294659) & ItemDataName(0) & If(GrpRowsSnum <> "", StringTable.ReadString(294751) & GrpRowsSnum & StringTable.ReadString(37224), "")
                End If
            End If
            ' Any failure while filling the grid ends in the handler below, which overwrites
            ' labels 150 to 154 with one fixed string.
            Try
                Label1(147).Text = ""
                Label1(148).Text = ""
                Label1(115).ForeColor = System.Drawing.Color.Black
                Label1(150).Text = GrpRowsSnum
                Label1(150).ForeColor = ItemStatColor
                Label1(151).Text = ""
                Label1(154).Text = GroupStr
                Label1(154).ForeColor = GroupColor
                ' Labels 153 and 154 are given the very Font object built for 152, so all three
                ' are bold and underlined.
                Label1(152).Font = New Font(Label1(152).Font, FontStyle.Bold Or FontStyle.Underline)
                Label1(153).Font = Label1(152).Font
                Label1(154).Font = Label1(152).Font
                ' This loop includes 196, so the colour Label1(196) had before the loop is spread
                ' across every cell from 168 to 196.
                For i = 168 To 196
                    Label1(i).Text = StringTable.ReadString(294808)
                    Label1(i).ForeColor = Label1(196).ForeColor
                Next i

                ' With no cell contents, the column headers take all five columns from 162 and the
                ' row headers all five rows. With cell contents, column 162 becomes a heading for
                ' the cell kind instead.
                If TextDetails.CellContents = Enums._TableContents.NotSet Then
                    Label1(152).Visible = False
                    Label1(152).Text = ColHeadText
                    Label1(152).ForeColor = ColHeadColor
                    Label1(153).Text = ""

                    Select Case TextDetails.ColumnHeaderContents
                        Case Enums._TableContents.G1, Enums._TableContents.G2
                            ' A G1 or G2 column heading is pulled left by a quarter of its width,
                            ' so the longer name sits over the columns.
                            Label1(152).Left = Label1(164).Left - (Label1(152).Width / 4)
                        Case Else
                            Label1(152).Left = Label1(164).Left
                    End Select
                    k = 0
                    ' Writes ColHeadNames(0) to (4) across header labels 162 to 166.
                    For i = 162 To 166
                        Label1(i).Text = ColHeadNames(k)
                        Label1(i).ForeColor = ColHeadColor
                        k = k + 1
                    Next

                    k = 0
                    ' Steps 167, 173, 179, 185, 191 are the five row-header labels, taking
                    ' GroupValues(0) to (4).
                    For i = 167 To 191 Step 6
                        Label1(i).Text = GroupValues(k)
                        Label1(i).ForeColor = GroupColor
                        k = k + 1
                    Next
                    ' The subtitle location pairs with the data count (Left) and the title
                    ' location with the stat count (Right). Whichever is laid out as Row or Column
                    ' has its extra cells cleared.
                    HideDataStats1(TextDetails.SubtitleLocation, TextDetails.Left)
                    HideDataStats1(TextDetails.TitleLocation, TextDetails.Right)
                    Label1(152).Visible = True
                Else
                    Label1(153).Visible = False
                    Label1(152).Text = ""
                    Label1(153).Text = ColHeadText
                    Label1(153).ForeColor = ColHeadColor

                    Select Case TextDetails.ColumnHeaderContents
                        Case Enums._TableContents.G1, Enums._TableContents.G2
                            ' With cells in use, the column heading moves right: a fifth of its
                            ' width for G1/G2, and half a column spacing (163.Left minus 162.Left)
                            ' for Stats.
                            Label1(153).Left = Label1(164).Left + (Label1(153).Width / 5)
                        Case Enums._TableContents.Stats
                            Label1(153).Left = Label1(164).Left + ((Label1(163).Left - Label1(162).Left) / 2)
                        Case Else
                            Label1(153).Left = Label1(164).Left
                    End Select

                    k = 0
                    Label1(162).Text = ItemDataTextLine
                    Label1(162).ForeColor = ItemDataColor
                    ' Only four column headers fit here (163 to 166), because 162 now holds the
                    ' cell heading.
                    For i = 163 To 166
                        Label1(i).Text = ColHeadNames(k)
                        Label1(i).ForeColor = ColHeadColor
                        k = k + 1
                    Next
                    k = 0
                    For i = 167 To 191 Step 6
                        ' Row headers go only on rows 0 and 3 (labels 167 and 185), taking
                        ' GroupValues(0) and (1). Rows 1, 2 and 4 get blank headers, which forms
                        ' two blocks.
                        If (i = 167 Or i = 185) Then
                            Label1(i).Text = GroupValues(k)
                            Label1(i).ForeColor = GroupColor
                            k = k + 1
                        Else
                            Label1(i).Text = ""
                        End If
                    Next

                    kcntr = 0

                    ' kcntr runs 0, 1, then blank and reset, so first-column labels 168, 174, 180,
                    ' 186 and 192 get Val(0), Val(1), "", Val(0), Val(1). This repeats the two
                    ' cell names under each block with an empty spacer row at 180.
                    For BaseRow As Integer = 168 To 192 Step 6
                        If (kcntr = 2) Then
                            Label1(BaseRow).Text = ""

                            kcntr = 0
                        Else
                            Label1(BaseRow).Text = ItemDataVal(kcntr)
                            Label1(BaseRow).ForeColor = ItemDataColor
                            kcntr = kcntr + 1
                        End If
                    Next BaseRow
                    ' These lines clear the rest of spacer row 2 (181 to 184); its header 179 and
                    ' first cell 180 are already blank.
                    For i = 181 To 184
                        Label1(i).Text = ""
                    Next
                    ' Same pairing of locations to counts as in the no-cell branch, using the
                    ' block-layout trimming.
                    HideDataStats2(TextDetails.SubtitleLocation, TextDetails.Left)
                    HideDataStats2(TextDetails.TitleLocation, TextDetails.Right)
                    Label1(153).Visible = True
                End If


                ' With no column header content, the first total name takes a header slot. Columns
                ' 170 to 172 are cleared in all five rows (i + 6j), and column 169 is also cleared
                ' when there are no cells.
                If (TextDetails.ColumnHeaderContents = Enums._TableContents.NotSet) Then
                    If (TextDetails.CellContents = Enums._TableContents.NotSet) Then
                        Label1(162).Text = ItemDataName(0)
                        Label1(162).ForeColor = ColHeadColor
                        For j = 0 To 4
                            Label1(169 + (6 * j)).Text = ""
                        Next
                    Else
                        ' This falls back to a fixed string when the first total name is empty,
                        ' for example when totals are NotSet and ItemDataName is the blank array.
                        Label1(163).Text = If(ItemDataName(0) <> "", ItemDataName(0), StringTable.ReadString(294819))
                        Label1(163).ForeColor = ColHeadColor
                    End If

                    For i = 170 To 172
                        For j = 0 To 4
                            Label1(i + (6 * j)).Text = ""
                        Next
                    Next
                Else

                    ' With no row header content, the first total name becomes the only row
                    ' header. Rows 1 to 4 (labels 173 to 196) are emptied, leaving a single row.
                    If TextDetails.RowHeaderContents = Enums._TableContents.NotSet Then
                        Label1(154).Text = ""
                        Label1(167).Text = ItemDataName(0)
                        Label1(167).ForeColor = GroupColor
                        For i = 173 To 191 Step 6
                            For j = 0 To 5
                                Label1(i + j).Text = ""
                            Next
                        Next
                    End If

                End If
            Catch ex As Exception
                ' The labels keep whatever was set before the failure; only 150 to 154 are
                ' replaced.
                For i = 150 To 154
                    Label1(i).Text = StringTable.ReadString(294830)
                Next i
            End Try
            ' This return is needed so the preview does not fall into the hiding code below.
            Exit Sub
        End If

        ' Outside the preview mode, the grid, its headings and label 117 are hidden. Label 115
        ' turns red, and the column labels text is shown instead.
        For i = 150 To 154
            Label1(i).Visible = False
        Next i
        For i = 161 To 196
            Label1(i).Visible = False
        Next i

        Label1(147).Text = TextDetails.ColumnLabels(1)
        ' The second column label is shown only for Precision 2 and above, prefixed by a fixed
        ' string; Precision 1 shows just the first label.
        Label1(148).Text = If(TextDetails.Precision >= 2, StringTable.ReadString(294841) & TextDetails.ColumnLabels(2), "")
        Label1(115).ForeColor = System.Drawing.Color.Red
        Label1(117).Visible = False
    End Sub
    ''' <summary>
    ''' Trims the full 5-by-5 grid after RefreshTables fills it. Row clears every label from the row
    ''' after the last used one to 196; NumItems = 3 clears 185 to 196, while NumItems = 5 clears
    ''' nothing. Column clears the unused columns in every row.
    ''' </summary>
    Public Sub HideDataStats1(ByVal Location As Enums._ItemLoc, ByVal NumItems As Integer)
        If (Location = Enums._ItemLoc.Row) Then
            ' hide the data values
            For i As Integer = 167 + 6 * NumItems To 196
                Label1(i).Text = ""
            Next i
        ElseIf (Location = Enums._ItemLoc.Column) Then
            ' hide the data values
            For i As Integer = 168 + NumItems To 172
                ' k runs 1 to 5 for the five rows; NumItems = 2 clears columns 170 to 172 in each
                ' row.
                For k As Integer = 1 To 6 - 1
                    Label1((i + (6 * (k - 1)))).Text = ""
                Next k
            Next i
            ' The column heading is re-centred over the used columns by half a spacing per extra
            ' column, capped at 4. For NumItems = 3 it moves one full column spacing right of 162.
            Label1(152).Left = Label1(162).Left + ((SpecialFunctions.Min(NumItems - 1, 4)) * (Label1(163).Left - Label1(162).Left) / 2)
        End If
    End Sub
    ''' <summary>
    ''' Trims the two-block layout built when cells are in use.
    ''' </summary>
    Public Sub HideDataStats2(ByVal Location As Enums._ItemLoc, ByVal NumItems As Integer)
        ' With one row item the second block (rows 3 and 4, labels 186 to 190 and 192 to 196) is
        ' emptied except for its header, leaving only the first block.
        If (Location = Enums._ItemLoc.Row And NumItems = 1) Then
            For i As Integer = 186 To 190
                Label1(i).Text = ""
            Next i
            For i As Integer = 192 To 196
                Label1(i).Text = ""
            Next i

        ElseIf (Location = Enums._ItemLoc.Column) Then
            ' Columns start at 163 in this layout, so clearing begins one label later than in
            ' HideDataStats1; NumItems = 1 clears 170 to 172.
            For i As Integer = 169 + NumItems To 172
                For k As Integer = 1 To 5
                    Label1((i + (6 * (k - 1)))).Text = ""
                Next k
            Next i
            ' Re-centring starts from 163 and is capped at 3 extra columns, matching the four
            ' column headers 163 to 166.
            Label1(153).Left = Label1(163).Left + ((SpecialFunctions.Min(NumItems - 1, 3)) * (Label1(163).Left - Label1(162).Left) / 2)
        ElseIf (Location = Enums._ItemLoc.SubRow And NumItems = 1) Then
            ' move all values left
            For i As Integer = 175 To 178
                ' Rows 1 and 4 lose their cells first, so each block keeps only its first row.
                Label1(i).Text = ""
            Next i
            For i As Integer = 193 To 196
                Label1(i).Text = ""
            Next i
            ' Row 3 (185 to 190) is then copied up into spacer row 2 (179 to 184) and emptied. The
            ' blocks become adjacent, with row 0 and row 2 holding the values.
            For i As Integer = 179 To 184
                Label1(i).Text = Label1(i + 6).Text
                Label1(i).ForeColor = Label1(i + 6).ForeColor
                Label1(i + 6).Text = ""
            Next i

        End If
    End Sub
End Class
End Namespace
