' Builds one report block for a given scenario stage: a title with summary figures, two header
' rows, one row per enabled delta series, then a footer and a keep-together layout. AddPeriodRows
' reads the shared _looks array, fills the shared _rowValues buffer for each row, and writes
' through AutoReportModule into _outputState. The count of rows is returned through iNumRows.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsNI

#Region " Variables "
#End Region


#Region " Basic Calculations "

    ''' <summary>
    ''' iNumRows is left untouched when iScen is MaxStage or more, because the sub exits before
    ''' resetting it.
    ''' </summary>
    Private Sub AddPeriodRows(ByVal iScen As Integer, ByRef iNumRows As Integer)
        Dim iRow, j As Integer
        Dim vCombos As Object
        Dim iCol As Integer
        Dim sTitles1(), sTitles2() As String

        ' Only stages 0 to MaxStage - 1 produce output.
        If iScen >= MaxStage Then Exit Sub

        iNumRows = 0
        j = 0
        _looks(iScen).BE.LoSpentCum(0) = 0

        vCombos = SpecialFunctions.CountCombinations(iScen, MaxStage - 1)


        iRow = 0
        ' Series 1 is the design delta, 2 the data delta, and 3 and up are custom deltas. The
        ' count comes from stage 0, so every stage uses the same series list.
        For I As Integer = 1 To _looks(0).NumDels

            ' Disabled design or data series are skipped before the header check, so they never
            ' trigger the header.
            If I = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
            If I = 2 And _looks(0).DelDataFlag = 0 Then Continue For

            ' This is true until a row has been counted, so the title, summary figures and header
            ' rows are written on the first series not skipped. They are written again only while
            ' iNumRows stays zero.
            If iNumRows = 0 Or j = 0 Then

                j = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) + iScen.ToString, 0, _outputState)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(iScen).InfoMaxVal(iScen), _maxValueFormat), 0, _outputState, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(_looks(iScen).InfoVal(iScen), _maxValueFormat), 0, _outputState, 3)
                ' The information ratio is written only when the maximum is positive, which avoids
                ' dividing by zero.
                If _looks(iScen).InfoMaxVal(iScen) > 0.0D Then
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(_looks(iScen).InfoVal(iScen) / _looks(iScen).InfoMaxVal(iScen), _ratioFormat), 0, _outputState, 3)
                End If
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_looks(iScen).PPwr, _formatState), 0, _outputState, 3)


                sTitles1 = New String() {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
                sTitles2 = New String() {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
                AutoReportModule.Invoke(sTitles1(0), 0, sTitles1(1), 0, sTitles1(2), 0, _outputState)
                AutoReportModule.Invoke(sTitles2(0), 0, sTitles2(1), 0, sTitles2(2), 0, _outputState)
            End If

            ' The buffer is reallocated for each series and only slots 1 to 3 are filled and
            ' written, so values from the previous row cannot carry over.
            ReDim _rowValues(10)
            iCol = 0

            ' Stage 0 writes no data rows, but it still counts one row for each series that was
            ' not skipped.
            If iScen > 0 Then
                Select Case I
                    Case 1    '.. first delta series
                        If _looks(0).DelDesignFlag Then
                            iCol = iCol + 1
                            _rowValues(iCol) = StringTable.ReadString(602227)
                            iCol = iCol + 1
                            _rowValues(iCol) = ListSamples.FormatNumberValue(_looks(iScen).Del(I).Delta, _formatState)
                            iCol = iCol + 1
                            _rowValues(iCol) = ListSamples.FormatNumberValue(_looks(iScen).CPwr(I), _formatState)
                        End If

                    Case 2    '... delta data
                        If _looks(0).DelDataFlag <> 0 Then
                            iCol = iCol + 1
                            _rowValues(iCol) = StringTable.ReadString(201744)
                            iCol = iCol + 1
                            _rowValues(iCol) = ListSamples.FormatNumberValue(_looks(iScen).Del(I).Delta, _formatState)
                            iCol = iCol + 1
                            _rowValues(iCol) = ListSamples.FormatNumberValue(_looks(iScen).CPwr(I), _formatState)
                        End If
                    Case Else

                        If _looks(0).DelCustomFlag Then
                            iCol = iCol + 1
                            ' Custom series are numbered from 1 in the label: series 3 shows as 1,
                            ' series 4 as 2.
                            _rowValues(iCol) = StringTable.ReadString(1123867) + (I - 2).ToString
                            iCol = iCol + 1
                            _rowValues(iCol) = ListSamples.FormatNumberValue(_looks(iScen).Del(I).Delta, _formatState)
                            iCol = iCol + 1
                            _rowValues(iCol) = ListSamples.FormatNumberValue(_looks(iScen).CPwr(I), _formatState)
                        End If
                End Select
                ' A row is written only if a case filled columns. Example: NumDels 4, design flag
                ' 0, data and custom flags set, iScen 1. Series 1 is skipped and series 2, 3 and 4
                ' are written, so iNumRows ends at 3.
                If iCol > 0 Then
                    iNumRows = iNumRows + 1
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _outputState, "", 0)
                End If
            Else
                iNumRows = iNumRows + 1
            End If
        Next

        ' The footer and layout close the block even when no row was written.
        AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, _outputState, 0)
        AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

#End Region
End Class
End Namespace
