' Writes two report tables for regression fits and computes a predicted value with one interval
' bound for a single fit. WriteFitTable orders the fits on 1 - R2 and writes a three-row header
' once. It then writes one row per fit, pairing each entry of IFit with the entry of I2Fit at the
' same index. WriteIterations lists one fit's iteration history when ShowIters is 1. ComputeRatios
' evaluates a ratio model with two parameter sets. The table writers reset the shared
' _headerWritten flag and _rowCells buffer before use, and each ends by applying the keep-together
' layout.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter2

#Region " Private procedures "
   Private Sub WriteFitTable(ByVal NFits As Integer, ByVal N2Fits As Integer, ByRef IFit() As RegressionModule.CFitType, ByRef I2Fit() As RegressionModule.CFitType)

      ' With no fits nothing is written, not even the section list, so the IFit(1) reads below
      ' always have a fit to use.
      If NFits = 0 Then Exit Sub

      Dim I As Integer
      Dim R2Inverse() As Double
      Dim Order() As Integer

      Dim StartNum As Integer = 144
      Dim StartType As Integer = 15
      AutoReportModule.WriteSectionList(StartNum, StartType, IFit(1).SectionCount, IFit(1).SectionList)
      ' Resetting the flag makes the header block below appear exactly once per call, before the
      ' first data row.
      _headerWritten = 0

      ReDim R2Inverse(NFits)
      ReDim Order(NFits)

      ' Index 0 of the arrays is left unused because fits are numbered from 1.
      For I = 1 To NFits
         R2Inverse(I) = 1 - IFit(I).R2
      Next I

      ' The sort is on 1 - R2 rather than on R2, so an ascending argsort puts the highest R2
      ' first; Order(JJ) then holds the fit index for output row JJ.
      ArraySorter.ArgSortDoubles(NFits, R2Inverse, Order)

      Dim JJ As Integer
      Dim Row As Integer
      Dim Hd As String
      Dim Hd2 As String
      Dim Title As String
      Dim Hd3 As String
      Dim Hd4 As String
      Dim Buffer() As Double
      Dim InputPath As Reporting2.RulerType

      For JJ = 1 To NFits
         If _headerWritten = 0 Then
            _headerWritten = 1
            Title = StringTable.ReadString(1106724)
            Hd2 = IFit(1).FPT.LabY

            AutoReportModule.SetReportTitleOnly(Title, 0, _hypothesisType)

            ' The ruler is set up only once, inside the header branch, and later rows reuse it.
            Dim DBuffer() As Double = {0.0, 0.5, 0.7, 2.0, 1.1, 0.4, 1.4, 1.1, 0.5, 0.5}
            Buffer = DBuffer
            AutoReportModule.ApplyTabPreset(5, Buffer, InputPath)

            AutoReportModule.ApplyRulerJustifications(InputPath, _hypothesisType)

            Hd = IFit(1).FPT.LabX
            Hd3 = StringTable.ReadString(1106612) & _errorText

            Call AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(941689), 0, StringTable.ReadString(941689), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(1106811), 0, _hypothesisType)
            Call AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(941689), 0, StringTable.ReadString(1106840), 0, StringTable.ReadString(1106861), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(1106878), 0, StringTable.ReadString(623702), 0, _hypothesisType)
            Call AutoReportModule.Invoke(StringTable.ReadString(831508), 0, StringTable.ReadString(1106840), 0, StringTable.ReadString(1106895), 0, StringTable.ReadString(1106916), 0, StringTable.ReadString(1106878), 0, StringTable.ReadString(1106933), 0, StringTable.ReadString(1106950), 0, _hypothesisType)
         End If

         ' The buffer is reallocated for each row, so no cell text carries over from the previous
         ' fit.
         ReDim _rowCells(9)
         Row = Order(JJ)
         Hd4 = IFit(Row).FPT.Mdl0
         ' Two substrings are removed from the model text and one is replaced, so the description
         ' fits the table cell.
         Hd4 = Replace(Hd4, StringTable.ReadString(1106979), "")
         Hd4 = Replace(Hd4, StringTable.ReadString(1106992), "")
         Hd4 = Replace(Hd4, StringTable.ReadString(393449), StringTable.ReadString(293499))
         _rowCells(1) = JJ.ToString
         _rowCells(2) = Hd4
         _rowCells(3) = ListSamples.FormatNumberValue(IFit(Row).R2, IFit(Row).FmtR2)
         ' The gain is measured against the fit at index N2Fits, not against the next row. For
         ' example, R2 0.95 against a reference of 0.90 prints 0.05.
         _rowCells(4) = ListSamples.FormatNumberValue(IFit(Row).R2 - IFit(N2Fits).R2, IFit(Row).FmtR2)
         ' The paired model comes from I2Fit at the same index as the IFit row. Its R2 is printed
         ' with IFit's R2 format so the columns match.
         Hd4 = I2Fit(Row).FPT.Mdl0
         Hd4 = Replace(Hd4, StringTable.ReadString(1106999), "")
         Hd4 = Replace(Hd4, StringTable.ReadString(1107012), "")
         Hd4 = Replace(Hd4, StringTable.ReadString(393449), StringTable.ReadString(293499))
         _rowCells(5) = Hd4
         _rowCells(6) = ListSamples.FormatNumberValue(I2Fit(Row).R2, IFit(Row).FmtR2)
         _rowCells(7) = ListSamples.FormatNumberValue(IFit(Row).SWilkProb, IFit(Row).FmtPr)
         If JJ = 1 Then
            ' Only the first data row passes the extra string from the string table; all later
            ' rows pass an empty string.
            AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, _hypothesisType, StringTable.ReadString(530886), 0)
         Else
            AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, _hypothesisType, "", 0)
         End If
      Next JJ

      ' The layout is applied after every row has been appended, so it covers the whole table
      ' block.
      AutoReportModule.ApplyKeepTogetherLayout(_hypothesisType, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

   End Sub

#End Region

#Region " Private Procedures "

   Private Sub WriteIterations(ByRef TF As RegressionModule.CFitType)

      '***************************************************************************
      '*  Prints out the detailed iteration report for the one variable fit.
      '***************************************************************************

      Dim J As Integer
      Dim IterNum As Integer
      Dim I As Integer


      '    Exit if desired
      If TF.ShowIters <> 1 Then Exit Sub

      ChartHelpers.PollForCancel()

      Dim Fmla As String = ""
      ' An Id other than 0 or 1 leaves the title empty.
      Select Case TF.Id
         Case 0
            Fmla = StringTable.ReadString(1107019)
         Case 1
            Fmla = StringTable.ReadString(1107106)
      End Select

      AutoReportModule.SetReportTitleOnly(Fmla, 0, _hypothesisType)

      '   Write first line of iteration listing.
      Dim SS(4) As String
      ' Parameter names beyond NumParms stay Nothing, which leaves those header columns blank.
      For J = 1 To 4
         If J <= TF.FPT.NumParms Then SS(J) = TF.BetaName(J)
      Next J

      _headerWritten = 0
      For IterNum = 1 To TF.NumIterLines

         ' Only lines whose Iteration2 is 0 become table rows. The header is written lazily before
         ' the first such row, so a history with no data rows has no column headings.
         If (TF.Iter(IterNum).Iteration2 = 0) Then
            If _headerWritten = 0 Then
               Call AutoReportModule.Invoke(StringTable.ReadString(834550), 0, StringTable.ReadString(838371), 0, "", 0, _hypothesisType)
               Call AutoReportModule.Invoke(StringTable.ReadString(132686), 0, StringTable.ReadString(838411), 0, StringTable.ReadString(838411), 0, SS(1), 0, SS(2), 0, SS(3), 0, SS(4), 0, _hypothesisType)
               _headerWritten = 1
            End If

            'Copy the 4 parameters of this line to a compact array.
            Dim Parm() As Double = {-1.7E+308, -1.7E+308, -1.7E+308, -1.7E+308, -1.7E+308}
            For I = 1 To SpecialFunctions.CountCombinations(TF.FPT.NumParms, 4)
               Parm(I) = TF.Iter(IterNum).Values(I)
            Next I

            ReDim _rowCells(7)

            _rowCells(1) = TF.Iter(IterNum).Step.ToString
            _rowCells(2) = ListSamples.FormatNumberValue(TF.Iter(IterNum).Lambda3, TF.FmtSS)
            _rowCells(3) = ListSamples.FormatNumberValue(TF.Iter(IterNum).Error, TF.FmtLm)
            _rowCells(4) = ListSamples.FormatNumberValue(Parm(1), TF.FmtB)
            _rowCells(5) = ListSamples.FormatNumberValue(Parm(2), TF.FmtB)
            _rowCells(6) = ListSamples.FormatNumberValue(Parm(3), TF.FmtB)
            _rowCells(7) = ListSamples.FormatNumberValue(Parm(4), TF.FmtB)

            Call AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, _hypothesisType, "", 0)

         ElseIf (Len(TF.Iter(IterNum).Label) > 1) Then

            ' Non-data lines are written as bottom notes only if their label is longer than one
            ' character. Other lines are skipped.
            Call AutoReportModule.AddBottomInfo1Parts(TF.Iter(IterNum).Label, 0, _hypothesisType, 0)

         End If

      Next IterNum

      AutoReportModule.ApplyKeepTogetherLayout(_hypothesisType, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

   End Sub

   Private Sub ComputeRatios(ByVal Xi As Double, ByVal Pcen As Double, ByRef TF As RegressionModule.CFitType, ByRef YiL As Double, ByRef Yi As Double, ByRef SY As Double)
      '***************************************************************************
      '* Calculates prediction values.
      '*
      '* Yi        Predicted value of Y
      '***************************************************************************

      Dim Pc As Double

      Dim BigSinner As Integer
      Dim SinnerPA As Double
      Dim About As Double
      Dim XiRaw As Double
      Dim J As Integer
      Dim Row As Integer

      ' All outputs start as the sentinel, so every early exit below returns them unset.
      Yi = -1.7E+308
      YiL = -1.7E+308
      SY = -1.7E+308

      SinnerPA = TF.FPT.Beta(1)
      About = 1.0
      BigSinner = 0
      ' Terms whose Row is at most InnNumerLimit add to the numerator, which starts at Beta(1).
      ' The rest add to the denominator, which starts at 1. For example, with Beta(1)=2, a
      ' numerator term 1*3 and a denominator term 0.5*2, Yi = 5/2 = 2.5.
      For J = 2 To TF.FPT.NumParms
         Row = TF.FPT.Model1(J - 1)
         XiRaw = CurveModels.TransformValue(TF.FPT.Inn(Row), Xi, TF.FPT.Add(Row), TF.FPT.Mult(Row))
         ' A term that fails to transform sets the flag but the loop still runs to the end. The
         ' exit afterwards discards the whole result.
         If XiRaw = -1.7E+308 Then
            BigSinner = 1
         Else
            If Row <= TF.FPT.InnNumerLimit Then
               SinnerPA += XiRaw * TF.FPT.Beta(J)
            Else
               About += XiRaw * TF.FPT.Beta(J)
            End If
         End If
      Next J

      If BigSinner <> 0 Then Exit Sub

      '   Calculate Y Point
      If Not (Abs(About) > 0.0) Then Exit Sub
      Yi = SinnerPA / About

      '   Calculate Prediction Interval
      SY = -1.7E+308
      ' The same ratio evaluation is repeated with the FPTs parameter set, and its result is used
      ' as the spread SY.
      SinnerPA = TF.FPTs.Beta(1)
      Dim cAbout As Double = 1.0
      Dim cx As Integer = 0

      For J = 2 To TF.FPTs.NumParms
         Row = TF.FPTs.Model1(J - 1)
         XiRaw = CurveModels.TransformValue(TF.FPTs.Inn(Row), Xi, TF.FPTs.Add(Row), TF.FPTs.Mult(Row))
         If XiRaw = -1.7E+308 Then
            cx = 1
         Else
            If Row <= TF.FPTs.InnNumerLimit Then
               SinnerPA += XiRaw * TF.FPTs.Beta(J)
            Else
               cAbout += XiRaw * TF.FPTs.Beta(J)
            End If
         End If
      Next J

      If cx <> 0 Then Exit Sub

      If Abs(cAbout) > 0.0 Then
         SY = SinnerPA / cAbout
         ' Pcen is a percentage. For example, 95 gives 0.95, whose standard normal quantile is
         ' about 1.645, so YiL is the back-transform of Yi + 1.645*SY. Yi itself is returned
         ' without back-transformation.
         Pc = Pcen / 100.0
         Dim T1 As Double = DistributionFunctions.NormalQuantile(Pc)
         YiL = FitRoutines.BackTransformY(TF.FPT.YTransNo, Yi + T1 * SY)
      End If

   End Sub

#End Region

End Class
End Namespace
