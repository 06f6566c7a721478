' Builds the header text for a box plot report page. One method writes the report title and a
' summary block (the hypothesized means and the data source) through AutoReportModule. The other
' fills the title lines on _heVarianceType.Ptt. Both poll for cancellation first and read the same
' shared fields, such as _leftNumberText, _rightNumberText and _heVarianceType.
Namespace Reporting
Partial Friend NotInheritable Class BoxPlotBuilder

    Private Sub FillSummaryPage()

        ChartHelpers.PollForCancel()
        Call AutoReportModule.SetReportTitleOnly(_labelNames(_pageIndex), 0, _heVarianceType)

        ' The summary joins the two tests' hypothesized values and the left and right number texts
        ' in a fixed order, each separated by a looked-up string.
        Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(993484), 0, Format$(_twoMeansTestA.Equal.HypoValue) & StringTable.ReadString(1399738) & _leftNumberText & StringTable.ReadString(1210901) & _rightNumberText & StringTable.ReadString(1396133) & Format$(_twoMeansTestB.Equal.HypoValue), 0, _heVarianceType, 3)
        ' Each Invoke call passes eight text arguments, each followed by 0, and then the target.
        ' This row leaves the first, fifth and sixth texts empty.
        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(822485), 0, _heVarianceType)
        Call AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825938), 0, _dataSourceName, 0, _heVarianceType)

    End Sub

    Private Sub FillPageTitle(ByRef index As Integer)

        ChartHelpers.PollForCancel()
        ' ***** Write out page title
        _heVarianceType.Ptt.Title = StringTable.ReadString(1400082)
        Dim factorIndex As Integer
        If _breakParameters.NumBreaks > 0 Then
            _heVarianceType.Ptt.Line1a = StringTable.ReadString(598301)
            _heVarianceType.Ptt.Line1b = _factorLabel
            If _breakParameters.NumVars = 1 Then
                _heVarianceType.Ptt.Line2a = StringTable.ReadString(608312)
            Else
                _heVarianceType.Ptt.Line2a = StringTable.ReadString(1399319)
            End If
            _heVarianceType.Ptt.Line2b = ""
            For factorIndex = 1 To _factors.GetUpperBound(0)
                ' The loop starts at 1, so element 0 of _factors is skipped. A separator follows a
                ' name only while factorIndex < NumVars: with NumVars = 3, names 1 and 2 get one
                ' and name 3 does not.
                _heVarianceType.Ptt.Line2b = _heVarianceType.Ptt.Line2b & Trim$(ProcDataHelpers.GetVarDisplayName(_factors(factorIndex), _outputColumn, 0)) & If(factorIndex < _breakParameters.NumVars, Values.PrimaryText & StringTable.ReadString(50523), "")
            Next factorIndex
            _heVarianceType.Ptt.Line3a = StringTable.ReadString(834020)
            _heVarianceType.Ptt.Line3b = StringTable.ReadString(37525) & _leftNumberText & StringTable.ReadString(1210901) & _rightNumberText & StringTable.ReadString(37224)
        Else
            _heVarianceType.Ptt.Line1a = StringTable.ReadString(1396595)
            _heVarianceType.Ptt.Line1b = _leftNumberText
            _heVarianceType.Ptt.Line2a = StringTable.ReadString(1396632)
            _heVarianceType.Ptt.Line2b = _rightNumberText
            _heVarianceType.Ptt.Line3a = StringTable.ReadString(834020)
            _heVarianceType.Ptt.Line3b = StringTable.ReadString(37525) & _leftNumberText & StringTable.ReadString(1210901) & _rightNumberText & StringTable.ReadString(37224)
        End If

    End Sub

End Class
End Namespace
