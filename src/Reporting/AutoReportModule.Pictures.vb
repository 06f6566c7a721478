' Lays out a report's picture block: LayoutPictures writes the title and section list, then places
' each picture file into rows whose length depends on PictureSizeFlag. ScalePicture measures one
' picture file and computes the shrink ratio and display size that fit the page area for that
' flag. InsertPicture rescales and inserts one picture while moving the shared row counter
' GlobalSettings.CurrentSheetFormat.Anchored. The row height in ExtraRows is set once, from the
' first picture, and each row break compares Anchored plus ExtraRows against MaxRowCount to decide
' whether PrintTitle runs again. The he record carries the file name, tab and line-feed flags and
' scaled size between the three methods, so its fields must be set before each call.
Namespace Reporting
Partial Module AutoReportModule
    ''' <summary>
    ''' Writes the heading block and then every picture in pictureFiles(1..pictureCount), grouped
    ''' into rows. The row length comes from he.PictureSizeFlag, and the same flag also drives the
    ''' division in ScalePicture. All arrays are read from index 1, and rulers(1) and
    ''' rulers(rulerIndex) must exist. The caller's he is left holding the last picture's WmfName,
    ''' BeforeTab and AfterLF, plus the size fields set by ScalePicture for the first picture.
    ''' </summary>
    Public Sub LayoutPictures(ByRef pictureCount As Integer, ByRef title As String, ByRef sectionIndex As Integer, ByRef sectionLevel As Integer, ByRef rulerIndex As Integer, ByRef pictureFiles As String(), ByRef sectionCount As Integer, ByRef sectionNames As String(), ByRef rulers As Reporting2.RulerType(), ByRef sections As Reporting2.SectionListType(), ByRef he As Reporting2.HeType, ByRef noTitle As Integer)
        Dim slot As Integer
        Dim pictureIndex As Integer
        ' With no pictures nothing at all is written, not even the title or section list.
        If pictureCount > 0 Then
            Call ApplyLayoutMode(1, 0)
            ' The first file is measured before any output so that its scaled height can size
            ' every row that follows.
            he.WmfName = pictureFiles(1)
            Call ScalePicture(he)
            ' Converts the first picture's scaled height into a whole row count, rounding by
            ' adding 0.5 before CInt. For example, 2.3 × 5 = 11.5, plus 0.5 is 12.0, so ExtraRows
            ' is 12. All later pictures share this value, even if their own heights differ.
            GlobalSettings.CurrentSheetFormat.ExtraRows = CInt(he.PictureHeight * GlobalSettings.CurrentSheetFormat.LineSpaceHeight + 0.5)
            ' A title ruler whose Style array was never allocated, for example one that never went
            ' through InitRuler, is replaced by rulers(1) with its tabs applied first.
            If he.TitleRuler.Style Is Nothing Then
                Call ApplyTabsToParagraph(rulers(1), he)
                he.TitleRuler = rulers(1)
            End If
            Call PrintTitle(he, 1)
            ' Switches to the body ruler given by rulerIndex for the section list and the
            ' pictures, after the title was printed with the title ruler.
            Call ApplyTabsToParagraph(rulers(rulerIndex), he)
            Call SetBoldAndUnderline(he, 1, 1)
            ' noTitle = 0 means the section title, a fitted line and a string-table caption are
            ' written. Any other value skips them, along with the matching SetValues("") after the
            ' section list.
            If noTitle = 0 Then
                ' A blank line is written only while NowPageCode is below 1.
                If GlobalSettings.CurrentSheetFormat.NowPageCode < 1 Then
                    Call WriteBlankLine(he)
                End If
                Call WriteSectionTitle(title, title, 0, he)
                Call FillLineToWidth(LineFit.Start2, 0.0R, he, 0)
                Call SetBoldAndUnderline(he, 0, 0)
                Call SetValues(StringTable.ReadString(530269), 0, he)
            End If
            ' The section list is written whether or not the title was suppressed.
            Call WriteSectionList(sectionLevel, sectionIndex, sectionCount, sections)
            Call SetBoldAndUnderline(he, 0, 0)
            If noTitle = 0 Then
                Call SetValues("", 0, he)
            End If
            ' Flags 100–109, 110–119 and 120–129 share row lengths by their last digit: last digit
            ' d gives d + 2 pictures per row. So 10x, 11x and 12x differ only in the size
            ' multiplier applied in ScalePicture.
            Select Case he.PictureSizeFlag
                Case 100, 110, 120
                    he.BeforeTab = 0
                    he.AfterLF = 1
                    ' slot counts positions within the current row. It resets to 0 on the last
                    ' position so that the next picture starts a new row.
                    slot = 0
                    For pictureIndex = 1 To pictureCount
                        slot = slot + 1
                        ' Two pictures per row. The first starts at the margin with no line feed;
                        ' the second gets a leading tab and ends the row.
                        Select Case slot
                            Case 1
                                he.BeforeTab = 0
                                he.AfterLF = 0
                            Case Else
                                he.BeforeTab = 1
                                he.AfterLF = 1
                                slot = 0
                        End Select
                        ' The final picture always ends its row, even if the row is short. For
                        ' example, 3 pictures at two per row end after picture 2 and after picture
                        ' 3.
                        If pictureIndex = pictureCount Then he.AfterLF = 1
                        he.WmfName = pictureFiles(pictureIndex)
                        Call InsertPicture(he)
                        Call ApplyTabsToParagraph(rulers(rulerIndex), he)
                        ' Page overflow is checked only after a completed row that has more
                        ' pictures after it, so PrintTitle never runs after the last picture.
                        If ((he.AfterLF = 1) And (pictureIndex < pictureCount)) Then
                            ' Anchored has already been advanced by ExtraRows inside
                            ' InsertPicture. This compares where the next row would end against
                            ' MaxRowCount.
                            If GlobalSettings.CurrentSheetFormat.Anchored + GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
                                Call PrintTitle(he, 1)
                            End If
                        End If
                    Next pictureIndex
                ' Three pictures per row. Slot 2 is tabbed without a line feed, and slot 3 is
                ' tabbed and ends the row. For example, 7 pictures make rows 1–3, 4–6 and 7.
                Case 101, 111, 121
                    he.BeforeTab = 0
                    he.AfterLF = 1
                    slot = 0
                    For pictureIndex = 1 To pictureCount
                        slot = slot + 1
                        Select Case slot
                            Case 1
                                he.BeforeTab = 0
                                he.AfterLF = 0
                            Case 2
                                he.BeforeTab = 1
                                he.AfterLF = 0
                            Case Else
                                he.BeforeTab = 1
                                he.AfterLF = 1
                                slot = 0
                        End Select
                        If pictureIndex = pictureCount Then he.AfterLF = 1
                        he.WmfName = pictureFiles(pictureIndex)
                        Call InsertPicture(he)
                        Call ApplyTabsToParagraph(rulers(rulerIndex), he)
                        If ((he.AfterLF = 1) And (pictureIndex < pictureCount)) Then
                            If GlobalSettings.CurrentSheetFormat.Anchored + GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
                                Call PrintTitle(he, 1)
                            End If
                        End If
                    Next pictureIndex
                ' Four pictures per row. Slots 2 and 3 are tabbed within the row, and slot 4
                ' closes it.
                Case 102, 112, 122
                    he.BeforeTab = 0
                    he.AfterLF = 1
                    slot = 0
                    For pictureIndex = 1 To pictureCount
                        slot = slot + 1

                        Select Case slot
                            Case 1
                                he.BeforeTab = 0
                                he.AfterLF = 0
                            Case 2, 3
                                he.BeforeTab = 1
                                he.AfterLF = 0
                            Case Else
                                he.BeforeTab = 1
                                he.AfterLF = 1
                                slot = 0
                        End Select
                        If pictureIndex = pictureCount Then he.AfterLF = 1
                        he.WmfName = pictureFiles(pictureIndex)
                        Call InsertPicture(he)
                        Call ApplyTabsToParagraph(rulers(rulerIndex), he)
                        If ((he.AfterLF = 1) And (pictureIndex < pictureCount)) Then
                            If GlobalSettings.CurrentSheetFormat.Anchored + GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
                                Call PrintTitle(he, 1)
                            End If
                        End If
                    Next pictureIndex
                ' Five pictures per row. Slots 2–4 are tabbed, and slot 5 closes the row.
                Case 103, 113, 123
                    he.BeforeTab = 0
                    he.AfterLF = 1
                    slot = 0
                    For pictureIndex = 1 To pictureCount
                        slot = slot + 1
                        Select Case slot
                            Case 1
                                he.BeforeTab = 0
                                he.AfterLF = 0
                            Case 2, 3, 4
                                he.BeforeTab = 1
                                he.AfterLF = 0
                            Case Else
                                he.BeforeTab = 1
                                he.AfterLF = 1
                                slot = 0
                        End Select
                        If pictureIndex = pictureCount Then he.AfterLF = 1
                        he.WmfName = pictureFiles(pictureIndex)
                        Call InsertPicture(he)
                        Call ApplyTabsToParagraph(rulers(rulerIndex), he)
                        If ((he.AfterLF = 1) And (pictureIndex < pictureCount)) Then
                            If GlobalSettings.CurrentSheetFormat.Anchored + GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
                                Call PrintTitle(he, 1)
                            End If
                        End If
                    Next pictureIndex
                ' Six pictures per row. Slots 2–5 are tabbed, and slot 6 closes the row.
                Case 104, 114, 124
                    he.BeforeTab = 0
                    he.AfterLF = 1
                    slot = 0
                    For pictureIndex = 1 To pictureCount
                        slot = slot + 1
                        Select Case slot
                            Case 1
                                he.BeforeTab = 0
                                he.AfterLF = 0
                            Case 2, 3, 4, 5
                                he.BeforeTab = 1
                                he.AfterLF = 0
                            Case Else
                                he.BeforeTab = 1
                                he.AfterLF = 1
                                slot = 0
                        End Select
                        If pictureIndex = pictureCount Then he.AfterLF = 1
                        he.WmfName = pictureFiles(pictureIndex)
                        Call InsertPicture(he)
                        Call ApplyTabsToParagraph(rulers(rulerIndex), he)
                        If ((he.AfterLF = 1) And (pictureIndex < pictureCount)) Then
                            If GlobalSettings.CurrentSheetFormat.Anchored + GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
                                Call PrintTitle(he, 1)
                            End If
                        End If
                    Next pictureIndex
                ' Seven pictures per row. Slots 2–6 are tabbed, and slot 7 closes the row.
                Case 105, 115, 125
                    he.BeforeTab = 0
                    he.AfterLF = 1
                    slot = 0
                    For pictureIndex = 1 To pictureCount
                        slot = slot + 1
                        Select Case slot
                            Case 1
                                he.BeforeTab = 0
                                he.AfterLF = 0
                            Case 2, 3, 4, 5, 6
                                he.BeforeTab = 1
                                he.AfterLF = 0
                            Case Else
                                he.BeforeTab = 1
                                he.AfterLF = 1
                                slot = 0
                        End Select
                        If pictureIndex = pictureCount Then he.AfterLF = 1
                        he.WmfName = pictureFiles(pictureIndex)
                        Call InsertPicture(he)
                        Call ApplyTabsToParagraph(rulers(rulerIndex), he)
                        If ((he.AfterLF = 1) And (pictureIndex < pictureCount)) Then
                            If GlobalSettings.CurrentSheetFormat.Anchored + GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
                                Call PrintTitle(he, 1)
                            End If
                        End If
                    Next pictureIndex
                ' Eight pictures per row. Slots 2–7 are tabbed, and slot 8 closes the row.
                Case 106, 116, 126
                    he.BeforeTab = 0
                    he.AfterLF = 1
                    slot = 0
                    For pictureIndex = 1 To pictureCount
                        slot = slot + 1
                        Select Case slot
                            Case 1
                                he.BeforeTab = 0
                                he.AfterLF = 0
                            Case 2, 3, 4, 5, 6, 7
                                he.BeforeTab = 1
                                he.AfterLF = 0
                            Case Else
                                he.BeforeTab = 1
                                he.AfterLF = 1
                                slot = 0
                        End Select
                        If pictureIndex = pictureCount Then he.AfterLF = 1
                        he.WmfName = pictureFiles(pictureIndex)
                        Call InsertPicture(he)
                        Call ApplyTabsToParagraph(rulers(rulerIndex), he)
                        If ((he.AfterLF = 1) And (pictureIndex < pictureCount)) Then
                            If GlobalSettings.CurrentSheetFormat.Anchored + GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
                                Call PrintTitle(he, 1)
                            End If
                        End If
                    Next pictureIndex
                ' Nine pictures per row. Slots 2–8 are tabbed, and slot 9 closes the row.
                Case 107, 117, 127
                    he.BeforeTab = 0
                    he.AfterLF = 1
                    slot = 0
                    For pictureIndex = 1 To pictureCount
                        slot = slot + 1
                        Select Case slot
                            Case 1
                                he.BeforeTab = 0
                                he.AfterLF = 0
                            Case 2, 3, 4, 5, 6, 7, 8
                                he.BeforeTab = 1
                                he.AfterLF = 0
                            Case Else
                                he.BeforeTab = 1
                                he.AfterLF = 1
                                slot = 0
                        End Select
                        If pictureIndex = pictureCount Then he.AfterLF = 1
                        he.WmfName = pictureFiles(pictureIndex)
                        Call InsertPicture(he)
                        Call ApplyTabsToParagraph(rulers(rulerIndex), he)
                        If ((he.AfterLF = 1) And (pictureIndex < pictureCount)) Then
                            If GlobalSettings.CurrentSheetFormat.Anchored + GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
                                Call PrintTitle(he, 1)
                            End If
                        End If
                    Next pictureIndex
                ' Ten pictures per row. Slots 2–9 are tabbed, and slot 10 closes the row.
                Case 108, 118, 128
                    he.BeforeTab = 0
                    he.AfterLF = 1
                    slot = 0
                    For pictureIndex = 1 To pictureCount
                        slot = slot + 1
                        Select Case slot
                            Case 1
                                he.BeforeTab = 0
                                he.AfterLF = 0
                            Case 2, 3, 4, 5, 6, 7, 8, 9
                                he.BeforeTab = 1
                                he.AfterLF = 0
                            Case Else
                                he.BeforeTab = 1
                                he.AfterLF = 1
                                slot = 0
                        End Select
                        If pictureIndex = pictureCount Then he.AfterLF = 1
                        he.WmfName = pictureFiles(pictureIndex)
                        Call InsertPicture(he)
                        Call ApplyTabsToParagraph(rulers(rulerIndex), he)
                        If ((he.AfterLF = 1) And (pictureIndex < pictureCount)) Then
                            If GlobalSettings.CurrentSheetFormat.Anchored + GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
                                Call PrintTitle(he, 1)
                            End If
                        End If
                    Next pictureIndex
                ' Eleven pictures per row. Slots 2–10 are tabbed, and slot 11 closes the row.
                Case 109, 119, 129
                    he.BeforeTab = 0
                    he.AfterLF = 1
                    slot = 0
                    For pictureIndex = 1 To pictureCount
                        slot = slot + 1
                        Select Case slot
                            Case 1
                                he.BeforeTab = 0
                                he.AfterLF = 0
                            Case 2, 3, 4, 5, 6, 7, 8, 9, 10
                                he.BeforeTab = 1
                                he.AfterLF = 0
                            Case Else
                                he.BeforeTab = 1
                                he.AfterLF = 1
                                slot = 0
                        End Select
                        If pictureIndex = pictureCount Then he.AfterLF = 1
                        he.WmfName = pictureFiles(pictureIndex)
                        Call InsertPicture(he)
                        Call ApplyTabsToParagraph(rulers(rulerIndex), he)
                        If ((he.AfterLF = 1) And (pictureIndex < pictureCount)) Then
                            If GlobalSettings.CurrentSheetFormat.Anchored + GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
                                Call PrintTitle(he, 1)
                            End If
                        End If
                    Next pictureIndex
                ' Any other flag puts one picture per row. BeforeTab stays 0 and AfterLF stays 1,
                ' so each picture advances Anchored and may trigger the overflow check.
                Case Else
                    he.BeforeTab = 0
                    he.AfterLF = 1
                    For pictureIndex = 1 To pictureCount
                        he.WmfName = pictureFiles(pictureIndex)
                        Call InsertPicture(he)
                        Call ApplyTabsToParagraph(rulers(rulerIndex), he)
                        If ((he.AfterLF = 1) And (pictureIndex < pictureCount)) Then
                            If GlobalSettings.CurrentSheetFormat.Anchored + GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
                                Call PrintTitle(he, 1)
                            End If
                        End If
                    Next pictureIndex
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Measures the file named by picture.WmfName and stores DisplayRatio, PictureHeight and
    ''' PictureWidth. The ratio only ever shrinks the picture (it is at most 1.0) and is chosen so
    ''' that both scaled dimensions fit the area allowed for PictureSizeFlag.
    ''' </summary>
    Public Sub ScalePicture(ByRef picture As Reporting2.HeType)
        Dim availableHeight As Double
        Dim availableWidth As Double
        Dim pictureHeight As Double
        Dim pictureWidth As Double
        Dim heightRatio As Double
        Dim widthRatio As Double
        Dim image As System.Drawing.Image
        Dim metafile As System.Drawing.Imaging.Metafile

        ' Files that IsWmfFile accepts are opened through Image.FromFile, and all others through
        ' the Metafile constructor. Both are disposed right after measuring so the file handle is
        ' released.
        If IsWmfFile(picture.WmfName) = True Then
            image = System.Drawing.Image.FromFile(picture.WmfName)
            ' Raw pixel sizes go through ChartHelpers.FromScreenUnits so they are in the same
            ' units as the page area computed below.
            pictureHeight = ChartHelpers.FromScreenUnits(image.Height)
            pictureWidth = ChartHelpers.FromScreenUnits(image.Width)
            image.Dispose()

            ' When GlobalSettings.LineWidth is nonzero, pictures on the IsWmfFile path are treated
            ' as a quarter of their measured size in each direction, before the fit ratio is
            ' worked out.
            If GlobalSettings.LineWidth <> 0 Then
                pictureHeight = pictureHeight / 4.0#
                pictureWidth = pictureWidth / 4.0#
            End If
        Else
            metafile = New System.Drawing.Imaging.Metafile(picture.WmfName)
            pictureHeight = ChartHelpers.FromScreenUnits(metafile.Height)
            pictureWidth = ChartHelpers.FromScreenUnits(metafile.Width)
            metafile.Dispose()
        End If

        With GlobalSettings.LastOutputForm.textControl1
            ' The usable width is taken from GetDefaultFontSize minus 0.5, not from the text
            ' control's page width.
            availableWidth = GetDefaultFontSize() - 0.5
            ' In portrait the page height is used. Otherwise the page width takes its place, and
            ' the top and bottom margins are still subtracted. The result is divided by 100 to
            ' match the picture units.
            If GlobalSettings.CurrentTemplateStyle = Orientation2.Portrait Then
                availableHeight = (.PageSize.Height - .PageMargins.Top - .PageMargins.Bottom) / 100.0#
            Else
                availableHeight = (.PageSize.Width - .PageMargins.Top - .PageMargins.Bottom) / 100.0#
            End If
        End With
        ' Only three quarters of the usable height is offered to a picture, before any per-flag
        ' division.
        availableHeight = availableHeight * 0.75#
        Dim shrinkFactor As Double
        ' The flag divides the area among the pictures that share a row or page. Flags 1 and 9,
        ' and any value not listed, keep the full area.
        Select Case picture.PictureSizeFlag
            ' Flags 0 and 10 use a divisor of 2.1, slightly under half the area.
            Case 0
                shrinkFactor = 2.1
                availableHeight = availableHeight / shrinkFactor
                availableWidth = availableWidth / shrinkFactor
            Case 1
            Case 2
                availableHeight = availableHeight / 2.0#
                availableWidth = availableWidth / 2.0#
            Case 3
                availableHeight = availableHeight / 3.0#
                availableWidth = availableWidth / 3.0#
            Case 4
                availableHeight = availableHeight / 4.0#
                availableWidth = availableWidth / 4.0#
            Case 9
            Case 10
                shrinkFactor = 2.1
                availableHeight = availableHeight / shrinkFactor
                availableWidth = availableWidth / shrinkFactor
            ' Flag 12 allows two thirds of the area in each direction.
            Case 12
                availableHeight = availableHeight / 1.5#
                availableWidth = availableWidth / 1.5#
            ' Flags 100–109 divide by the row length used in LayoutPictures (2 to 11), then take
            ' 75 % of that. For example, an area of 8 × 6 with flag 100 becomes 4 × 3 and then 3 ×
            ' 2.25.
            Case 100
                availableHeight = availableHeight / 2.0#
                availableWidth = availableWidth / 2.0#
                availableHeight = availableHeight * 0.75#
                availableWidth = availableWidth * 0.75#
            Case 101
                availableHeight = availableHeight / 3.0#
                availableWidth = availableWidth / 3.0#
                availableHeight = availableHeight * 0.75#
                availableWidth = availableWidth * 0.75#
            Case 102
                availableHeight = availableHeight / 4.0#
                availableWidth = availableWidth / 4.0#
                availableHeight = availableHeight * 0.75#
                availableWidth = availableWidth * 0.75#
            Case 103
                availableHeight = availableHeight / 5.0#
                availableWidth = availableWidth / 5.0#
                availableHeight = availableHeight * 0.75#
                availableWidth = availableWidth * 0.75#
            Case 104
                availableHeight = availableHeight / 6.0#
                availableWidth = availableWidth / 6.0#
                availableHeight = availableHeight * 0.75#
                availableWidth = availableWidth * 0.75#
            Case 105
                availableHeight = availableHeight / 7.0#
                availableWidth = availableWidth / 7.0#
                availableHeight = availableHeight * 0.75#
                availableWidth = availableWidth * 0.75#
            Case 106
                availableHeight = availableHeight / 8.0#
                availableWidth = availableWidth / 8.0#
                availableHeight = availableHeight * 0.75#
                availableWidth = availableWidth * 0.75#
            Case 107
                availableHeight = availableHeight / 9.0#
                availableWidth = availableWidth / 9.0#
                availableHeight = availableHeight * 0.75#
                availableWidth = availableWidth * 0.75#
            Case 108
                availableHeight = availableHeight / 10.0#
                availableWidth = availableWidth / 10.0#
                availableHeight = availableHeight * 0.75#
                availableWidth = availableWidth * 0.75#
            Case 109
                availableHeight = availableHeight / 11.0#
                availableWidth = availableWidth / 11.0#
                availableHeight = availableHeight * 0.75#
                availableWidth = availableWidth * 0.75#
            ' Flags 110–119 use the same divisors but multiply by 1.125. For example, 9 / 3 ×
            ' 1.125 = 3.375 for flag 111.
            Case 110
                availableHeight = availableHeight / 2.0#
                availableWidth = availableWidth / 2.0#
                availableHeight = availableHeight * 1.125#
                availableWidth = availableWidth * 1.125#
            Case 111
                availableHeight = availableHeight / 3.0#
                availableWidth = availableWidth / 3.0#
                availableHeight = availableHeight * 1.125#
                availableWidth = availableWidth * 1.125#
            Case 112
                availableHeight = availableHeight / 4.0#
                availableWidth = availableWidth / 4.0#
                availableHeight = availableHeight * 1.125#
                availableWidth = availableWidth * 1.125#
            Case 113
                availableHeight = availableHeight / 5.0#
                availableWidth = availableWidth / 5.0#
                availableHeight = availableHeight * 1.125#
                availableWidth = availableWidth * 1.125#
            Case 114
                availableHeight = availableHeight / 6.0#
                availableWidth = availableWidth / 6.0#
                availableHeight = availableHeight * 1.125#
                availableWidth = availableWidth * 1.125#
            Case 115
                availableHeight = availableHeight / 7.0#
                availableWidth = availableWidth / 7.0#
                availableHeight = availableHeight * 1.125#
                availableWidth = availableWidth * 1.125#
            Case 116
                availableHeight = availableHeight / 8.0#
                availableWidth = availableWidth / 8.0#
                availableHeight = availableHeight * 1.125#
                availableWidth = availableWidth * 1.125#
            Case 117
                availableHeight = availableHeight / 9.0#
                availableWidth = availableWidth / 9.0#
                availableHeight = availableHeight * 1.125#
                availableWidth = availableWidth * 1.125#
            Case 118
                availableHeight = availableHeight / 10.0#
                availableWidth = availableWidth / 10.0#
                availableHeight = availableHeight * 1.125#
                availableWidth = availableWidth * 1.125#
            Case 119
                availableHeight = availableHeight / 11.0#
                availableWidth = availableWidth / 11.0#
                availableHeight = availableHeight * 1.125#
                availableWidth = availableWidth * 1.125#
            ' Flags 120–129 use the same divisors with a 1.5 multiplier, the largest of the three
            ' families.
            Case 120
                availableHeight = availableHeight / 2.0#
                availableWidth = availableWidth / 2.0#
                availableHeight = availableHeight * 1.5#
                availableWidth = availableWidth * 1.5#
            Case 121
                availableHeight = availableHeight / 3.0#
                availableWidth = availableWidth / 3.0#
                availableHeight = availableHeight * 1.5#
                availableWidth = availableWidth * 1.5#
            Case 122
                availableHeight = availableHeight / 4.0#
                availableWidth = availableWidth / 4.0#
                availableHeight = availableHeight * 1.5#
                availableWidth = availableWidth * 1.5#
            Case 123
                availableHeight = availableHeight / 5.0#
                availableWidth = availableWidth / 5.0#
                availableHeight = availableHeight * 1.5#
                availableWidth = availableWidth * 1.5#
            Case 124
                availableHeight = availableHeight / 6.0#
                availableWidth = availableWidth / 6.0#
                availableHeight = availableHeight * 1.5#
                availableWidth = availableWidth * 1.5#
            Case 125
                availableHeight = availableHeight / 7.0#
                availableWidth = availableWidth / 7.0#
                availableHeight = availableHeight * 1.5#
                availableWidth = availableWidth * 1.5#
            Case 126
                availableHeight = availableHeight / 8.0#
                availableWidth = availableWidth / 8.0#
                availableHeight = availableHeight * 1.5#
                availableWidth = availableWidth * 1.5#
            Case 127
                availableHeight = availableHeight / 9.0#
                availableWidth = availableWidth / 9.0#
                availableHeight = availableHeight * 1.5#
                availableWidth = availableWidth * 1.5#
            Case 128
                availableHeight = availableHeight / 10.0#
                availableWidth = availableWidth / 10.0#
                availableHeight = availableHeight * 1.5#
                availableWidth = availableWidth * 1.5#
            Case 129
                availableHeight = availableHeight / 11.0#
                availableWidth = availableWidth / 11.0#
                availableHeight = availableHeight * 1.5#
                availableWidth = availableWidth * 1.5#
        End Select
        ' Each ratio is how many times the picture fits in that direction; a value below 1.0 means
        ' the picture is too large.
        heightRatio = availableHeight / pictureHeight
        widthRatio = availableWidth / pictureWidth
        picture.DisplayRatio = 1.0#
        ' When either dimension is too large, the smaller ratio wins so both fit. For example,
        ' height ratio 6 / 8 = 0.75 and width ratio 5 / 4 = 1.25 give DisplayRatio 0.75. If both
        ' ratios are at least 1.0, the picture keeps its natural size.
        If widthRatio < 1.0# Or heightRatio < 1.0# Then
            If heightRatio < widthRatio Then
                If heightRatio < 2.0# Then picture.DisplayRatio = heightRatio
            ElseIf widthRatio < 2.0# Then
                picture.DisplayRatio = widthRatio
            End If
        End If

        ' Both stored dimensions use the same ratio, so the aspect ratio is preserved. In the
        ' example above, 8 × 4 becomes 6 × 3.
        picture.PictureHeight = pictureHeight * picture.DisplayRatio
        picture.PictureWidth = pictureWidth * picture.DisplayRatio
    End Sub

    ''' <summary>
    ''' Inserts a single picture using its BeforeTab and AfterLF flags. Each call re-runs
    ''' ScalePicture, so every picture gets its own DisplayRatio, while row accounting still uses
    ''' the shared ExtraRows.
    ''' </summary>
    Public Sub InsertPicture(ByVal picture As Reporting2.HeType)
        ' Nothing is written, and Anchored is left unchanged, unless PathHelper.IsEmptyName
        ' returns nonzero for the file name.
        If PathHelper.IsEmptyName(picture.WmfName) <> 0 Then
            ' A tabbed picture writes a string-table separator and then takes one back from
            ' Anchored. This offsets the row count that writing the separator contributes.
            If picture.BeforeTab = 1 Then
                Call SetValues(StringTable.ReadString(530348), 0, picture)
                GlobalSettings.CurrentSheetFormat.Anchored = GlobalSettings.CurrentSheetFormat.Anchored - 1
            End If

            ' Scaling must come before insertion, because InsertEmfImage receives the DisplayRatio
            ' it produces.
            Call ScalePicture(picture)

            Call InsertEmfImage(picture.WmfName, -1, picture.DisplayRatio)
            ' Ending a row advances Anchored by the shared ExtraRows and writes a string-table
            ' line break. LayoutPictures relies on this updated Anchored for its page overflow
            ' check.
            If picture.AfterLF = 1 Then
                GlobalSettings.CurrentSheetFormat.Anchored = GlobalSettings.CurrentSheetFormat.Anchored + GlobalSettings.CurrentSheetFormat.ExtraRows
                Call SetValues(StringTable.ReadString(530262), 0, picture)
            End If
        End If
    End Sub

    Friend Function IsWmfFile(ByVal fileName As String) As Boolean
        ' Compares the last four characters of the name, upper-cased, with a string from the
        ' string table. The comparison is case-insensitive on the file name side only, and a name
        ' shorter than four characters is compared whole.
        If UCase(Right(fileName, 4)) = StringTable.ReadString(280197) Then
            IsWmfFile = True
        Else
            IsWmfFile = False
        End If
    End Function

    ''' <summary>
    ''' Allocates 21-element (0 to 20) TB and Style arrays, discarding any previous contents. A
    ''' ruler set up this way has a non-Nothing Style, which is the test LayoutPictures uses to keep
    ''' an existing title ruler.
    ''' </summary>
    Public Sub InitRuler(ByRef ruler As Reporting2.RulerType)
        ReDim ruler.TB(20)
        ReDim ruler.Style(20)
    End Sub
End Module
End Namespace
