' Fills the fill-data dialog's controls from the active sheet's selection and from stored per-form
' settings, but only when GlobalSettings.UpdateVersionMajor is 0. The row fields come from the
' selection or the active cell, and the column span is shown as column names. The remaining
' controls are restored through ImageFactory.ReadSetting, keyed by the form's Name, each with a
' string-table default. Stored integer or enum codes select one radio button from each group.
' Reads run in order inside one Try, so a failed conversion stops filling at that point.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SpreadFillDataFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Call before showing the form. Controls not reached keep their designer values.
    ''' </summary>
    Public Sub SetInitialState()
        Try

            If GlobalSettings.UpdateVersionMajor = 0 Then

                Dim r As FarPoint.Win.Spread.Model.CellRange


                r = FormatParser.GetSelectionOrActiveCell(AppHost.ActiveDataFactory.GetActiveForm().Sheet, 0)


                ' A single-row selection, or a range whose Row is -1 (whole columns), takes the
                ' default row fields instead of the selection's own rows.
                If r.Row = -1 Or r.RowCount = 1 Then
                    FirstComboBox.Text = StringTable.ReadString(28406)
                    FifthComboBox.Text = CStr(FifthComboBox.Items(0))
                    ' Rebuilds the range as whole columns over the same column span, so the later
                    ' steps treat the full columns.
                    r = New FarPoint.Win.Spread.Model.CellRange(-1, r.Column, -1, r.ColumnCount)
                    ' The count field is derived from the sheet's non-empty row count passed
                    ' through SpecialFunctions.MeasureWidth, not from the selection.
                    SixthComboBox.Text = CStr(SpecialFunctions.MeasureWidth(AppHost.ActiveDataFactory.GetActiveForm().Sheet.NonEmptyRowCount, 1))
                Else

                    ' Rows are 0-based in the range but shown 1-based. Example: Row 3 with
                    ' RowCount 6 gives start "4", end "9" and count "6".
                    FirstComboBox.Text = CStr(r.Row + 1)
                    FifthComboBox.Text = CStr(r.Row + r.RowCount)
                    SixthComboBox.Text = CStr(r.RowCount)
                End If

                FormatParser.NormalizeRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, r, False)

                ' ColumnNames is indexed by Column + 1. Example: Column 2 with ColumnCount 3 reads
                ' the names at 3 and 5, joined by the string-table separator.
                SearchWatermarkBox.Text = GlobalSettings.ColumnNames(r.Column + 1)
                If r.ColumnCount > 1 Then
                    SearchWatermarkBox.Text &= StringTable.ReadString(295317) & GlobalSettings.ColumnNames(r.Column + r.ColumnCount)
                End If

                Dim RoundType As AppEnums.FillKind
                ' The stored value defaults to "1" and is cast to FillKind. A value matching none
                ' of the four cases below leaves the group's radio buttons as they were.
                RoundType = CType(ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(461596), CStr(1), 500), AppEnums.FillKind)


                Select Case RoundType
                    Case AppEnums.FillKind.Count
                        SecondRadioButton.Checked = True
                    Case AppEnums.FillKind.Sum
                        FirstRadioButton.Checked = True
                    Case AppEnums.FillKind.Mean
                        ThirdRadioButton.Checked = True
                    Case AppEnums.FillKind.Variance
                        SecondRadio.Checked = True
                End Select


                NinthComboBox.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(460974), StringTable.ReadString(28406), 500)


                SeventhComboBox.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(459154), StringTable.ReadString(28406), 500)

                EighthComboBox.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(460901), StringTable.ReadString(460924), 500)

                FourthComboBox.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(459271), StringTable.ReadString(28406), 500)

                Dim DataType As Integer
                ' CInt throws on a non-numeric stored value. Control then jumps to Catch, so every
                ' control after this one keeps its designer value.
                DataType = CInt(ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(461613), StringTable.ReadString(5922), 500))


                Select Case DataType
                    Case 0
                        SeventhRadioButton.Checked = True
                    Case 1
                        EighthRadioButton.Checked = True
                End Select


                SecondComboBox.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(459239), StringTable.ReadString(459260), 500)

                TenthComboBox.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(460623), StringTable.ReadString(28406), 500)

                EleventhComboBox.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(460654), StringTable.ReadString(20647), 500)

                TwelfthComboBox.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(460681), StringTable.ReadString(28406), 500)

                Dim Missing2 As AppEnums.FillKind

                Missing2 = CType(ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(461638), StringTable.ReadString(5922), 500), AppEnums.FillKind)


                ' Only Minimum and Maximum are mapped here. Other FillKind values check neither
                ' radio button.
                Select Case Missing2
                    Case AppEnums.FillKind.Minimum
                        FourthRadio.Checked = True
                    Case AppEnums.FillKind.Maximum
                        ThirdRadio.Checked = True
                End Select


                FilterCombo.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(460483), StringTable.ReadString(5922), 500)

                RangeCombo.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(460510), StringTable.ReadString(28406), 500)

                MonthCombo.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(460192), StringTable.ReadString(5922), 500)

                YearCombo.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(460232), StringTable.ReadString(28406), 500)

                ' CBool needs a stored value that converts to Boolean. Otherwise the remaining
                ' reads are skipped.
                IncludeHeaders.Checked = CBool(ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(461659), StringTable.ReadString(5922), 500))

                ThirdComboBox.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(459127), StringTable.ReadString(28406), 500)

                Dim cal2 As Integer
                cal2 = CInt(ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(461696), StringTable.ReadString(28406), 500))
                ' Codes 0 to 3 each check one of four radio buttons. Any other code checks none of
                ' them.
                Select Case cal2
                    Case 0
                        FifthRadioButton.Checked = True
                    Case 1
                        SixthRadioButton.Checked = True
                    Case 2
                        NinthRadioButton.Checked = True
                    Case 3
                        FourthRadioButton.Checked = True
                End Select

                ' This is the last setting read, so it is set only if every conversion above
                ' succeeded.
                ColumnCombo.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Default, Me.Name, StringTable.ReadString(459712), StringTable.ReadString(28406), 500)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
