' Fills the scatter chart settings and the formula and title text before a report is drawn, taking
' text from the string table or from factor display names, depending on the Sections and Decimals
' options.
Namespace Reporting
    Partial Friend NotInheritable Class ConfidenceLimitCalculator

        Private Sub ConfigureLayout()

            _scatterInputA.PictureSizeFlag = 9
            _scatterBuilder.HortAxisType = 0
            If _options.Sections = 0 Then
                _formulaText = StringTable.ReadString(525881)
            Else
                _formulaText = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Sections), _options.Exponent, 0)
            End If
            _factorNote = _options.Keywords(_objectCount)
            _reportTitle = ""
            ' The group count is Decimals plus one, so Decimals 2 gives 3 groups, and any Decimals
            ' above 1 takes the title from the factor at index Periods.
            _scatterBuilder.NumGroups = _options.Decimals + 1
            If _options.Decimals > 1 Then
                _reportTitle = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
            Else
                _reportTitle = StringTable.ReadString(66319)
            End If
            _scatterBuilder.HortAxisTextType = 0
            _scatterBuilder.RowLabelsActive = -2
            _scatterBuilder.GroupsActive = 1

        End Sub

    End Class
End Namespace
