' Writes a table section of interval results to the report Document. WriteSecondColumnRows first
' has WriteSectionTitle write the title, optional subtitles and column headings. It then appends
' one row per grid cell, holding a label, a count and three bound values, and finally applies a
' keep-together layout to the block. Both methods read shared class state (Grid, GroupRowCount,
' VariableCount, IsGrouped), and TableMode, passed as intervalType, chooses the heading set.
' HideAll switches the bounds from direct formatting to values passed through
' ProcDataHelpers.TransformValue, and changes the title and subtitle strings.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ReferenceIntervals

    ''' <summary>
    ''' Scratch buffer reused for each table row. It is reallocated before every cell, so no value
    ''' survives from the previous one; slots 0 to 4 hold the label, the count and the three bounds.
    ''' </summary>
    Private RowValues As Object()

    Private Sub WriteSecondColumnRows(HideAll As Integer)
        ' With HideAll set and no grouping, the whole section is skipped, so neither the title nor
        ' the rows appear.
        If (HideAll = 1 And IsGrouped = 0) Then
            Exit Sub
        End If
        ' The title and headings must be written before the rows so that they come first in
        ' Document; t = 0 picks the first sample wording.
        Call WriteSectionTitle(TableMode, HideAll, 0)


        Dim x As Integer
        Dim powtrans As Integer
        Dim addcon As Double

        Dim nuse As Integer
        ' CurrentRow and ColumnIndex are class-level fields, not locals, so after the loops they
        ' are left one past their limits (GroupRowCount + 1 and nuse + 1).
        For CurrentRow = 1 To GroupRowCount
            ' When there are several group rows and several variables, each group gets a leading
            ' label cell taken from its first grid column.
            If GroupRowCount > 1 And VariableCount > 1 Then
                Call AutoReportModule.WriteCell(Grid(CurrentRow, 1).FirstLabel, 0, Document, VariableCount + 2, True, True, "", StringTable.ReadString(50523), 0)

            End If

            ' An extra column is added only when there are multiple variables. For example,
            ' VariableCount = 3 gives columns 1 to 4, and the fourth maps to grid column 0 below;
            ' VariableCount = 0 gives no columns at all.
            If VariableCount > 1 Then
                nuse = VariableCount + 1
            Else
                nuse = VariableCount
            End If

            For ColumnIndex = 1 To nuse
                x = ColumnIndex
                ' Grid column 0 is written last, after all the per-variable columns.
                If x = VariableCount + 1 Then
                    x = 0
                End If
                ReDim RowValues(8)
                With Grid(CurrentRow, x)
                    ' A single variable is labelled by the row's FirstLabel, while multiple
                    ' variables use each cell's Caption.
                    If VariableCount < 2 Then
                        RowValues(0) = .FirstLabel
                    Else
                        RowValues(0) = .Caption
                    End If


                    RowValues(1) = .Count
                    ' TableMode 1 reads the Res* bounds; modes 0 and 2 read the plain Lower,
                    ' Middle and Upper values.
                    If TableMode = 1 Then
                        If HideAll = 0 Then
                            RowValues(2) = ListSamples.FormatNumberValue(.ResLowerValue, FormatMaskF)
                            RowValues(3) = ListSamples.FormatNumberValue(.ResMiddleValue, FormatMaskF)
                            RowValues(4) = ListSamples.FormatNumberValue(.ResUpperValue, FormatMaskF)
                        Else
                            ' The transform settings come from the group row's factor, so every
                            ' column in that row uses the same power and additive constant.
                            powtrans = FactorsA(CurrentRow).Var.powertrans
                            addcon = FactorsA(CurrentRow).Var.addconstant
                            RowValues(2) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powtrans, addcon, .ResLowerValue), FormatMaskF)

                            RowValues(3) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powtrans, addcon, .ResMiddleValue), FormatMaskF)

                            RowValues(4) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powtrans, addcon, .ResUpperValue), FormatMaskF)

                        End If
                    ElseIf HideAll = 0 Then
                        RowValues(2) = ListSamples.FormatNumberValue(.LowerValue, FormatMaskF)
                        RowValues(3) = ListSamples.FormatNumberValue(.MiddleValue, FormatMaskF)
                        RowValues(4) = ListSamples.FormatNumberValue(.UpperValue, FormatMaskF)
                    Else
                        powtrans = FactorsA(CurrentRow).Var.powertrans
                        addcon = FactorsA(CurrentRow).Var.addconstant
                        RowValues(2) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powtrans, addcon, .LowerValue), FormatMaskF)

                        RowValues(3) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powtrans, addcon, .MiddleValue), FormatMaskF)

                        RowValues(4) = ListSamples.FormatNumberValue(ProcDataHelpers.TransformValue(powtrans, addcon, .UpperValue), FormatMaskF)


                    End If
                End With
                ' The empty third value lines up with the empty heading column written by
                ' WriteSectionTitle, keeping the order label, count, gap, lower, middle, upper.
                Call AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, "", 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, Document, "", ReportMode)
                ''Reports the numbers and the labels.

            Next

        Next

        ' Applied once, after every row has been appended, so the layout spans the whole block of
        ' title and rows.
        Call AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

    Private Sub WriteSectionTitle(intervalType As Integer, hideall As Integer, t As Integer)

        Dim sample As String
        ' WriteSecondColumnRows only ever passes t = 0 here.
        Select Case t
            Case 0
                sample = StringTable.ReadString(1325163)
            Case 1
                sample = StringTable.ReadString(1325186)
            Case 2
                sample = StringTable.ReadString(1325215)
        End Select

        Dim CIType As String
        Dim Decr As String
        ' Cases 1 and 2 share the same description text and differ only in the type label. A value
        ' outside 0 to 2 leaves both strings Nothing, which & joins as empty text.
        Select Case intervalType
            Case 0
                CIType = StringTable.ReadString(1305727)
                Decr = StringTable.ReadString(1325230)

            Case 1
                CIType = StringTable.ReadString(370291)
                Decr = StringTable.ReadString(1325249)
            Case 2
                CIType = StringTable.ReadString(370220)
                Decr = StringTable.ReadString(1325249)
        End Select

        Document.Ptt.Title = Headers(1) ''FULL TITLE
        ' The second title line, carrying the first cell's footnote, is set only for a positive
        ' variable number.
        If CurrentVar.VarNo > 0 Then
            Document.Ptt.Line2a = StringTable.ReadString(568275)
            Document.Ptt.Line2b = Grid(1, 1).Footnote
        End If

        Dim amtbacktrans As String
        amtbacktrans = ""
        Dim allrows As String = ""
        Dim optionaldata As String
        optionaldata = ""
        ' allrows heads the label column: fixed text for a single variable, otherwise the first
        ' factor's trimmed display name. optionaldata stays empty unless there are several group
        ' rows.
        If VariableCount < 2 Then
            allrows = StringTable.ReadString(145225)
        Else
            If GroupRowCount > 1 Then
                optionaldata = StringTable.ReadString(1324718)
            End If
            allrows = Trim(ProcDataHelpers.GetVarDisplayName(Factors(1), CaptionIndex, 0))
        End If

        OutputText = CIType & Prefix & StringTable.ReadString(935383) & sample & StringTable.ReadString(1325262) & Decr

        ' For exactly one group row the title names that row's FirstLabel; both hideall branches
        ' append the same text.
        Select Case GroupRowCount
            Case 1
                If hideall = 0 Then
                    OutputText = OutputText & StringTable.ReadString(1106612) & Grid(1, 1).FirstLabel
                Else
                    OutputText = OutputText & StringTable.ReadString(1106612) & Grid(1, 1).FirstLabel
                End If
        End Select
        ' The title test accepts any nonzero IsGrouped, while the subtitles below require
        ' IsGrouped = 1 exactly.
        If IsGrouped <> 0 Then
            If hideall = 0 Then
                OutputText = OutputText & StringTable.ReadString(1325283)
            Else
                OutputText = OutputText & StringTable.ReadString(1325326)
            End If
        End If


        Call AutoReportModule.SetReportTitleOnly(OutputText, 0, Document)


        If IsGrouped = 1 Then
            If hideall = 0 Then
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1324778), 0, SubtitleText, 0, Document, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1324815), 0, SubtitleText, 0, Document, 3)
            Else
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1324778), 0, SubtitleText, 0, Document, 3)
                ' In the hideall case the second subtitle uses a fixed string instead of
                ' SubtitleText.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1324815), 0, StringTable.ReadString(1325403), 0, Document, 3)
            End If
        End If


        Dim newc As Integer = 91
        Dim newb As Integer = 111

        ' newb is passed before newc.
        AutoReportModule.WriteSectionList(newb, newc, Orientation, SectionLists)
        Dim adjust As String
        adjust = Suffix & StringTable.ReadString(1325458)
        Dim tempstring As String
        Dim r1 As String
        ' Percentages are scaled by 100 before formatting, so TotalA = 0.95 prints as 95 under
        ' PercentFormat. Case 0 writes two heading groups, TotalA then TotalB, each with lower,
        ' middle and upper columns; cases 1 and 2 write a single group using TotalB or TotalA
        ' respectively.
        Select Case intervalType
            Case 0
                tempstring = StringTable.ReadString(1325489) & ListSamples.FormatNumberValue(TotalA * 100, PercentFormat) & StringTable.ReadString(1325540)
                r1 = StringTable.ReadString(1325587) & ListSamples.FormatNumberValue(TotalB * 100, PercentFormat) & StringTable.ReadString(1325640)
                Call AutoReportModule.Invoke("", 0, "", 0, "", 0, tempstring, 0, "", 0, "", 0, "", 0, r1, 0, Document)
                ' optionaldata sits above the label column, so a group caption appears only when
                ' it was set.
                Call AutoReportModule.InvokeWithArguments(optionaldata, 0, "", 0, "", 0, "", 0, StringTable.ReadString(1325687) & adjust, 0, "", 0, "", 0, "", 0, StringTable.ReadString(1325708) & adjust, 0, Document)

                Call AutoReportModule.InvokeWithArguments(allrows, 0, StringTable.ReadString(623568), 0, "", 0, StringTable.ReadString(294819), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, "", 0, StringTable.ReadString(294819), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Document)

            Case 1
                tempstring = StringTable.ReadString(1325489) & ListSamples.FormatNumberValue(TotalB * 100, PercentFormat) & StringTable.ReadString(1325731)
                Call AutoReportModule.Invoke("", 0, tempstring, 0, Document)
                Call AutoReportModule.Invoke(optionaldata, 0, StringTable.ReadString(1325687) & adjust, 0, Document)
                ' This is the same six-column heading as the data rows: label, count, blank, then
                ' the three bound headings.
                Call AutoReportModule.Invoke(allrows, 0, StringTable.ReadString(623568), 0, "", 0, StringTable.ReadString(294819), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Document)
            Case 2
                tempstring = StringTable.ReadString(1325489) & ListSamples.FormatNumberValue(TotalA * 100, PercentFormat) & StringTable.ReadString(1325778)
                Call AutoReportModule.Invoke("", 0, tempstring, 0, Document)
                Call AutoReportModule.Invoke(optionaldata, 0, StringTable.ReadString(1325687) & adjust, 0, Document)
                Call AutoReportModule.Invoke(allrows, 0, StringTable.ReadString(623568), 0, "", 0, StringTable.ReadString(294819), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Document)


        End Select

    End Sub

End Class
End Namespace
