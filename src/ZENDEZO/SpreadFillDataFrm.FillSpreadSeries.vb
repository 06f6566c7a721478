Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SpreadFillDataFrm
    Inherits System.Windows.Forms.Form

    Private Sub FillSpreadSeries()
        Try

            Dim OK As Boolean
            Dim J As Integer

            Dim V2 As Integer
            Dim TempTextFromList As Decimal
            Dim TokenString() As String
            Dim TokenCount As Integer
            Dim Level As Integer
            Dim ErrorVariables() As Integer
            Dim WarningMessage As String

            If (SecondRadioButton.Checked = True) Then
                _fillSettings.Statistic = AppEnums.FillKind.Count
                _fillSettings.Unit = NinthComboBox.Text
            ElseIf FirstRadioButton.Checked = True Then
                _fillSettings.Statistic = AppEnums.FillKind.Sum
                _fillSettings.Sum = SpecialFunctions.ToDouble2(SeventhComboBox.Text)
                _fillSettings.Mean = SpecialFunctions.ToDouble2(FourthComboBox.Text)


                ' The first item in this list means "no upper bound". The limit then becomes the
                ' extreme double on the same side as the mean's sign.
                If (EighthComboBox.Text = EighthComboBox.Items(0)) Then
                    Level = Math.Sign(_fillSettings.Mean)
                    If Math.Sign(_fillSettings.Mean) = -1 Then
                        _fillSettings.SumSquares = Double.MinValue
                    Else
                        _fillSettings.SumSquares = Double.MaxValue
                    End If

                Else
                    _fillSettings.SumSquares = SpecialFunctions.ToDouble2(EighthComboBox.Text)
                End If

            ElseIf (ThirdRadioButton.Checked = True) Then
                _fillSettings.Statistic = (AppEnums.FillKind.Mean)

                If (SeventhRadioButton.Checked = True) Then
                    _fillSettings.ListText = Trim(SecondComboBox.Text)
                ElseIf (EighthRadioButton.Checked = True) Then

                    Dim TempTextFromListStart As Double
                    Dim TempTextFromListStep As Double
                    Dim TempTextFromListStop As Double


                    TempTextFromListStart = SpecialFunctions.ToDouble2(TenthComboBox.Text)
                    TempTextFromListStop = SpecialFunctions.ToDouble2(EleventhComboBox.Text)
                    TempTextFromListStep = SpecialFunctions.ToDouble2(TwelfthComboBox.Text)

                    If TempTextFromListStep = 0 Then
                        MsgBox("step must not be 0")
                        Exit Sub
                    End If

                    TempTextFromList = TempTextFromListStart
                    _fillSettings.ListText = ""
                    If TempTextFromListStop > TempTextFromListStart Then
                        ' The step's typed sign is ignored and set by direction. For example,
                        ' start 1, stop 2, step -0.5 gives "1", "1.5", "2".
                        TempTextFromListStep = Math.Abs(TempTextFromListStep)
                        Do While (CDbl(TempTextFromList) <= TempTextFromListStop)
                            _fillSettings.ListText = _fillSettings.ListText + CStr(TempTextFromList) + vbLf
                            TempTextFromList = CDbl(TempTextFromList) + TempTextFromListStep
                        Loop
                    Else

                        ' When stop is not above start, the series counts down, so the step is
                        ' forced negative.
                        TempTextFromListStep = -Math.Abs(TempTextFromListStep)

                        Do While (CDbl(TempTextFromList) >= TempTextFromListStop)
                            _fillSettings.ListText = _fillSettings.ListText + CStr(TempTextFromList) + vbLf
                            TempTextFromList = CDbl(TempTextFromList) + TempTextFromListStep
                        Loop

                    End If


                    ' Drops the trailing line feed added after the last value. The loop always
                    ' runs at least once, because the start value already meets its own condition,
                    ' so the text is never empty here.
                    _fillSettings.ListText = Strings.Left(_fillSettings.ListText, _fillSettings.ListText.Length - 1)

                End If

            ElseIf (SecondRadio.Checked = True) Then
                If (FourthRadio.Checked = True) Then
                    _fillSettings.Statistic = AppEnums.FillKind.Minimum


                    _fillSettings.Step = SpecialFunctions.ToDouble2(FilterCombo.Text)
                    _fillSettings.Shift = SpecialFunctions.ToDouble2(RangeCombo.Text)

                    ' Exits before anything is applied, and before the version reset at the end.
                    If (_fillSettings.Shift < _fillSettings.Step) Then
                        MsgBox("n2 must be >= n1")
                        Exit Sub

                    End If

                Else
                    _fillSettings.Statistic = AppEnums.FillKind.Maximum

                    _fillSettings.Lower = SpecialFunctions.ToDouble2(MonthCombo.Text)
                    _fillSettings.Upper = SpecialFunctions.ToDouble2(YearCombo.Text)

                End If

                _fillSettings.IsValid = IncludeHeaders.Checked

            End If

            _fillSettings.Digits = SpecialFunctions.MeasureWidth(CInt(SpecialFunctions.ToDouble2(ThirdComboBox.Text)), 1)

            _fillSettings.Minimum = CInt(SpecialFunctions.ToDouble2(FirstComboBox.Text))

            ' The start row is clamped to at least 1.
            If _fillSettings.Minimum < 1 Then
                _fillSettings.Minimum = 1
            End If


            If (SixthRadioButton.Checked = True) Then
                If (IsNumeric(FifthComboBox.Text) = False) Then
                    ' A non-numeric end row means "fill to the last non-empty row". For example,
                    ' 10 filled rows from start row 3 gives Size 8.
                    _fillSettings.Size = AppHost.ActiveDataFactory.GetActiveForm().GetActiveSheet().NonEmptyRowCount - _fillSettings.Minimum + 1
                Else
                    _fillSettings.Size = CInt(SpecialFunctions.ToDouble2(FifthComboBox.Text) - _fillSettings.Minimum + 1)
                End If
            ElseIf FifthRadioButton.Checked = True Then
                _fillSettings.Size = CInt(SpecialFunctions.ToDouble2(SixthComboBox.Text))
            ElseIf NinthRadioButton.Checked = True Then
                TokenCount = SeriesModule.SplitByAnyChar(_fillSettings.ListText, vbLf, TokenString)
                _fillSettings.Size = CInt(TokenCount * _fillSettings.Digits * SpecialFunctions.ToDouble2(ColumnCombo.Text))

            ElseIf (FourthRadioButton.Checked = True) Then
                ' Counts steps from Sum to SumSquares, then multiplies by Digits. For example, Sum
                ' 1, SumSquares 10, Mean 2 gives floor(1 + 4.5) = 5, times Digits.
                _fillSettings.Size = CInt(Math.Floor(1 + Math.Abs((_fillSettings.SumSquares - _fillSettings.Sum) / _fillSettings.Mean)) * _fillSettings.Digits)
            End If

            ' Maximum is the inclusive last row. For example, start 3 and Size 8 give 10.
            _fillSettings.Maximum = _fillSettings.Minimum + _fillSettings.Size - 1


            SpecParser.ParseIndexList(0, SearchWatermarkBox.Text, GlobalSettings.FirstRowIndex, _fillSettings.Count, _fillSettings.Counts, False, "")


            ' Counts is read from index 1 to Count, so it is resized to make index Count valid.
            ReDim Preserve _fillSettings.Counts(_fillSettings.Count)

            If _fillSettings.Count > 0 Then
                ' This array is 1-based and sized for the case where every listed column is
                ' locked.
                ReDim ErrorVariables(_fillSettings.Count)
                For J = 1 To _fillSettings.Count
                    ' Counts holds 1-based column numbers, but Columns is zero-based.
                    If AppHost.ActiveDataFactory.GetActiveForm().GetActiveSheet().Columns(_fillSettings.Counts(J) - 1).Locked = True Then

                        V2 = V2 + 1
                        ErrorVariables(V2) = _fillSettings.Counts(J)
                    End If
                Next J

                ' The fill runs only when no target column is locked and Size is positive. Going
                ' through the UndoManager makes the whole fill a single undo step.
                If V2 = 0 Then
                    If _fillSettings.Size > 0 Then
                        Dim UA As New FillUndoAction(_fillSettings)
                        Dim UR As Boolean

                        UR = AppHost.ActiveDataFactory.GetActiveForm().GetSpread().UndoManager.PerformUndoAction(UA)

                    End If
                Else
                    If V2 = 1 Then
                        WarningMessage = GlobalSettings.ColumnNames(ErrorVariables(1)) + _
                        " is locked. Fill cancelled."

                    ElseIf V2 = 2 Then


                        WarningMessage = GlobalSettings.ColumnNames(ErrorVariables(1)) & _
                        " and " & GlobalSettings.ColumnNames(ErrorVariables(2)) + " are locked. Fill cancelled."

                    Else

                        ' With three or more locked columns, all but the last are comma-separated,
                        ' and the last is joined with " and ".
                        For J = 1 To V2 - 1

                            WarningMessage = WarningMessage + GlobalSettings.ColumnNames(ErrorVariables(J)) + ", "
                        Next J

                        WarningMessage = WarningMessage + " and " + GlobalSettings.ColumnNames(ErrorVariables(V2))
                        WarningMessage += " are locked. Fill cancelled."
                    End If

                    MsgBox(WarningMessage, MsgBoxStyle.OkOnly, "Message")

                    OK = SearchWatermarkBox.Focus()
                End If


            Else
                MsgBox("Variable Count is 0", , "Message")

                OK = SearchWatermarkBox.Focus()

            End If


            ' This reset runs on every path that reaches here, including the cancelled and
            ' empty-column cases.
            GlobalSettings.UpdateVersionMajor = 0
        Catch ex As Exception
            MsgBox(ex.Message, , "Message")
        End Try
    End Sub
End Class
End Namespace
