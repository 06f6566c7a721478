' Writes one factor's two-value table to the shared _writer, drawing on _options and _rows. Each
' row in the range yields the impedance and admittance of the factor's member's first element,
' formatted with _options.Tag. A header is written before the first such row. _options.Decimals of
' 1 or less selects a two-column layout; larger values add a leading description column.
Namespace Reporting
  Partial Friend NotInheritable Class ConfidenceLimitCalculator

    Private Sub WriteFactorRows(ByVal factor As Integer)
      ' Reset so the header appears only once per call, before the first written row.
      _headerState = 0
      Dim wordwrap As String = ""

      Dim i As Integer
      ' The bounds are inclusive, so Delay 2 and Mode 5 visit rows 3, 4 and 5; if Mode is not
      ' above Delay, no rows are written.
      For i = _options.Delay + 1 To _options.Mode
        ' This test does not depend on i, so either every row in the range is written or none is.
        If _options.Indices(factor) <> 0 Then
          Dim index As Integer

          If _headerState = 0 Then
            _headerState = 1
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(820878), 0, _writer)

            If _options.Decimals <= 1 Then
              wordwrap = StringTable.ReadString(145154)
            End If

            Dim factor1 As String = ""
            Dim Level2 As String = StringTable.ReadString(1225345)
            Dim Level1 As String = StringTable.ReadString(1225386)
            Dim minus As String = StringTable.ReadString(423052)
            Dim design As String = StringTable.ReadString(1225397)
            Dim factorLevel As String = StringTable.ReadString(875981)
            Dim plus As String = StringTable.ReadString(864055)
            Dim part As String = StringTable.ReadString(306723)
            Dim total As String = StringTable.ReadString(1225087)
            If _options.Decimals <= 1 Then
              AutoReportModule.Invoke(minus, 0, plus, 0, _writer)
              AutoReportModule.Invoke(design, 0, part, 0, _writer)
            Else
              index = 0
              wordwrap = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, index)
              AutoReportModule.Invoke(total, 0, minus, 0, plus, 0, _writer)
              AutoReportModule.Invoke(wordwrap, 0, design, 0, part, 0, _writer)
            End If
          End If

          ' A fresh 21-slot array is made for each row, and only slots 1, 8 and 9 are filled.
          _rowValues = New Object(20) {}
          Dim members As MetaDataModel.MemberData() = _rows(i).Members
          Dim memberIndex As Integer = factor
          _rowValues(1) = _rows(i).Description
          index = 0
          _rowValues(8) = ListSamples.FormatNumberValue(members(memberIndex).Elements(index).Impedance, _options.Tag)
          index = 0
          _rowValues(9) = ListSamples.FormatNumberValue(members(memberIndex).Elements(index).Admittance, _options.Tag)

          If _options.Decimals <= 1 Then
            AutoReportModule.AppendValues(_rowValues(8), _options.Rows, _rowValues(9), _options.Rows, _writer, "", 0)
          Else
            ' In the wider layout, an extra row is appended just before the row where i equals
            ' Mode.
            If i = _options.Mode Then
              AutoReportModule.AppendRow(_writer)
            End If
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(8), _options.Rows, _rowValues(9), _options.Rows, _writer, "", 0)
          End If
        End If
      Next

      ' The layout is applied even when no row was written.
      AutoReportModule.ApplyKeepTogetherLayout(_writer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
  End Class
End Namespace
