' Writes a page of per-group statistics and the rows of interval values for a reference-interval
' report, reading everything from the shared Grid of cells. BuildPageThree sets the title lines
' and writes two header rows. It then walks every group row and column of Grid and writes one row
' of formatted statistics per cell. WriteFirstColumnRows walks Grid the same way but writes the
' lower, middle and upper values and their Res counterparts, either as stored or passed through a
' per-group transform. Both routines share RowValues, CurrentRow, ColumnIndex and Document, so
' Grid, GroupRowCount and VariableCount must be filled before either is called.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ReferenceIntervals

    ''' <summary>
    ''' Sets the title and optional footnote lines, writes the title, subtitles, section list and
    ''' two header rows, then writes a statistics row for each grid cell and applies a keep-together
    ''' layout to the block.
    ''' </summary>
    Private Sub BuildPageThree()

        ' Set the presentation variables
        Document.Ptt.Title = Headers(1)
        ' The second title lines are set only for a positive VarNo, and the footnote is taken from
        ' the first grid cell.
        If CurrentVar.VarNo > 0 Then
            Document.Ptt.Line2a = StringTable.ReadString(568275)
            Document.Ptt.Line2b = Grid(1, 1).Footnote
        End If

        ' Determine the format for the variable labels
        Dim label As String
        label = ""
        Dim header As String = ""
        Dim colCount As Integer
        Dim col As Integer

        ' With one variable the label column gets a fixed string. With several variables it gets
        ' the first factor's display name, and the header text is used only when there is more
        ' than one group row.
        If VariableCount < 2 Then
            label = StringTable.ReadString(145225)
        Else
            If GroupRowCount > 1 Then
                header = StringTable.ReadString(1324718)
            End If
            label = Trim(ProcDataHelpers.GetVarDisplayName(Factors(1), CaptionIndex, 0))
        End If

        OutputText = StringTable.ReadString(708479)
        ' With exactly one group row, the title gets that group's first label appended. Otherwise
        ' a suffix is added only when IsGrouped is nonzero.
        Select Case GroupRowCount
            Case 1
                OutputText = OutputText & StringTable.ReadString(278327) & Grid(1, 1).FirstLabel
            Case Else
                If IsGrouped <> 0 Then
                    OutputText = OutputText & StringTable.ReadString(1324737)
                End If
        End Select

        AutoReportModule.SetReportTitleOnly(OutputText, 0, Document)
        ' Subtitles are added only when IsGrouped is exactly 1, while the title test above accepts
        ' any nonzero value.
        If IsGrouped = 1 Then
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1325040), 0, SubtitleText, 0, Document, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1325081), 0, SubtitleText, 0, Document, 3)
        End If

        AutoReportModule.WriteSectionList(111, 91, Orientation, SectionLists)

        ' First header row: the group header, which stays empty unless there are several group
        ' rows and several variables, followed by seven column captions.
        AutoReportModule.Invoke(header, 0, StringTable.ReadString(1325112), 0, StringTable.ReadString(1325121), 0, StringTable.ReadString(1214432), 0, StringTable.ReadString(1214441), 0, StringTable.ReadString(1214450), 0, StringTable.ReadString(1325130), 0, StringTable.ReadString(1325139), 0, Document)

        'Put in short values spanning multiple columns to get the correct relative column spacing
        AutoReportModule.Invoke(label, 0, StringTable.ReadString(1325148), 0, StringTable.ReadString(1325148), 0, StringTable.ReadString(1325148), 0, StringTable.ReadString(1325148), 0, StringTable.ReadString(1325148), 0, StringTable.ReadString(1325148), 0, StringTable.ReadString(1325148), 0, Document)

        ' Loop over factor levels
        For CurrentRow = 1 To GroupRowCount

            If GroupRowCount > 1 And VariableCount > 1 Then
                ' With several group rows and several variables, each group gets its own heading
                ' cell spanning VariableCount + 2 columns above its variable rows.
                AutoReportModule.WriteCell(Grid(CurrentRow, 1).FirstLabel, 0, Document, VariableCount + 2, True, True, "", StringTable.ReadString(50523), 0)
            End If

            ' Loop over multicode structure
            colCount = VariableCount
            ' Several variables add one extra column, which is mapped to grid column 0. For
            ' example, VariableCount = 3 gives colCount = 4, and ColumnIndex 4 reads Grid(row, 0).
            If VariableCount > 1 Then colCount = VariableCount + 1

            For ColumnIndex = 1 To colCount

                col = ColumnIndex
                If col = VariableCount + 1 Then col = 0

                ' Reallocating RowValues on each pass keeps values from the previous cell out of
                ' this row.
                ReDim RowValues(8)

                With Grid(CurrentRow, col)
                    ' A single variable is labelled by its first label, or by its second label
                    ' when grouped. With several variables each row uses the cell's caption.
                    If VariableCount < 2 Then
                        If IsGrouped = 0 Then
                            RowValues(0) = .FirstLabel
                        Else
                            RowValues(0) = .SecondLabel
                        End If
                    Else
                        RowValues(0) = .Caption
                    End If

                    RowValues(1) = .Count
                    RowValues(2) = ListSamples.FormatNumberValue(.Mean, FormatMaskC)
                    RowValues(3) = ListSamples.FormatNumberValue(.StdErr, FormatMaskC)
                    RowValues(4) = ListSamples.FormatNumberValue(.LL, FormatMaskC)
                    RowValues(5) = ListSamples.FormatNumberValue(.UL, FormatMaskC)
                    RowValues(6) = ListSamples.FormatNumberValue(.Minimum, FormatMaskC)
                    RowValues(7) = ListSamples.FormatNumberValue(.Maximum, FormatMaskC)
                    RowValues(8) = ListSamples.FormatNumberValue(.Skewness, FormatMaskC)
                End With

                ' Writes the label followed by the seven formatted statistics, in the order of the
                ' header captions.
                AutoReportModule.AppendValues(RowValues(0), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, Document, "", ReportMode)

            Next 'end for ColumnIndex

        Next 'end for CurrentRow

        AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' Writes one section of interval rows. Section 0 formats the stored values directly, and any
    ''' other section first passes each value through ProcDataHelpers.TransformValue.
    ''' </summary>
    Private Sub WriteFirstColumnRows(ByVal section As Integer)

        ' Section 1 is skipped entirely for ungrouped data, so it writes no title and no rows.
        If section = 1 And IsGrouped = 0 Then
            Exit Sub
        End If

        WriteSectionTitle(0, section, 0)

        Dim colCount As Integer
        Dim col As Integer
        Dim addConstant As Double
        Dim powerTrans As Integer

        ' Loop over factor levels
        For CurrentRow = 1 To GroupRowCount

            If GroupRowCount > 1 And VariableCount > 1 Then
                AutoReportModule.WriteCell(Grid(CurrentRow, 1).FirstLabel, 0, Document, VariableCount + 2, True, True, "", StringTable.ReadString(50523), 0)
            End If

            ' Loop over multicode structure
            colCount = VariableCount
            If VariableCount > 1 Then colCount = VariableCount + 1

            For ColumnIndex = 1 To colCount

                col = ColumnIndex
                If col = VariableCount + 1 Then col = 0

                ReDim RowValues(8)

                With Grid(CurrentRow, col)
                    ' Unlike the statistics page, a single variable here is always labelled by its
                    ' first label, grouped or not.
                    If VariableCount < 2 Then
                        RowValues(0) = .FirstLabel
                    Else
                        RowValues(0) = .Caption
                    End If

                    RowValues(1) = .Count

                    If section = 0 Then
                        RowValues(2) = ListSamples.FormatNumberValue(.LowerValue, FormatMaskF)
                        RowValues(3) = ListSamples.FormatNumberValue(.MiddleValue, FormatMaskF)
                        RowValues(4) = ListSamples.FormatNumberValue(.UpperValue, FormatMaskF)
                        RowValues(5) = ListSamples.FormatNumberValue(.ResLowerValue, FormatMaskF)
                        RowValues(6) = ListSamples.FormatNumberValue(.ResMiddleValue, FormatMaskF)
                        RowValues(7) = ListSamples.FormatNumberValue(.ResUpperValue, FormatMaskF)
                    Else
                        ' The transform settings come from FactorsA indexed by the group row, so
                        ' each group row can use its own power and constant. FactorsA therefore
                        ' needs an entry for every row up to GroupRowCount.
                        powerTrans = FactorsA(CurrentRow).Var.powertrans
                        addConstant = FactorsA(CurrentRow).Var.addconstant
                        RowValues(2) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powerTrans, addConstant, .LowerValue), FormatMaskF)
                        RowValues(3) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powerTrans, addConstant, .MiddleValue), FormatMaskF)
                        RowValues(4) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powerTrans, addConstant, .UpperValue), FormatMaskF)
                        RowValues(5) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powerTrans, addConstant, .ResLowerValue), FormatMaskF)
                        RowValues(6) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powerTrans, addConstant, .ResMiddleValue), FormatMaskF)
                        RowValues(7) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powerTrans, addConstant, .ResUpperValue), FormatMaskF)
                    End If
                End With

                ' The empty strings leave blank spacer cells after the count and between the two
                ' sets of three values.
                AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, "", 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, "", 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Document, "", ReportMode)

            Next 'end for ColumnIndex

        Next 'end for CurrentRow

        AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
