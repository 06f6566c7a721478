' Writes a report of the factor options to the output handle held by the class. It sets a title
' and a column header, then writes seven four-cell rows of factor name and setting, a formula row
' and a time-step row. When sweeps are enabled it adds two footer notes. It ends with the spacing
' and layout calls. Every row goes through the shared _rowValues array, which is overwritten
' before each append.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class FactorTableWriter

    ''' <summary>
    ''' Reads _options and _outputHandle and reuses _rowValues as scratch. Rows appear in the order
    ''' their AppendValues calls run.
    ''' </summary>
    Private Sub WriteReport()

        'Add title
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, _outputHandle)

        ' Sets the four column headings. Each heading string is paired with a zero, and the first
        ' and third headings use the same string.
        AutoReportModule.Invoke(StringTable.ReadString(822346), _
                                0, _
                                StringTable.ReadString(294197), _
                                0, _
                                StringTable.ReadString(822346), _
                                0, _
                                StringTable.ReadString(294819), _
                                0, _
                                _outputHandle)

        ''Print some information on each factor
        Dim firstFactor As String = "" 'First factor
        Dim secondFactor As String = "" 'Second factor

        ' Only Quantity 0 or 1 picks labels for the second and fourth rows. Any other value leaves
        ' both labels as empty strings, so those rows print a blank first cell.
        Select Case _options.Quantity
            Case Is = 0
                firstFactor = StringTable.ReadString(2942)
                secondFactor = StringTable.ReadString(2885)
            Case Is = 1
                firstFactor = StringTable.ReadString(1226822)
                secondFactor = StringTable.ReadString(1226843)
        End Select

        ' ReDim with no Preserve clears any earlier contents and gives indexes 0 to 9. Each row
        ' fills only indexes 1 to 4.
        ReDim _rowValues(9)
        _rowValues(1) = StringTable.ReadString(2962)
        ' Each factor row shows a label, the display name of one entry of _options.Factors
        ' (indexes 1 to 4 in turn), a setting label and an option value.
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_options.Factors(1), _options.Exponent, 0)
        _rowValues(3) = StringTable.ReadString(923314)
        _rowValues(4) = _options.Timeout

        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _outputHandle, "", 0)

        _rowValues(1) = firstFactor
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_options.Factors(2), _options.Exponent, 0)
        _rowValues(3) = StringTable.ReadString(923356)
        _rowValues(4) = _options.Limit

        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _outputHandle, "", 0)

        _rowValues(1) = StringTable.ReadString(2922)
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_options.Factors(3), _options.Exponent, 0)
        _rowValues(3) = StringTable.ReadString(1222516)
        _rowValues(4) = _options.Attempts

        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _outputHandle, "", 0)

        _rowValues(1) = secondFactor
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_options.Factors(4), _options.Exponent, 0)
        _rowValues(3) = StringTable.ReadString(1226864)
        _rowValues(4) = _options.Threshold

        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _outputHandle, "", 0)

        _rowValues(1) = StringTable.ReadString(834651)

        ' Sections is used directly as an index into Factors. With Sections = 3 the row names
        ' Factors(3). With zero or a negative value the row shows a fixed fallback string instead.
        If _options.Sections > 0 Then
            _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Sections), _options.Exponent, 0)
        Else
            _rowValues(2) = StringTable.ReadString(167297)
        End If

        _rowValues(3) = StringTable.ReadString(1222586)
        _rowValues(4) = _options.Retries

        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _outputHandle, "", 0)

        _rowValues(1) = StringTable.ReadString(85120)

        ' Periods follows the same pattern as Sections and uses the same fallback string.
        If _options.Periods > 0 Then
            _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
        Else
            _rowValues(2) = StringTable.ReadString(167297)
        End If

        _rowValues(3) = StringTable.ReadString(1150184)
        _rowValues(4) = _options.Precision

        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _outputHandle, "", 0)

        ' This row leaves the factor columns empty and carries only the Decimals setting.
        _rowValues(1) = ""
        _rowValues(2) = ""
        _rowValues(3) = StringTable.ReadString(1019114)
        _rowValues(4) = _options.Decimals

        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _outputHandle, "", 0)

        'Print formulas for Design
        _rowValues(1) = ""
        _rowValues(2) = ""
        _rowValues(3) = StringTable.ReadString(1226917) 'Formula
        ' This is the default formula text. It stays in place when Sweep is outside 0 to 5, and
        ' Sweep = 3 chooses the same string.
        _rowValues(4) = StringTable.ReadString(1226952)

        Select Case _options.Sweep
            Case Is = 0
                _rowValues(4) = StringTable.ReadString(1227055)
            Case Is = 1
                _rowValues(4) = StringTable.ReadString(1227132)
            Case Is = 2
                _rowValues(4) = StringTable.ReadString(1227171)
            Case Is = 3
                _rowValues(4) = StringTable.ReadString(1226952)
            Case Is = 4
                _rowValues(4) = StringTable.ReadString(1227262)
            Case Is = 5
                _rowValues(4) = StringTable.ReadString(1227373)
        End Select

        ' A fixed prefix goes in front of whichever formula text was chosen above.
        _rowValues(4) = StringTable.ReadString(979436) & _rowValues(4)

        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _outputHandle, "", 0)

        _rowValues(1) = ""
        _rowValues(2) = ""
        _rowValues(3) = StringTable.ReadString(1227442)
        _rowValues(4) = _options.Timestep

        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _outputHandle, "", 0)

        ' Footers are written only when Sweeps is nonzero. The first note adds Path when Attempts
        ' > 0 and Location when Threshold > 0, each wrapped in the same pair of strings. The
        ' second note adds only Location.
        If (_options.Sweeps <> 0) Then
            Dim note As String
            note = StringTable.ReadString(1227483)
            If _options.Attempts > 0 Then
                note = note & StringTable.ReadString(1222865) & _options.Path & StringTable.ReadString(37224)
            End If
            If _options.Threshold > 0 Then
                note = note & StringTable.ReadString(1222865) & _options.Location & StringTable.ReadString(37224)
            End If
            AutoReportModule.AddFooterText(StringTable.ReadString(1222896) & note, 0, _outputHandle, 0)

            note = StringTable.ReadString(1227673)
            If _options.Threshold > 0 Then
                note = note & StringTable.ReadString(1222865) & _options.Location & StringTable.ReadString(37224)
            End If
            AutoReportModule.AddFooterText(StringTable.ReadString(1227905) & note, 0, _outputHandle, 0)
        End If

        ' 9 / 3 uses floating-point division, so the spacing factor passed is 3.0.
        AutoReportModule.ScaleColumnSpacing(2, 9 / 3, _outputHandle)

        ' Layout is applied last, after all rows and footers are in place. The fractional
        ' arguments evaluate to 1.5 / 3 = 0.5 and 1.25 / 2.5 = 0.5.
        AutoReportModule.ApplyKeepTogetherLayout(_outputHandle, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                                           AutoReportModule.BlockKind.Default2, _
                                           ZENDEZO.Enums._Precision.Double, 1, 0.25, 1.5 / 3, 1, 0.5, 1.25 / 2.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub

End Class
End Namespace
