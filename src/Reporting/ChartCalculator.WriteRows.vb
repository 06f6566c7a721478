' Builds a chart's report table through AutoReportModule, using the class field ChartKind.
' WriteRows writes captions, then one row per included term plus the final index, then a footer
' and the layout. WriteFooter sets the title and two heading rows.
Namespace Reporting
Partial Friend NotInheritable Class ChartCalculator



    ''' <summary>
    ''' Slot 0 is never filled. Slots 1 to 5 carry the term name, degrees of freedom, order text,
    ''' flagged term and label.
    ''' </summary>
    Dim Data As Object()                         ' Table Row




    Private Sub WriteRows()

        Offset = 0
        WriteCaptions()
        For Brightness = 1 To AxisSetup.EndIndex
            ' The last index always gets a row, even when _wasIncluded does not mark it.
            If _wasIncluded(Brightness) = 1 Or Brightness = AxisSetup.EndIndex Then
                ' Reallocating clears the previous row, so a zero flag leaves slot 3 empty.
                ReDim Data(5)                              ' Redim each time
                If Orders(Brightness) = 0 Then
                    Data(5) = Aliases(46)
                Else
                    Data(5) = Aliases(47)
                End If
                If Brightness < AxisSetup.EndIndex Then
                    If Flags(Brightness) > 0 Then
                        Data(3) = TermNames(Flags(Brightness), 0)
                    End If
                End If

                Data(1) = TermNames(Brightness, 0)

                ' The suffix comes from Names, indexed by the first letter's code minus 64. For
                ' example, "B" (66) reads Names(2).
                If Len(TermNames(Brightness, 0)) = 1 And Brightness < AxisSetup.EndIndex Then
                    Data(1) = Data(1) & StringTable.ReadString(437982) & Names(Asc(CStr(Data(1))) - 64)
                ElseIf InStr(TermNames(Brightness, 0), StringTable.ReadString(37525)) = 2 And Brightness < AxisSetup.EndIndex Then
                    Data(1) = Data(1) & StringTable.ReadString(437982) & Names(Asc(CStr(Data(1))) - 64)
                End If
                Data(2) = TermDF(Brightness)
                Data(4) = LabelNames(Brightness)

                AutoReportModule.AppendValues(Data(1), 0, Data(2), 0, Data(5), 0, Data(3), 0, Data(4), 0, ChartKind, "", 0)
            End If
        Next Brightness
        AutoReportModule.AddFooterText(Aliases(23), 0, ChartKind, 0)
        AutoReportModule.SetColumnJustificationAt(2, MatrixPrintHelpers.Defaults.Center, ChartKind)
        AutoReportModule.ApplyKeepTogetherLayout(ChartKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub

    Private Sub WriteFooter()

        AutoReportModule.SetTreeReportTitle(Aliases(14), Aliases(14), 0, ChartKind)
        AutoReportModule.Invoke("", 0, "", 0, "", 0, Aliases(34), 0, ChartKind)
        AutoReportModule.Invoke(Aliases(30), 0, Aliases(33), 0, Aliases(37), 0, Aliases(35), 0, ChartKind)

    End Sub


End Class
End Namespace
