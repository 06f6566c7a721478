' Writes one report block of impedance and admittance values for a single factor, one line per row
' from _cells, through AutoReportModule calls that all share _writerState. The title and column
' headers go out only once, before the first written row, guarded by _headerWritten.
' _analysis.Decimals picks between a two-column layout and a three-column layout whose first
' column holds each row's description. The block ends with a keep-together layout step.
Namespace Reporting
Partial Friend NotInheritable Class FactorReportBuilder

#Region " Factor Row Methods "

  Private Sub WriteFactorRows(ByVal iFactor As Integer)
    Dim iRow As Integer
    Dim sLabel As String
    Dim sUnused As String
    Dim sSubTitle As String
    Dim sNote As String
    Dim sHdrTop1 As String
    Dim sHdrBottom1 As String
    Dim sFooter As String
    Dim sHdrTop2 As String
    Dim sHdrBottom2 As String
    Dim sFactorHdr As String

    ' Reset per call so each factor's block gets its own title and headers.
    _headerWritten = 0
    sLabel = ""
    ' With Delay 2 and Mode 5, rows 3, 4 and 5 are written; if Mode is not above Delay, nothing is
    ' written.
    For iRow = _analysis.Delay + 1 To _analysis.Mode
      ' The test does not depend on iRow, so either every row in the range is written or none is.
      If _analysis.Indices(iFactor) <> 0 Then
        If _headerWritten = 0 Then
          _headerWritten = 1
          AutoReportModule.SetReportTitleOnly(StringTable.ReadString(820878), 0, _writerState)
          If _analysis.Decimals <= 1 Then
            sLabel = StringTable.ReadString(145154)
          End If
          sUnused = ""
          sSubTitle = StringTable.ReadString(1225345)
          sNote = StringTable.ReadString(1225386)
          sHdrTop1 = StringTable.ReadString(423052)
          sHdrBottom1 = StringTable.ReadString(1225397)
          sFooter = StringTable.ReadString(875981)
          sHdrTop2 = StringTable.ReadString(864055)
          sHdrBottom2 = StringTable.ReadString(306723)
          sFactorHdr = StringTable.ReadString(1225087)
          If _analysis.Decimals <= 1 Then
            AutoReportModule.Invoke(sHdrTop1, 0, sHdrTop2, 0, _writerState)
            AutoReportModule.Invoke(sHdrBottom1, 0, sHdrBottom2, 0, _writerState)
          Else
            sLabel = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Periods), _analysis.Exponent, 0)
            AutoReportModule.Invoke(sFactorHdr, 0, sHdrTop1, 0, sHdrTop2, 0, _writerState)
            AutoReportModule.Invoke(sLabel, 0, sHdrBottom1, 0, sHdrBottom2, 0, _writerState)
          End If
        End If
        ' ReDim without Preserve clears all 21 slots; only slots 1, 8 and 9 are filled.
        ReDim _rowValues(20)
        _rowValues(1) = _cells(iRow).Description
        _rowValues(8) = ListSamples.FormatNumberValue(_cells(iRow).Members(iFactor).Elements(0).Impedance, _analysis.Tag)
        _rowValues(9) = ListSamples.FormatNumberValue(_cells(iRow).Members(iFactor).Elements(0).Admittance, _analysis.Tag)
        If _analysis.Decimals <= 1 Then
          AutoReportModule.AppendValues(_rowValues(8), _analysis.Rows, _rowValues(9), _analysis.Rows, _writerState, "", 0)
        Else
          ' In the three-column layout, the last row is preceded by an extra AppendRow call.
          If iRow = _analysis.Mode Then
            AutoReportModule.AppendRow(_writerState)
          End If
          AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(8), _analysis.Rows, _rowValues(9), _analysis.Rows, _writerState, "", 0)
        End If
      End If
    Next
    ' Runs even when no rows were written.
    AutoReportModule.ApplyKeepTogetherLayout(_writerState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
  End Sub

#End Region

End Class
End Namespace
