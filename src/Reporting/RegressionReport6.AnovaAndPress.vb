' Writes two report sections from the fitted values in _model: an analysis-of-variance table and a
' residual summary that sets PRESS-style statistics beside their ordinary counterparts. Both
' routines follow the same order on the shared _reportWriter: a note line in the panel, a title,
' header rows, value rows, then a keep-together layout call that closes the block. FillModelReport
' also stores a power value and its inputs in class fields (Nax, DfError, AlphaPower,
' ResidualPower).
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class RegressionReport6

  Private Sub FillModelReport()

    With (_panel)
      StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1267166)) 'Notes

      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1267166), (0), _reportWriter)

      AutoReportModule.Invoke(StringTable.ReadString(529474), (0), StringTable.ReadString(121311), (0), StringTable.ReadString(1266974), (0), (""), (0), (""), (0), (""), (0), (""), (0), _reportWriter)

      AutoReportModule.Invoke(StringTable.ReadString(529474), (0), StringTable.ReadString(121311), (0), StringTable.ReadString(1266989), (0), StringTable.ReadString(825901), (0), StringTable.ReadString(207229), (0), (""), (0), (""), (0), _reportWriter)

      Dim slot As String = StringTable.ReadString(825203)
      Dim scale As Integer = (0)
      Dim metric As String = StringTable.ReadString(818300)
      Dim minutes As Integer = (0)
      Dim method As String = StringTable.ReadString(856254)
      Dim ring As Integer = (0)
      Dim dig As String = StringTable.ReadString(825914)
      Dim amp As Integer = (0)
      Dim gauss As String = StringTable.ReadString(825996)
      Dim meth As Integer = (0)
      Dim degrees As String = StringTable.ReadString(825413)
      Dim radian As Integer = (0)
      Dim accurate As String = StringTable.ReadString(828110)
      Dim code As Integer = (0)
      Dim cos As String
      ' When power is not requested the last header text is empty, so that column has no heading.
      If (_model.ComputePower <= 0) Then
        cos = ("")
      Else
        cos = StringTable.ReadString(920021)
      End If
      AutoReportModule.Invoke(slot, scale, metric, minutes, method, ring, dig, amp, gauss, meth, degrees, radian, accurate, code, cos, (0), _reportWriter)

      ' Nine slots; only index 3 is used below, and it is overwritten before each row that reads
      ' it.
      ReDim _rowValues2(8)

      ' The mean row appears only when NoInt is 0, so its degrees of freedom, 1 - NoInt, are
      ' always 1. The same sum of squares fills both the SS and MS cells.
      If (_model.Mdl.NoInt = 0) Then
        AutoReportModule.AppendValues(StringTable.ReadString(341265), (0), (1 - _model.Mdl.NoInt), (ZeroPad), (""), (0), (ListSamples.FormatNumberValue(_model.SSMean, _model.Fmt(6))), (ZeroPad), (ListSamples.FormatNumberValue(_model.SSMean, _model.Fmt(6))), (ZeroPad), _reportWriter, "", 0)
      End If

      ' Reset to the sentinel first so no earlier value reaches the model row. It stays at the
      ' sentinel when the F ratio is the sentinel, when error degrees of freedom are zero or less,
      ' or when power is off.
      ResidualPower = (-1.7E+308)
      If (_model.FRatio <> -1.7E+308) Then
        Nax = _model.NAX
        DfError = _model.DFe
        If (DfError > 0) Then
          ' Critical F at level 1 - AlphaTests; for example, AlphaTests 0.05 asks for the 0.95
          ' quantile.
          AlphaPower = DistributionFunctions.FQuantile((1 - _model.AlphaTests), Nax, DfError)
          If (_model.ComputePower > 0) Then
            ' Nax times the observed F ratio is passed as the fourth argument; Nax 3 and FRatio 4
            ' pass 12.
            ResidualPower = (1 - DistributionFunctions.BetaCdf(AlphaPower, Nax, DfError, ((Nax) * (_model.FRatio))))
          End If
        End If
      End If
      ' A negative RSquare leaves the share cell blank.
      If (_model.RSquare >= 0) Then
        _rowValues2(3) = (ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2)))
      Else
        _rowValues2(3) = ("")
      End If

      AutoReportModule.AppendValues(_labels(19), (0), (_model.NAX), (ZeroPad), (_rowValues2(3)), (ZeroPad), (ListSamples.FormatNumberValue(_model.SSModel, _model.Fmt(6))), (ZeroPad), (ListSamples.FormatNumberValue(_model.MSModel, _model.Fmt(6))), (ZeroPad), (ListSamples.FormatNumberValue(_model.FRatio, _model.Fmt(12))), (ZeroPad), (ListSamples.FormatNumberValue(_model.FFProb, _model.Fmt(8))), (ZeroPad), (ListSamples.FormatNumberValue(ResidualPower, _model.Fmt(8))), (ZeroPad), _reportWriter, "", 0)

      If (_model.RSquare >= 0) Then
        ' The error share is the complement of R-squared, so RSquare 0.82 prints 0.18.
        _rowValues2(3) = (ListSamples.FormatNumberValue((1 - _model.RSquare), _model.Fmt(2)))
      Else
        _rowValues2(3) = ("")
      End If
      AutoReportModule.AppendValues(StringTable.ReadString(294830), (0), (_model.DFe), (ZeroPad), (_rowValues2(3)), (ZeroPad), (ListSamples.FormatNumberValue(_model.SSError, _model.Fmt(6))), (ZeroPad), (ListSamples.FormatNumberValue(_model.MSError, _model.Fmt(6))), (ZeroPad), _reportWriter, "", 0)

      If (_model.Mdl.NoInt = 0) Then
        _rowValues2(3) = StringTable.ReadString(825473)
      Else
        _rowValues2(3) = StringTable.ReadString(525888)
      End If

      ' Total degrees of freedom are N + NoInt - 1. With N = 20 that gives 19 when NoInt is 0 and
      ' 20 when NoInt is 1, which matches whether the mean row is shown.
      AutoReportModule.AppendValues(_rowValues2(3), (0), (_model.N + _model.Mdl.NoInt - 1), (ZeroPad), (""), (ZeroPad), (ListSamples.FormatNumberValue(_model.SSTotal, _model.Fmt(6))), (ZeroPad), (ListSamples.FormatNumberValue(_model.MSTotal, _model.Fmt(6))), (ZeroPad), _reportWriter, "", 0)

      If (_model.ComputePower > 0) Then
        ' The footer, which quotes the test level, is added only when power was requested.
        AutoReportModule.AddFooterText((StringTable.ReadString(1163829) + _model.AlphaTestsStr + StringTable.ReadString(201514)), (0), _reportWriter, (0))

      End If

      AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End With
  End Sub

  Private Sub BuildResidualSummary()

    With (_panel)
      StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1267223)) 'Notes
      Dim width As Integer
      If (_model.FmtV(6) = 0 Or (_model.FmtV(2) = 0)) Then
        width = (0)
      Else
        width = SpecialFunctions.Add(_model.FmtV(2), _model.FmtV(6))
      End If
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(653798), (0), _reportWriter)

      AutoReportModule.Invoke("", (0), StringTable.ReadString(1159675), (0), StringTable.ReadString(1159675), (0), _reportWriter)

      AutoReportModule.Invoke("", (0), StringTable.ReadString(649375), (0), StringTable.ReadString(848852), (0), _reportWriter)

      AutoReportModule.Invoke(StringTable.ReadString(822346), (0), StringTable.ReadString(14010), (0), StringTable.ReadString(14010), (0), _reportWriter)

      ' Each row pairs a PRESS-type value with its ordinary fit value: PRESS with SSError,
      ' absolute PRESS with summed absolute residuals, and PRESS R-squared with RSquare.
      AutoReportModule.AppendValues(StringTable.ReadString(1159684), (0), (ListSamples.FormatNumberValue(_model.Press, _model.Fmt(6))), (ZeroPad), (ListSamples.FormatNumberValue(_model.SSError, _model.Fmt(6))), (ZeroPad), _reportWriter, "", 0)

      AutoReportModule.AppendValues(StringTable.ReadString(1159733), (0), (ListSamples.FormatNumberValue(_model.PressAbs, _model.Fmt(6))), (ZeroPad), (ListSamples.FormatNumberValue(_model.SumAbsResid, _model.Fmt(6))), (ZeroPad), _reportWriter, "", 0)

      AutoReportModule.AppendValues(StringTable.ReadString(656345), (0), (ListSamples.FormatNumberValue(_model.PressR2, _model.Fmt(2))), (ZeroPad), (ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2))), (ZeroPad), _reportWriter, "", 0)

      AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End With
  End Sub
End Class
End Namespace
