' Runs a repeated search that picks one variable per pass, eliminates a pivot for it and tracks
' how many steps succeed, then formats report blocks through AutoReportModule. RunSearch drives
' the loop, calling RunAnalysis and then AdvanceVariable, which sets WriteDetail and
' SelectedSection for EliminatePivot to use. DetailLevel is shared state: the loop increments it
' and BuildReport2 writes it into the mode 1 title. ReportMode picks between two report layouts.
Namespace Reporting
    Partial Friend NotInheritable Class BeliefPropagator

#Region "Update"

        ''' <summary>
        ''' Loops until _itemCount leaves 0. That happens when no variable is found, when
        ''' EliminatePivot leaves _plotLegendHeight nonzero, or when DetailLevel reaches
        ''' _footerFontStyle.
        ''' </summary>
        Private Sub RunSearch()
            _itemCount = 0
            HeaderWritten = 0

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messages(86))
            Do
                _plotGridCount = 0
                RunAnalysis()
                AdvanceVariable()
                ' A WriteDetail of 0 means AdvanceVariable found no candidate in either source, so
                ' the search stops without a pivot step.
                If WriteDetail > 0 Then
                    Call EliminatePivot()
                    ' DetailLevel counts only steps that leave _plotLegendHeight at 0. A nonzero
                    ' value ends the loop without counting that step.
                    If _plotLegendHeight <> 0 Then
                        _itemCount = -1
                    Else
                        DetailLevel = DetailLevel + 1
                    End If
                Else
                    _itemCount = -1
                End If
                If DetailLevel >= _footerFontStyle Then
                    _itemCount = -1
                End If

                ' Mode 1 applies the layout after every pass. Mode 0 applies it once after the
                ' loop. Any other mode never applies it.
                If ReportMode = 1 Then
                    AutoReportModule.ApplyKeepTogetherLayout(ExchangerType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
                End If
            Loop While _itemCount = 0

            If ReportMode = 0 Then
                Call AutoReportModule.ApplyKeepTogetherLayout(ExchangerType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
            End If
        End Sub

#End Region

#Region "Setup"

#Region "Variable / Factor Search"

        ''' <summary>
        ''' Alternates between BestVariableNo and BestSection on successive calls, using _tableIndex
        ''' to flip sources. For example, with _tableIndex 1 and both values 0: WriteDetail becomes
        ''' 0, _tableIndex becomes 2 and _sectionIndex becomes 1. The next pass sets _tableIndex to
        ''' 1, finds BestSection 0 and exits.
        ''' </summary>
        Private Sub AdvanceVariable()
            Do
                If _tableIndex = 1 Then
                    If BestVariableNo > 0 Then
                        WriteDetail = BestVariableNo
                        _tableIndex = 2
                        _sectionIndex = 0
                        Exit Do
                    End If
                    WriteDetail = 0
                    _tableIndex = 2
                    _sectionIndex = 1
                Else
                    _tableIndex = 1
                    If BestSection > 0 Then
                        WriteDetail = BestSection
                        _sectionIndex = 0
                        Exit Do
                    End If
                    ' A nonzero _sectionIndex records that the other source was already tried with
                    ' no result, so the loop ends instead of cycling forever.
                    If _sectionIndex <> 0 Then
                        Exit Do
                    End If
                    _sectionIndex = 1
                End If
            Loop

            ' Maps the chosen variable number to its factor position. If no factor matches,
            ' SelectedSection keeps its previous value.
            For SectionIndex = 1 To SectionCount
                If WriteDetail = Factors(SectionIndex).Var.VarNo Then
                    SelectedSection = SectionIndex
                    Exit For
                End If
            Next
        End Sub

#End Region

#End Region

#Region "Tests"

        ''' <summary>
        ''' Mode 1 builds a title that ends in DetailLevel, two six-column header rows and ruler set
        ''' 8. Any other mode builds seven-column rows and uses ruler set 2.
        ''' </summary>
        Private Sub BuildReport2()
            If ReportMode = 1 Then
                Call AutoReportModule.SetReportTitleOnly(_messages(7) & StringTable.ReadString(1753) & _messages(8) & StringTable.ReadString(50523) & DetailLevel, 0, ExchangerType)
                Call AutoReportModule.Invoke("", 0, _messages(9), 0, _messages(10), 0, "", 0, _messages(110), 0, _messages(11), 0, ExchangerType)
                Call AutoReportModule.Invoke(_messages(12), 0, _messages(13), 0, _messages(14), 0, _messages(15), 0, _messages(111), 0, _messages(17), 0, ExchangerType)
                Call AutoReportModule.ApplyRulerJustifications(_rulers(8), ExchangerType)
            Else
                Call AutoReportModule.SetReportTitleOnly(_messages(18), 0, ExchangerType)
                Call AutoReportModule.Invoke("", 0, _messages(19), 0, _messages(9), 0, _messages(10), 0, "", 0, _messages(110), 0, _messages(20), 0, ExchangerType)
                Call AutoReportModule.Invoke(_messages(21), 0, _messages(22), 0, _messages(13), 0, _messages(14), 0, _messages(15), 0, _messages(111), 0, _messages(14), 0, ExchangerType)
                Call AutoReportModule.ApplyRulerJustifications(_rulers(2), ExchangerType)
            End If
        End Sub

#End Region

    End Class
End Namespace
