Namespace Reporting
    Partial Friend NotInheritable Class AreaCalculator

        ''' <summary>
        ''' Sets up the report's rulers, 0 to 17, before the fitting steps write anything (as the
        ''' regression report writers do right after ResetDocumentState), in AutoReportModule.PlainRulers'
        ''' plain form.
        ''' </summary>
        Private Sub PrepareAnalysis()
            Rulers = AutoReportModule.PlainRulers(Rulers.GetUpperBound(0))
        End Sub

        ''' <summary>
        ''' Writes the column headings of the square matrix BuildDataTable prints, in the order of
        ''' its rows: one column per category and the last one under the total label (string
        ''' 525888, as the last row). Headings go in grid row 1, or split in half over rows 1 and
        ''' 0 when Checkpoint asks for two heading lines, as MatrixPrintHelpers lays out its grids.
        ''' </summary>
        Private Sub InitializeMatrix()
            Dim label, upper, lower As Object
            For column As Integer = 1 To FirstIndex
                If column < FirstIndex Then
                    label = CStr(PrimaryCell.Model.Cat(0).C(column))
                Else
                    label = StringTable.ReadString(525888)
                End If
                If Checkpoint = 2 Then
                    ListSamples.SplitTextInHalf(label, upper, lower)
                    CellGrid(1, column) = upper
                    CellGrid(0, column) = lower
                Else
                    CellGrid(1, column) = label
                End If
            Next column
        End Sub

    End Class
End Namespace
