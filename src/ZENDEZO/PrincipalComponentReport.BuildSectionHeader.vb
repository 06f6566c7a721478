' Builds and prints one matrix section of a principal component report. The first Select Case uses
' ReportType and Options to set the section title and the class fields RowCount and ColumnCount.
' The title is then added to the notes box, OutputGrid is filled, and the shared MatPrintSettings
' are set from those counts. A second Select Case picks the column limit, rulers and alignment,
' then calls PrintObjectMatrix. The counts must be set before the grid is filled and before the
' sizes are copied into MatPrintSettings.
Imports System.Windows.Forms
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PrincipalComponentReport

    Private Sub BuildSectionHeader()

        'This puts the coefficents in the spreadsheet
        MatrixPrintHelpers.ResetPrintOptions(MatPrintSettings)

        ' Only Stages 0 or 1 give a prefix. Any other value leaves Txt empty, so titles for types
        ' 3, 4 and 7 then start with their table string alone.
        Dim Txt As String = ""

        Select Case Options.Stages
            Case 0
                Txt = StringTable.ReadString(878299)
            Case 1
                Txt = StringTable.ReadString(843851)
        End Select

        ' Types 11, 12, 14 and 15 reuse the settings of 1, 2, 4 and 5 and add a prefix to the
        ' title. Type 13 has no case, so the title and the counts keep their earlier values.
        Select Case ReportType

            Case 1, 11
                If Options.Code = 1 Then
                    MatPrintSettings.SectionTitle = StringTable.ReadString(611462) 'Unrotated Coefficients
                Else
                    MatPrintSettings.SectionTitle = StringTable.ReadString(1288800)  'Rotated Coefficients
                End If
                MatPrintSettings.BoldRowLabels = True
                ' The prefix is added after the base title is chosen, so the two steps must stay
                ' in this order.
                If ReportType = 11 Then MatPrintSettings.SectionTitle = StringTable.ReadString(1288841) + MatPrintSettings.SectionTitle
                RowCount = Options.Index
                ColumnCount = Options.Index

            Case 2, 12
                MatPrintSettings.SectionTitle = StringTable.ReadString(859467) & SectionName  '  "Factor Score Coefficients "
                If ReportType = 12 Then MatPrintSettings.SectionTitle = StringTable.ReadString(1288841) + MatPrintSettings.SectionTitle
                RowCount = Options.Index
                ColumnCount = Options.ColumnCount

            Case 3
                ' With no selected section, type 3 returns before anything is written to the notes
                ' box, filled or printed. Otherwise SelectedSection sets the row count.
                If SelectedSection = 0 Then Exit Sub
                MatPrintSettings.SectionTitle = Txt + StringTable.ReadString(1288886) + SectionName  '"Between Group Factor Loadings";
                RowCount = SelectedSection
                ' Type 3 prints one column fewer than Options.ColumnCount and type 5 prints one
                ' more. For example, a count of 4 gives 3 columns for type 3 and 5 columns for
                ' type 5.
                ColumnCount = Options.ColumnCount - 1

            Case 4, 14
                MatPrintSettings.SectionTitle = Txt + StringTable.ReadString(1288923) + SectionName  '"Within Group Factor Loadings";
                If ReportType = 14 Then MatPrintSettings.SectionTitle = StringTable.ReadString(1288841) + MatPrintSettings.SectionTitle
                RowCount = Options.Index
                ColumnCount = Options.ColumnCount

            Case 5, 15
                MatPrintSettings.SectionTitle = StringTable.ReadString(859615) & SectionName  '  "Total Factor Loadings ";
                ' Type 15 takes a different prefix string from types 11, 12 and 14.
                If ReportType = 15 Then MatPrintSettings.SectionTitle = StringTable.ReadString(1288942) + MatPrintSettings.SectionTitle
                RowCount = Options.Index
                ColumnCount = Options.ColumnCount + 1

            Case 6
                MatPrintSettings.SectionTitle = StringTable.ReadString(610982) & SectionName  '  "Within Group Principal Components ";
                RowCount = Options.Index
                ColumnCount = Options.ColumnCount

            Case 7
                MatPrintSettings.SectionTitle = Txt + StringTable.ReadString(1288969) + SectionName   'Between Group Principal Components
                RowCount = Options.Order
                ColumnCount = Options.ColumnCount
        End Select

        ' The title goes into the notes before the grid is filled, so type 3 with no section adds
        ' no note.
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, MatPrintSettings.SectionTitle)

        FillOutputGrid()

        ' The sheet reserves eight rows beyond the matrix rows. For example, RowCount 10 gives
        ' ExtraRows 18.
        GlobalSettings.CurrentSheetFormat.ExtraRows = 8 + RowCount
        MatPrintSettings.SkipTotal = 1 :            MatPrintSettings.Page = HeaderInfo.Ptt
        MatPrintSettings.Dbl = DecimalPlaces

        ' Any HeaderCount other than 2, including 0, prints a single header row.
        If HeaderCount = 2 Then
            MatPrintSettings.NumHeaders = 2
        Else
            MatPrintSettings.NumHeaders = 1
        End If

        MatPrintSettings.BoldHeaders = True
        MatPrintSettings.UnderlineHeaders = True

        MatPrintSettings.NumRows = RowCount
        MatPrintSettings.NumColumns = ColumnCount
        MatPrintSettings.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount

        MatPrintSettings.RowsPerCell = 1
        MatPrintSettings.UnderlineNextToLast = 0

        ' Types 1, 2 and 4 print centred on ruler 8. Types 5, 6 and 7 build ruler 11 first. Types
        ' 3 and 11 to 15 print left-aligned on ruler 9.
        Select Case ReportType
            Case 1, 2, 4
                MatPrintSettings.MaxColumns = 5
                MatPrintSettings.LabelRuler = Rulers(8)
                MatPrintSettings.DataRuler = Rulers(8)

                AutoReportModule.PrintObjectMatrix(MatPrintSettings, OutputGrid, HeaderInfo, MatrixPrintHelpers.Defaults.Center)

            Case 5, 6, 7
                MatPrintSettings.MaxColumns = 6
                ' The two SetEightTabs calls share the first stop and the trailing arguments. When
                ' VarNo is nonzero, the later stops are shifted further right.
                If Options.Value9.VarNo = 0 Then
                    AutoReportModule.SetEightTabs(Rulers(11), 8, 0.5, 1.75, 2.75, 3.75, 4.75, 5.75, 6.76, 7.75, 0, 1, 1, 1, 1, 1, 1, 1)
                Else
                    AutoReportModule.SetEightTabs(Rulers(11), 8, 0.5, 2, 3, 4, 5, 6, 7, 8, 0, 1, 1, 1, 1, 1, 1, 1)
                End If

                MatPrintSettings.LabelRuler = Rulers(11)
                MatPrintSettings.DataRuler = Rulers(11)

                AutoReportModule.PrintObjectMatrix(MatPrintSettings, OutputGrid, HeaderInfo, MatrixPrintHelpers.Defaults.Center)

            Case 3
                MatPrintSettings.MaxColumns = 5
                MatPrintSettings.LabelRuler = Rulers(9)
                MatPrintSettings.DataRuler = Rulers(9)
                AutoReportModule.PrintObjectMatrix(MatPrintSettings, OutputGrid, HeaderInfo, MatrixPrintHelpers.Defaults.Left)

            Case 11, 12, 14, 15
                MatPrintSettings.MaxColumns = 5
                MatPrintSettings.LabelRuler = Rulers(9)
                MatPrintSettings.DataRuler = Rulers(9)
                AutoReportModule.PrintObjectMatrix(MatPrintSettings, OutputGrid, HeaderInfo, MatrixPrintHelpers.Defaults.Left)

            ' Type 13 and any unlisted type print left-aligned, and MaxColumns and the rulers are
            ' not set anywhere in this method.
            Case Else
                AutoReportModule.PrintObjectMatrix(MatPrintSettings, OutputGrid, HeaderInfo, MatrixPrintHelpers.Defaults.Left)
        End Select

    End Sub

End Class
End Namespace
