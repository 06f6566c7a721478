' Writes two tabular report sections onto the shared Cursor and defines the tab rulers they rely
' on. Each section resets ActiveCount, applies a ruler from Rulers, writes a title and a header
' row, then fills the class-level _rowValues array one row at a time for
' AutoReportModule.AppendValues. After the rows it adds bottom notes picked by numeric thresholds
' and closes with the same ApplyKeepTogetherLayout call. The sections only apply Rulers(8) and
' Rulers(12), whose tab stops are set in InitializeRulers.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder

#Region "Variable Declarations"
#End Region

    ''' <summary>
    ''' Reports Config.Height next to the product of the three Dimensions, then each dimension on
    ''' its own row. For example, dimensions 2, 3 and 4 give a product of 24, and with Config.Height
    ''' at 20 the overflow notes are added.
    ''' </summary>
    Private Sub WriteSectionTwelve()
        ActiveCount = 0

        AutoReportModule.ApplyRulerJustifications(Rulers(12), Cursor)
        AutoReportModule.SetReportTitleOnly(Labels(7), 0, Cursor)
        AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(1111601), 0, StringTable.ReadString(1111626), 0, Cursor)
        ' ReDim without Preserve discards the previous row. Index 0 is left unused, so elements 1
        ' to 3 hold the label and two values.
        ReDim _rowValues(3)
        _rowValues(1) = StringTable.ReadString(1111655)
        _rowValues(2) = Config.Height
        _rowValues(3) = Dimensions(1) * Dimensions(2) * Dimensions(3)
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, Cursor, "", 0)
        ' Each dimension row has two cells, a label and a single value, so the array is shrunk to
        ' two used elements.
        ReDim _rowValues(2)
        _rowValues(1) = FirstFactorName
        _rowValues(2) = Dimensions(1)
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, Cursor, "", 0)
        ReDim _rowValues(2)
        _rowValues(1) = SecondFactorName
        _rowValues(2) = Dimensions(2)
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, Cursor, "", 0)
        ReDim _rowValues(2)
        _rowValues(1) = StringTable.ReadString(472338)
        _rowValues(2) = Dimensions(3)
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, Cursor, "", 0)
        ' The footnote joins Labels(56) through Labels(60), each followed by the same separator
        ' string. After the loop, Hits holds 61.
        Dim footnote As String = ""
        ' The test is strictly greater than, so a product equal to Config.Height adds neither
        ' note.
        If Dimensions(1) * Dimensions(2) * Dimensions(3) > Config.Height Then
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(530886) + Labels(55), 0, Cursor, 3)
            For Hits = 56 To 60
                footnote += Labels(Hits) + StringTable.ReadString(50523)
            Next Hits
            AutoReportModule.AddBottomInfo1Parts(footnote, 0, Cursor, 3)
        End If
        ' Any nonzero OmitSecondFactor adds this second-area note, whether or not the overflow
        ' notes were written.
        If OmitSecondFactor <> 0 Then AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(1111680), 0, Cursor, 3)

        AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' Prints three columns derived from Shear, Torque and Moment. The first row holds the square
    ''' root of twice each value and the second row the plain square root. For example, Shear = 8
    ''' gives 4 and about 2.83. A ToleranceWidth ratio block and threshold notes follow.
    ''' </summary>
    Private Sub BuildReport2()
        ActiveCount = 0

        AutoReportModule.ApplyRulerJustifications(Rulers(8), Cursor)
        AutoReportModule.SetReportTitleOnly(Labels(4), 0, Cursor)
        ' The coverage text is 100 * (1 - SignificanceLevel), so a SignificanceLevel of 0.05 prints "95".
        AutoReportModule.Invoke("", 0, StringTable.ReadString(370220) + CStr(100.0# * (1.0# - SignificanceLevel)) + StringTable.ReadString(29421), 0, "", 0, StringTable.ReadString(370291) + CStr(100.0# * (1.0# - SignificanceLevel)) + StringTable.ReadString(29421), 0, Cursor)
        AutoReportModule.Invoke(Labels(11), 0, Labels(10), 0, Labels(13), 0, Labels(10), 0, Cursor)
        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(1111838)
        ' Doubling a number does not change its sign, so each test passes only for non-negative
        ' values. A negative input leaves its cell at the default value set by the ReDim.
        If Shear * 2.0# >= 0.0# Then
            _rowValues(2) = ListSamples.FormatNumberValue(System.Math.Sqrt(Shear + Shear), Names(2))
        End If
        If Torque * 2.0# >= 0.0# Then
            _rowValues(3) = ListSamples.FormatNumberValue(System.Math.Sqrt(System.Math.Abs(Torque + Torque)), Names(2))
        End If
        If Moment * 2.0# >= 0.0# Then
            _rowValues(4) = ListSamples.FormatNumberValue(System.Math.Sqrt(System.Math.Abs(Moment + Moment)), Names(2))
        End If
        ' Cells skipped by the sign tests are still passed, holding their default value after the
        ' ReDim.
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, Cursor, "", 0)
        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(1111877)
        If Shear >= 0.0# Then
            _rowValues(2) = ListSamples.FormatNumberValue(System.Math.Sqrt(Shear), Names(2))
        End If
        If Torque >= 0.0# Then
            _rowValues(3) = ListSamples.FormatNumberValue(System.Math.Sqrt(System.Math.Abs(Torque)), Names(2))
        End If
        If Moment >= 0.0# Then
            _rowValues(4) = ListSamples.FormatNumberValue(System.Math.Sqrt(System.Math.Abs(Moment)), Names(2))
        End If
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, Cursor, "", 0)
        ' ToleranceWidth must be positive to avoid dividing by zero. When it is not, both ratio rows and
        ' their notes are left out.
        If ToleranceWidth > 0.0# Then
            ReDim _rowValues(4)
            _rowValues(1) = StringTable.ReadString(1111920)
            ' This is 300 * root / ToleranceWidth. For example, MeasurementVarianceLower = 0.25 with ToleranceWidth = 10 gives
            ' 300 * 0.5 / 10 = 15.
            _rowValues(2) = ListSamples.FormatNumberValue(300.0# * System.Math.Sqrt(MeasurementVarianceLower) / ToleranceWidth, Names(2))
            _rowValues(3) = ListSamples.FormatNumberValue(300.0# * System.Math.Sqrt(MeasurementVariance) / ToleranceWidth, Names(2))
            _rowValues(4) = ListSamples.FormatNumberValue(300.0# * System.Math.Sqrt(MeasurementVarianceUpper) / ToleranceWidth, Names(2))
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, Cursor, "", 0)
            ReDim _rowValues(4)
            _rowValues(1) = StringTable.ReadString(1111955)
            ' Every value in this row is exactly twice the matching value in the 300 row.
            ' MeasurementVarianceLower = 0.25 with ToleranceWidth = 10 gives 30.
            _rowValues(2) = ListSamples.FormatNumberValue(600.0# * System.Math.Sqrt(MeasurementVarianceLower) / ToleranceWidth, Names(2))
            _rowValues(3) = ListSamples.FormatNumberValue(600.0# * System.Math.Sqrt(MeasurementVariance) / ToleranceWidth, Names(2))
            _rowValues(4) = ListSamples.FormatNumberValue(600.0# * System.Math.Sqrt(MeasurementVarianceUpper) / ToleranceWidth, Names(2))
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, Cursor, "", 0)
        End If
        ' This choice has no sign guard, and Abs keeps Sqrt defined when Shear is negative. The
        ' first note is chosen only when |2 * Shear| > 9, that is |Shear| > 4.5, so Shear = 4.5
        ' gives exactly 3 and takes the second note.
        If System.Math.Sqrt(System.Math.Abs(Shear + Shear)) > 3.0# Then
            AutoReportModule.AddBottomInfo1Parts(Labels(15) + Labels(16), 0, Cursor, 3)
        Else
            AutoReportModule.AddBottomInfo1Parts(Labels(18) + Labels(19), 0, Cursor, 3)
        End If
        If ToleranceWidth > 0.0# Then
            ' This test uses the MeasurementVarianceUpper figure at the 300 factor, not the 600 one.
            ' MeasurementVarianceUpper = 0.25 with ToleranceWidth = 6 gives exactly 25, which selects the first
            ' note.
            If 300.0# * System.Math.Sqrt(MeasurementVarianceUpper) / ToleranceWidth <= 25.0# Then
                AutoReportModule.AddBottomInfo1Parts(Labels(23) + Labels(25), 0, Cursor, 3)
            Else
                AutoReportModule.AddBottomInfo1Parts(Labels(31) + Labels(36), 0, Cursor, 3)
            End If
        End If

        AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' Each call gives a ruler, the number of tab stops used, seven positions and then seven
    ''' integer flags. Positions past the count are zero-filled.
    ''' </summary>
    Private Sub InitializeRulers()
        AutoReportModule.SetTabs(Rulers(1), 4, 0.5R, 2.5R, 4.5R, 6.0R, 0.0R, 0.0R, 0.0R, 0, 0, 0, 0, 0, 0, 0)
        AutoReportModule.SetTabs(Rulers(2), 4, 0.5R, 3.5R, 4.5R, 5.5R, 0.0R, 0.0R, 0.0R, 0, 0, 0, 0, 0, 0, 0)
        AutoReportModule.SetTabs(Rulers(3), 2, 0.5R, 4.0R, 0.0R, 0.0R, 0.0R, 0.0R, 0.0R, 0, 0, 0, 0, 0, 0, 0)
        AutoReportModule.SetTabs(Rulers(4), 7, 0.5R, 2.0R, 2.5R, 4.0R, 5.0R, 6.0R, 7.0R, 0, 0, 0, 0, 0, 0, 0)
        AutoReportModule.SetTabs(Rulers(5), 7, 0.5R, 1.75R, 3.25R, 3.5R, 4.5R, 5.5R, 7.0R, 0, 0, 1, 0, 0, 0, 1)
        AutoReportModule.SetTabs(Rulers(6), 7, 0.5R, 2.0R, 2.5R, 4.0R, 5.5R, 6.0R, 6.15R, 0, 0, 0, 0, 1, 0, 0)
        AutoReportModule.SetTabs(Rulers(7), 5, 0.5R, 2.0R, 3.25R, 4.5R, 4.75R, 0.0R, 0.0R, 0, 1, 1, 1, 0, 0, 0)
        ' This is the seven-stop ruler that BuildReport2 applies, with stops at 0.5 and then at
        ' each whole unit from 2 to 7.
        AutoReportModule.SetTabs(Rulers(8), 7, 0.5R, 2.0R, 3.0R, 4.0R, 5.0R, 6.0R, 7.0R, 0, 0, 0, 0, 0, 0, 0)
        ' Rulers(9) and Rulers(10) repeat the two-stop layout of Rulers(3).
        AutoReportModule.SetTabs(Rulers(9), 2, 0.5R, 4.0R, 0.0R, 0.0R, 0.0R, 0.0R, 0.0R, 0, 0, 0, 0, 0, 0, 0)
        AutoReportModule.SetTabs(Rulers(10), 2, 0.5R, 4.0R, 0.0R, 0.0R, 0.0R, 0.0R, 0.0R, 0, 0, 0, 0, 0, 0, 0)
        AutoReportModule.SetTabs(Rulers(11), 5, 0.5R, 2.0R, 3.0R, 4.0R, 5.0R, 0.0R, 0.0R, 0, 0, 0, 0, 0, 0, 0)
        ' This is the five-stop ruler that WriteSectionTwelve applies, with the flag set on its
        ' second and third stops.
        AutoReportModule.SetTabs(Rulers(12), 5, 0.5R, 2.0R, 3.5R, 4.0R, 5.0R, 0.0R, 0.0R, 0, 1, 1, 0, 0, 0, 0)
    End Sub

End Class
End Namespace
