' Writes two per-row tables into ReportBuffer for a fitted model and supplies a numeric helper.
' WriteCaseDiagnostics lists each observation row with its upper value, a spread taken from a
' quadratic form over the model's inverse Hessian, and a band around that value.
' WriteResidualTable turns each row into a rate and lists the probability of each of the first
' five event counts under a negative binomial form. Both writers share ReportCells, RowWriteCount
' and ObservationRows, write a heading before the first row, and end with the same keep-together
' layout call.
Imports Reporting

Imports System.Math
Namespace ZENDEZO
Partial Public NotInheritable Class GeoRegCode

  ''' <summary>
  ''' Scratch row for AppendValues: index 0 is never written and cells 1 to 7 are the columns. It is
  ''' ReDimmed before each data row so values from the previous row are cleared.
  ''' </summary>
  Dim ReportCells As Object()

  Private Sub WriteCaseDiagnostics(ByRef D As GeoRegSumType, ByRef B As GeoSubModelType)
    ' When the row total is above this setting, nothing at all is written, including the heading
    ' and the layout call.
    If D.NumRows.Total > GlobalSettings.DefaultRowHeight _
        Then
      Exit Sub
    End If
    ' Resetting the counter makes the heading print before the first row; within the loop it is
    ' only incremented.
    RowWriteCount = 0
    Dim i As Integer
    Dim PD, TS, TC As Double
    With D
      For i = 1 To .NumRows.Total
        ' Polls for cancellation every tenth row, and again just before the heading.
        If i Mod 10 = 0 Then ChartHelpers.PollForCancel()
        If RowWriteCount = 0 Then
          'Ready to print new heading
          ChartHelpers.PollForCancel() 'allows the user to stop the program
          'Heading
          AutoReportModule.SetReportTitleOnly(StringTable.ReadString(769760), 0, ReportBuffer)
          AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(991094) & .CcStr & StringTable.ReadString(991125), 0, ReportBuffer)
          AutoReportModule.Invoke("", 0, .YName, 0, StringTable.ReadString(567592), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(1113426), 0, "", 0, .TName, 0, ReportBuffer)
          AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1113488), 0, ReportBuffer)
        End If
        RowWriteCount += 1
        ReDim ReportCells(7)
        ReportCells(1) = ObservationRows(i).Level
        ReportCells(2) = ListSamples.FormatNumberValue(ObservationRows(i).Margin, FormatStrings(7))
        ReportCells(3) = ListSamples.FormatScaledValue(ReportPrecision, ObservationRows(i).Upper, FormatStrings(9))
        ' ModelVariance is a field that this call is relied on to fill, since it is read right
        ' after.
        MatrixRoutines.SumIndexedQuadratic(B.NumActiveXs, B.IXD, ObservationRows(i).UpperBounds, B.HessInv, ModelVariance)
        If ObservationRows(i).Upper > 0 Then
          ' The spread scales the row's upper value by the root of the variance's magnitude. For
          ' example, Upper 10 and variance 0.04 give PD 2, and with ZAlpha 1.96 the band is 6.08
          ' to 13.92.
          PD = ObservationRows(i).Upper * Sqrt(Abs(ModelVariance))
          TC = ObservationRows(i).Upper - .ZAlpha * PD
          TS = ObservationRows(i).Upper + .ZAlpha * PD
        Else
          ' When Upper is not positive, all three columns get the same large negative value in
          ' place of computed figures.
          PD = -1.7E+308
          TC = -1.7E+308
          TS = -1.7E+308
        End If
        ReportCells(4) = ListSamples.FormatScaledValue(ReportPrecision, PD, FormatStrings(9))
        ReportCells(5) = ListSamples.FormatScaledValue(ReportPrecision, TC, FormatStrings(9))
        ReportCells(6) = ListSamples.FormatScaledValue(ReportPrecision, TS, FormatStrings(9))
        ReportCells(7) = ListSamples.FormatNumberValue(ObservationRows(i).Kappa, FormatStrings(8))
        AutoReportModule.AppendValues(ReportCells(1), ReportStyle, ReportCells(2), ReportStyle, ReportCells(3), ReportStyle, ReportCells(4), ReportStyle, ReportCells(5), ReportStyle, ReportCells(6), ReportStyle, ReportCells(7), ReportStyle, ReportBuffer, "", 0)
      Next
    End With
    AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F) 'ending a Heading do loop
  End Sub

  Private Sub WriteResidualTable(ByRef D As GeoRegSumType, ByRef B As GeoSubModelType)
    If D.NumRows.Total > GlobalSettings.DefaultRowHeight _
        Then
      Exit Sub
    End If
    RowWriteCount = 0

    Dim r As Integer
    Dim Beta0, R0, Ba As Double
    Dim a() As Double
    Dim LogBa As Double

    With D
      ' R0 is e, which is about 2.718, and later serves as the cutoff on a log-probability.
      R0 = Exp(1.0#)
      Beta0 = B.Beta(0)
      ' Ba is the reciprocal of the first coefficient, and 1 when that coefficient is zero.
      If Beta0 = 0.0# Then
        Ba = 1.0#
      Else
        Ba = 1.0# / Beta0
      End If
      LogBa = SpecialFunctions.LogGamma(Ba)
      ReDim a(.NumECnts)
      Dim Tm1, Tm2, Tm3, ECnt As Double
      Dim Sum_a As Double
      Sum_a = SpecialFunctions.LogGamma(Ba)
      For r = 1 To .NumECnts
        ECnt = .ECnt(r)
        Tm1 = SpecialFunctions.LogGamma(ECnt + 1)
        Tm2 = SpecialFunctions.LogGamma(ECnt + Ba)
        ' a(r) is the log of the binomial coefficient Gamma(n+Ba) / (Gamma(n+1) Gamma(Ba)) for
        ' count n = ECnt(r). For example, with Ba 1 and n 0 it is 0.
        Tm3 = Tm2 - Tm1 - Sum_a
        a(r) = Tm3
      Next r

      Dim i As Integer

      Dim ExpProb As Double
      Dim CL As Double
      Dim E As Double
      Dim Lam As Double
      Dim aa As Double
      Dim CLMin, Tm4 As Double

      For i = 1 To .NumRows.Total        'for each area
        If i Mod 10 = 0 Then
          ChartHelpers.PollForCancel() 'allows the user to stop the program
        End If
        If RowWriteCount = 0 Then
          'Ready to print new heading
          ChartHelpers.PollForCancel() 'allows the user to stop the program
          'Heading
          Dim pp As String = StringTable.ReadString(1113495) & ListSamples.FormatNumberValue(.Exposure, FormatStrings(7))
          AutoReportModule.SetReportTitleOnly(pp, 0, ReportBuffer)

          ' At most five count columns are shown. The heading wording depends on whether there are
          ' one, two, or more counts.
          Dim NC As Integer = SpecialFunctions.IMin(.NumECnts, 5)
          Dim UpperHeading, LowerHeading As String
          Select Case NC
            Case 0
              UpperHeading = "" : LowerHeading = ""
            Case 1
              UpperHeading = StringTable.ReadString(1113548) : LowerHeading = StringTable.ReadString(1113581)
            Case 2
              UpperHeading = StringTable.ReadString(1113598) & CStr(NC) & StringTable.ReadString(1113625) : LowerHeading = StringTable.ReadString(946739) & CStr(NC) & StringTable.ReadString(1113660)
            Case Else
              UpperHeading = "" : LowerHeading = StringTable.ReadString(946739) & CStr(NC) & StringTable.ReadString(1113679)
          End Select
          AutoReportModule.Invoke("", 0, StringTable.ReadString(181901), 0, UpperHeading, 0, ReportBuffer)
          AutoReportModule.Invoke("", 0, StringTable.ReadString(659499), 0, LowerHeading, 0, ReportBuffer)
          ReDim ReportCells(5)
          ' Writes the first five counts as column titles. Cells past NumECnts stay empty.
          For j = 1 To 5
            If j <= .NumECnts Then
              ReportCells(j) = .ECnt(j)
            End If
          Next
          AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(971145), 0, ReportCells(1), 0, ReportCells(2), 0, ReportCells(3), 0, ReportCells(4), 0, ReportCells(5), 0, ReportBuffer)
        End If
        RowWriteCount += 1
        ReDim ReportCells(7)
        ReportCells(1) = ObservationRows(i).Level
        E = ObservationRows(i).Kappa
        ' A non-positive Kappa is replaced by 1 so the division cannot fail or flip sign.
        If E <= 0 Then E = 1
        ' For example, Upper 6, Kappa 3 and Exposure 2 give a rate of 4.
        Lam = ObservationRows(i).Upper / E * .Exposure
        ReportCells(2) = ListSamples.FormatScaledValue(ReportPrecision, Lam, FormatStrings(9))
        ' With a zero or negative rate, the row shows only its level and rate.
        If Lam > 0.0# Then
          aa = Log(Lam)
          For j = 1 To 5
            ExpProb = -1.7E+308
            If j <= .NumECnts Then
              ECnt = .ECnt(j)
              CL = a(j)
              If (Ba + Lam) > 0.0# Then
                Tm1 = Ba / (Ba + Lam)
                Tm2 = Lam / (Ba + Lam)
                If Tm1 > 0.0# And Tm2 > 0.0# Then
                  Tm3 = Ba * Log(Tm1)
                  Tm4 = ECnt * Log(Tm2)
                  ' The log-probability is Ba ln(Ba/(Ba+Lam)) + n ln(Lam/(Ba+Lam)) plus a(j). For
                  ' example, Ba 1, Lam 1 and n 0 give ln 0.5, so the probability is 0.5.
                  CLMin = Tm3 + Tm4
                  CLMin += a(j)
                  ' The cell is filled only when the log-probability is at most R0. Otherwise it
                  ' stays empty.
                  If CLMin <= R0 Then
                    ExpProb = Exp(CLMin)
                    ' Count column j lands in cell j+2, so the five counts fill cells 3 to 7.
                    ReportCells(j + 2) = ListSamples.FormatNumberValue(ExpProb, FormatStrings(5))
                  End If
                End If
              End If
            End If
          Next
        End If
        AutoReportModule.AppendValues(ReportCells(1), ReportStyle, ReportCells(2), ReportStyle, ReportCells(3), ReportStyle, ReportCells(4), ReportStyle, ReportCells(5), ReportStyle, ReportCells(6), ReportStyle, ReportCells(7), ReportStyle, ReportBuffer, "", 0)
      Next
    End With
    AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F) 'ending a Heading do loop

  End Sub

  'List of supporting subroutines
  Private Function ComputeSkewCorrection(ByVal a As Double, ByVal X As Double, ByVal y As Double) As Double

    Dim t1, t2, t3, T4 As Double
    Dim AnsincompleteGamma As Double
    AnsincompleteGamma = -1.7E+308
    ' A negative X returns the large negative value unchanged.
    If X < 0 Then
      Return AnsincompleteGamma
    End If
    ' Despite its name, Third holds two thirds, the power applied to each absolute term.
    Dim Third As Double = 2.0# / 3.0#
    t1 = Abs(1 + a * y) ^ Third
    t2 = Abs(1 + a * X) ^ Third
    t3 = Abs(y) ^ Third
    T4 = Abs(X) ^ Third

    ' When a is zero, the a-dependent term is dropped and the result is 3(|y|^(2/3) - |X|^(2/3)) /
    ' (2 |X|^(1/6)). For example, X 1 and y 8 give 9 / 2 = 4.5.
    If a = 0.0 Then
      Dim NN, dD As Double
      NN = 3 * (t3 - T4)
      dD = Abs(X)
      If dD > 0.0 Then dD = 2 * dD ^ (1.0# / 6.0#)
      If dD > 0.0 Then AnsincompleteGamma = NN / dD
    Else
      Dim NN, dD As Double
      NN = (3 / a) * (t1 - t2) + 3 * (t3 - T4)
      ' The denominator is 2 |aX² + X|^(1/6). When it is zero, the large negative value is
      ' returned.
      dD = Abs(a * X * X + X)
      If dD > 0.0 Then dD = 2 * dD ^ (1.0# / 6.0#)
      If dD > 0.0 Then AnsincompleteGamma = NN / dD
    End If
    Return AnsincompleteGamma
    End Function
  End Class
End Namespace
