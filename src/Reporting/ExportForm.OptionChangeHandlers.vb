' Copies the export dialog's option controls into the shared FileSettings object as the user
' changes them, with one handler per setting. Selection lists map their index to a fixed string
' from StringTable, numeric boxes parse their text with SpecialFunctions.ParseDouble and then
' CInt, and free-text boxes are trimmed or upper-cased. MapFormat separately translates a DataKind
' into the matching ProcessingOption.
Namespace Reporting
Partial Friend NotInheritable Class ExportForm
    Inherits Form

    ''' <summary>
    ''' Each of the three kinds maps to the option with the same name. Any other value falls through
    ''' the Select and returns the enum's default value, Nothing.
    ''' </summary>
    Public Function MapFormat(ByVal d As Values.DataKind) As Values.ProcessingOption
        Select Case d
            Case Values.DataKind.Primary
                Return Values.ProcessingOption.Primary
            Case Values.DataKind.Secondary
                Return Values.ProcessingOption.Secondary
            Case Values.DataKind.Tertiary
                Return Values.ProcessingOption.Tertiary
        End Select
    End Function


    ''' <summary>
    ''' Index 0 clears the indicator to an empty string, and indexes 1 to 4 read fixed strings. Any
    ''' other index, such as -1 when nothing is selected, leaves the previous indicator unchanged.
    ''' </summary>
    Private Sub OnMissingIndicatorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IndexComboBox.SelectedIndexChanged
        Select Case IndexComboBox.SelectedIndex
            Case 0
                FileSettings.MissingIndicator = ""
            Case 1
                FileSettings.MissingIndicator = StringTable.ReadString(50523)
            Case 2
                FileSettings.MissingIndicator = StringTable.ReadString(388165)
            Case 3
                FileSettings.MissingIndicator = StringTable.ReadString(201514)
            Case 4
                FileSettings.MissingIndicator = StringTable.ReadString(388180)
        End Select
    End Sub

    ''' <summary>
    ''' The text box is handled here as well, so typing in the Other box derives the delimiter
    ''' again.
    ''' </summary>
    Private Sub OnDelimiterChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondaryRadioButton.CheckedChanged, RbTab.CheckedChanged, PrimaryRadioButton.CheckedChanged, TertiaryRadioButton.CheckedChanged, RbOther.CheckedChanged, SearchTextBox.TextChanged

        ' The delimiter is reset first, so it keeps this value for non-delimited file types or
        ' when no button is checked.
        FileSettings.Delimiter = Values.PrimaryText

        If FileSettings.Type = Values._FileList.ASCII_Delimited Then

            ' The ElseIf chain means the first checked button wins, although the radio buttons
            ' normally allow only one.
            If SecondaryRadioButton.Checked Then
                FileSettings.Delimiter = StringTable.ReadString(37484)
            ElseIf RbTab.Checked Then
                FileSettings.Delimiter = StringTable.ReadString(279731)
            ElseIf PrimaryRadioButton.Checked Then
                FileSettings.Delimiter = StringTable.ReadString(50523)
            ElseIf TertiaryRadioButton.Checked Then
                FileSettings.Delimiter = StringTable.ReadString(78222)
            ElseIf RbOther.Checked Then
                ' Trim drops surrounding spaces, so text made only of spaces gives an empty
                ' delimiter.
                FileSettings.Delimiter = Trim(SearchTextBox.Text)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the missing indicator. Index 0 means no enclosing text, and an index outside
    ''' 0 to 2 keeps the old value.
    ''' </summary>
    Private Sub OnTextBetweenChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CategoryComboBox.SelectedIndexChanged
        Select Case (CategoryComboBox.SelectedIndex)
            Case 0
                FileSettings.TextBetween = ""
            Case 1
                FileSettings.TextBetween = StringTable.ReadString(388185)
            Case 2
                FileSettings.TextBetween = StringTable.ReadString(201028)
        End Select
    End Sub
    Private Sub OnExportVarNamesChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckExportVarNames.CheckedChanged
        FileSettings.ExportVarNames = CheckExportVarNames.Checked
    End Sub
    ''' <summary>
    ''' CInt rounds half to even, so a parsed 2.5 becomes 2 and 3.5 becomes 4. A value outside the
    ''' Integer range throws OverflowException.
    ''' </summary>
    Private Sub OnLinesPerObsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeventhComboBox.TextChanged
        Dim s As String = SeventhComboBox.Text
        FileSettings.LinesPerObs = CInt(SpecialFunctions.ParseDouble(s))
    End Sub
    Private Sub OnFixedFormatChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputTextBox.TextChanged
        Dim s As String = InputTextBox.Text
        ' The format text is stored upper-cased, so "f8.2" becomes "F8.2".
        FileSettings.FixedTextFileFormat = UCase(s)
    End Sub
    Private Sub OnNumEmptyAddOnVarsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondComboBox.TextChanged
        Dim s As String = SecondComboBox.Text
        ' Uses the same parse-then-CInt rounding as the lines-per-observation handler.
        FileSettings.NumEmptyAddOnVars = CInt(SpecialFunctions.ParseDouble(s))
    End Sub
    Private Sub OnTextFieldLengthChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstComboBox.TextChanged
        Dim s As String = FirstComboBox.Text
        ' Uses the same parse-then-CInt rounding, so a typed 10.5 stores 10.
        FileSettings.TextFieldLength = CInt(SpecialFunctions.ParseDouble(s))
    End Sub
    Private Sub OnExtraTextFieldsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FourthComboBox.TextChanged
        Dim s As String = FourthComboBox.Text
        ' The count goes through the same parse-and-round path.
        FileSettings.ExtraTextFields = CInt(SpecialFunctions.ParseDouble(s))
    End Sub
    Private Sub OnExtraTextFieldLengthChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThirdComboBox.TextChanged
        Dim s As String = ThirdComboBox.Text
        FileSettings.ExtraTextFieldLength = CInt(SpecialFunctions.ParseDouble(s))
    End Sub
    Private Sub OnMinTextFieldWidthChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SixthComboBox.TextChanged
        Dim s As String = SixthComboBox.Text
        ' The width is rounded the same way, so 7.5 stores 8.
        FileSettings.MinTextFieldWidth = CInt(SpecialFunctions.ParseDouble(s))
    End Sub
    Private Sub OnTableBaseNameChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FifthComboBox.TextChanged
       Dim s As String = FifthComboBox.Text
        ' The base name is stored without leading or trailing spaces.
        FileSettings.TableBaseName = Trim(s)
    End Sub

End Class
End Namespace
