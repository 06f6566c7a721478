' Configures the scatter plot's axis, group and row-label settings and picks the factor unit,
' factor label and report title text from the analysis fields.
Option Strict Off
Option Explicit On
Namespace Reporting
    Partial Friend NotInheritable Class FactorReportBuilder

        Private Sub ApplyLayout()
            _firstScatPlotIn.PictureSizeFlag = 9

            _scatPlotMaker.HortAxisType = 0
            If _analysis.Sections = 0 Then 'unlikely, but must be covered
                ' A Sections value of 0 uses a fixed string-table entry instead of indexing
                ' Factors by Sections.
                _factorUnit = StringTable.ReadString(525881)
            Else
                _factorUnit = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Sections), _analysis.Exponent, 0)
            End If
            _factorLabel = _analysis.Keywords(_panelCount)

            _reportTitle = ""
            ' Group count is one more than Decimals, so Decimals 2 gives 3 groups.
            _scatPlotMaker.NumGroups = _analysis.Decimals + 1
            ' Only when Decimals exceeds 1 is the title taken from Factors(Periods); at 0 or 1 the
            ' fixed string is used.
            If _analysis.Decimals > 1 Then
                _reportTitle = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Periods), _analysis.Exponent, 0)
            Else
                _reportTitle = StringTable.ReadString(66319) 'non generic
            End If

            _scatPlotMaker.HortAxisTextType = 0
            _scatPlotMaker.RowLabelsActive = -2
            _scatPlotMaker.GroupsActive = 1
        End Sub
    End Class
End Namespace
