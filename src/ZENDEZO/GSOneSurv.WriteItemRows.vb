' Writes one scenario's block of a report to Output. It first writes a title with summary figures
' and two header rows, then one three-column row for each entry from 1 to Looks(0).NumDels that
' passes its flag, and ends with a footer and a layout call. Flags and the entry count are read
' from Looks(0), while the values come from Looks(Scenario). NumDelLine is passed by reference and
' returns the number of entries counted.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurv
   Private Sub WriteItemRows(Scenario As Integer, ByRef NumDelLine As Integer)
      Dim DelNum As Integer
      Dim FirstDelFlag As Integer
      Dim DelIndex As Integer
      Dim Combinations As Object
      Dim DesignDels As Integer
      Dim HeaderRow1() As String
      Dim HeaderRow2() As String

      ' This exit comes before NumDelLine is reset, so for an out-of-range scenario the caller's
      ' value is left unchanged.
      If Scenario >= LastIndex Then Exit Sub

      NumDelLine = 0
      FirstDelFlag = 0
      Looks(Scenario).BE.LoSpentCum(0) = 0
      DesignDels = Looks(0).NumDels
      Combinations = SpecialFunctions.CountCombinations(Scenario, LastIndex - 1)

      DelNum = 1
      ' Entry 1 is gated by DelDesignFlag, entry 2 by DelDataFlag, and entries 3 and up by
      ' DelCustomFlag, which is checked only when Scenario is above zero.
      Do While DelNum <= DesignDels
         If DelNum = 1 And Looks(0).DelDesignFlag = 0 Then
            'Do Nothing
         ElseIf DelNum = 2 And Looks(0).DelDataFlag = 0 Then
            'Do Nothing
         Else
            ' The header block is written whenever no row has been counted yet. If an earlier pass
            ' wrote the header but added no row, the next passing entry writes it again.
            If NumDelLine = 0 Or FirstDelFlag = 0 Then
               FirstDelFlag = 1
               AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & Scenario.ToString, 0, Output)
               AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(Scenario).InfoMaxVal(Scenario), MaxValFormat), 0, Output, 3)
               AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(Looks(Scenario).InfoVal(Scenario), MaxValFormat), 0, Output, 3)
               ' The ratio is skipped when the maximum is zero, which avoids dividing by zero. For
               ' example, InfoVal 30 and InfoMaxVal 120 give 0.25, formatted with PropsActFormat.
               If Looks(Scenario).InfoMaxVal(Scenario) > 0 Then AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(Looks(Scenario).InfoVal(Scenario) / Looks(Scenario).InfoMaxVal(Scenario), PropsActFormat), 0, Output, 3)
               AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(Looks(Scenario).PPwr, StatFormat), 0, Output, 3)
               HeaderRow1 = New String() {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
               HeaderRow2 = New String() {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
               AutoReportModule.Invoke(HeaderRow1(0), 0, HeaderRow1(1), 0, HeaderRow1(2), 0, Output)
               AutoReportModule.Invoke(HeaderRow2(0), 0, HeaderRow2(1), 0, HeaderRow2(2), 0, Output)
            End If
            ' _row is reallocated for each entry, so values from the previous entry never carry
            ' over. Only slots 1 to 3 are filled.
            ReDim _row(10)
            DelIndex = 0
            ' For scenario 0, no row is written, but every entry that passes the outer check is
            ' still counted in NumDelLine.
            If Scenario > 0 Then
               Select Case DelNum
               Case 1
                  If Looks(0).DelDesignFlag <> 0 Then
                     DelIndex = DelIndex + 1
                     _row(DelIndex) = StringTable.ReadString(602227)
                     DelIndex = DelIndex + 1
                     _row(DelIndex) = ListSamples.FormatNumberValue(Looks(Scenario).Del(DelNum).Delta, StatFormat)
                     DelIndex = DelIndex + 1
                     _row(DelIndex) = ListSamples.FormatNumberValue(Looks(Scenario).CPwr(DelNum), StatFormat)
                  End If
               Case 2
                  If Looks(0).DelDataFlag <> 0 Then
                     DelIndex = DelIndex + 1
                     _row(DelIndex) = StringTable.ReadString(201744)
                     DelIndex = DelIndex + 1
                     _row(DelIndex) = ListSamples.FormatNumberValue(Looks(Scenario).Del(DelNum).Delta, StatFormat)
                     DelIndex = DelIndex + 1
                     _row(DelIndex) = ListSamples.FormatNumberValue(Looks(Scenario).CPwr(DelNum), StatFormat)
                  End If
               Case Else
                  If Looks(0).DelCustomFlag <> 0 Then
                     DelIndex = DelIndex + 1
                     ' Custom entries are numbered from 1, so DelNum 3 gets the suffix "1".
                     _row(DelIndex) = StringTable.ReadString(1123867) & (DelNum - 2).ToString
                     DelIndex = DelIndex + 1
                     _row(DelIndex) = ListSamples.FormatNumberValue(Looks(Scenario).Del(DelNum).Delta, StatFormat)
                     DelIndex = DelIndex + 1
                     _row(DelIndex) = ListSamples.FormatNumberValue(Looks(Scenario).CPwr(DelNum), StatFormat)
                  End If
               End Select
               ' DelIndex stays 0 only when the inner flag is off. In that case no row is written
               ' and nothing is counted.
               If DelIndex > 0 Then
                  NumDelLine = NumDelLine + 1
                  AutoReportModule.AppendValues(_row(1), 0, _row(2), 0, _row(3), 0, Output, "", 0)
               End If
            Else
               NumDelLine = NumDelLine + 1
            End If
         End If
         DelNum = DelNum + 1
      Loop

      ' The footer and layout are applied even when the loop wrote nothing.
      AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, Output, 0)
      AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
   End Sub

End Class
End Namespace
