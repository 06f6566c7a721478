' Writes a factor-by-bin break table into the auto report and, separately, reads a two-by-two
' block of cells into Profile for a kappa calculation. BuildBreakTable calls WriteFactorHeaders
' first, so the title and one header per factor come before the data rows, and the header count
' must match the per-row value count. Both methods branch on BreakParameters(1).NumVars and
' support one to six factors. DetectHeaderLayout works only on Cells, _columnCount and _rowCount,
' and writes FirstRowIndex, FirstColumnIndex, Iterations and Grade as shared state.
Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder3

#Region "Factor Headers"

        ''' <summary>
        ''' Emits the title, then one Invoke call whose argument list grows with the factor count:
        ''' each factor name is paired with a 0, and a closing string and HeKind end the list. A
        ''' count of zero or above six matches no Case, so only the title is written.
        ''' </summary>
        Private Sub WriteFactorHeaders()
            ChartHelpers.PollForCancel()
            AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(631762), Path, 0, HeKind)
            Select Case BreakParameters(1).NumVars
                Case 1
                    AutoReportModule.Invoke(Factors(1).VarName, 0, StringTable.ReadString(623568), 0, HeKind)
                Case 2
                    AutoReportModule.Invoke(Factors(1).VarName, 0, Factors(2).VarName, 0, StringTable.ReadString(623568), 0, HeKind)
                Case 3
                    AutoReportModule.Invoke(Factors(1).VarName, 0, Factors(2).VarName, 0, Factors(3).VarName, 0, StringTable.ReadString(623568), 0, HeKind)
                Case 4
                    AutoReportModule.Invoke(Factors(1).VarName, 0, Factors(2).VarName, 0, Factors(3).VarName, 0, Factors(4).VarName, 0, StringTable.ReadString(623568), 0, HeKind)
                Case 5
                    AutoReportModule.Invoke(Factors(1).VarName, 0, Factors(2).VarName, 0, Factors(3).VarName, 0, Factors(4).VarName, 0, Factors(5).VarName, 0, StringTable.ReadString(623568), 0, HeKind)
                Case 6
                    AutoReportModule.Invoke(Factors(1).VarName, 0, Factors(2).VarName, 0, Factors(3).VarName, 0, Factors(4).VarName, 0, Factors(5).VarName, 0, Factors(6).VarName, 0, StringTable.ReadString(623568), 0, HeKind)
            End Select
        End Sub

#End Region

#Region "Break Table"

        Private Sub BuildBreakTable()
            ' Stops before any output when there are more than six factors, because neither method
            ' has a Select branch for that many.
            If BreakParameters(1).NumVars > 6 Then
                Exit Sub
            End If
            WriteFactorHeaders()
            ' Index 0 in both dimensions stays unused, since factors and bins are counted from 1.
            Dim Labels(BreakParameters(1).NumVars, BreakParameters(1).NumBreaks) As Object
            Dim FactorIndex As Integer
            For Bin = 1 To BreakParameters(1).NumBreaks
                ' Title is rebuilt for every bin from that bin's Spacing value, so after the loop
                ' it holds the last bin's text.
                Title = ListSamples.FormatNumberValue(Spacing(Bin), Names(1))
                For FactorIndex = 1 To BreakParameters(1).NumVars
                    ' Empty grid entries are shown as Unit, so every table column gets a value.
                    If ResultGrid(FactorIndex, Bin) = "" Then
                        Labels(FactorIndex, Bin) = Unit
                    Else
                        Labels(FactorIndex, Bin) = ResultGrid(FactorIndex, Bin)
                    End If
                Next
                ' Each row passes every label with DecimalPlaces and then the bin title. The
                ' factor count must match the one WriteFactorHeaders used, or the rows would not
                ' line up with the headers.
                Select Case BreakParameters(1).NumVars
                    Case 1
                        AutoReportModule.AppendValues(Labels(1, Bin), DecimalPlaces, Title, DecimalPlaces, HeKind, "", 0)
                    Case 2
                        AutoReportModule.AppendValues(Labels(1, Bin), DecimalPlaces, Labels(2, Bin), DecimalPlaces, Title, DecimalPlaces, HeKind, "", 0)
                    Case 3
                        AutoReportModule.AppendValues(Labels(1, Bin), DecimalPlaces, Labels(2, Bin), DecimalPlaces, Labels(3, Bin), DecimalPlaces, Title, DecimalPlaces, HeKind, "", 0)
                    Case 4
                        AutoReportModule.AppendValues(Labels(1, Bin), DecimalPlaces, Labels(2, Bin), DecimalPlaces, Labels(3, Bin), DecimalPlaces, Labels(4, Bin), DecimalPlaces, Title, DecimalPlaces, HeKind, "", 0)
                    Case 5
                        AutoReportModule.AppendValues(Labels(1, Bin), DecimalPlaces, Labels(2, Bin), DecimalPlaces, Labels(3, Bin), DecimalPlaces, Labels(4, Bin), DecimalPlaces, Labels(5, Bin), DecimalPlaces, Title, DecimalPlaces, HeKind, "", 0)
                    Case 6
                        AutoReportModule.AppendValues(Labels(1, Bin), DecimalPlaces, Labels(2, Bin), DecimalPlaces, Labels(3, Bin), DecimalPlaces, Labels(4, Bin), DecimalPlaces, Labels(5, Bin), DecimalPlaces, Labels(6, Bin), DecimalPlaces, Title, DecimalPlaces, HeKind, "", 0)
                End Select
            Next
            ReDim Labels(0, 0)
            ' Applies the block layout once, after every row has been appended.
            AutoReportModule.ApplyKeepTogetherLayout(HeKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

#End Region

#Region "Header Layout"

        Private Sub DetectHeaderLayout()
            ' Iterations and Grade are offsets chosen by whether the corner cells are empty, so
            ' the code can accept a block with or without a header row or column.
            Iterations = FactorVariableBuilder.SelectInt(CInt(Cells(1, 1) = ""), 1, 0)
            Grade = FactorVariableBuilder.SelectInt(CInt(Cells(2, 0) = ""), 1, 0)
            ' Goes on only when the grid is exactly a header plus a 3-by-3 area. For example, with
            ' both offsets 1, the grid is 4 by 4, FirstRowIndex and FirstColumnIndex are 2, and
            ' the cells read are (3,2), (3,3), (4,2) and (4,3).
            If _columnCount = 3 + Iterations And _rowCount = 3 + Grade Then
                FirstRowIndex = 1 + Grade
                FirstColumnIndex = 1 + Iterations
                Profile.Cell11 = CDbl(Cells(FirstRowIndex + 1, FirstColumnIndex + 1 - 1))
                Profile.Cell12 = CDbl(Cells(FirstRowIndex + 1, FirstColumnIndex + 1 + 1 - 1))
                Profile.Cell21 = CDbl(Cells(FirstRowIndex + 1 + 1, FirstColumnIndex + 1 - 1))
                Profile.Cell22 = CDbl(Cells(FirstRowIndex + 1 + 1, FirstColumnIndex + 1 + 1 - 1))
                ' Runs only after all four cells have been converted with CDbl, so a non-numeric
                ' cell throws before the kappa is computed.
                AgreementStatistics.TwoByTwoKappa(Profile)
            End If
        End Sub

#End Region

    End Class
End Namespace
