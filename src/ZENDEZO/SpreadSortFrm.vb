' Dialog for choosing up to three sort variables from the grid's non-empty columns, each paired
' with an ascending radio button. On load it styles itself, centres over the grid form, gathers
' the controls into parallel arrays by sort level, fills every combo with a placeholder plus the
' column names, and preselects the grid's active column for the first level.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Public Class SpreadSortFrm

    ''' <summary>
    ''' Element i is the ascending radio for sort level i, matching _comboBoxes(i).
    ''' </summary>
    Friend _radioButtons() As RadioButton
    Friend _comboBoxes() As ComboBox

    Private Sub SpreadSortFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call ImageFactory.ApplyFormStyle(Me, False)

        Const nVars As Integer = 3
        Call AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, My.Forms.GrdFrm, Me)

        ReDim _radioButtons(nVars - 1)
        _radioButtons(0) = Var1AscendingRadio
        _radioButtons(1) = Var2AscendingRadio
        _radioButtons(2) = Var3AscendingRadio
        ReDim _comboBoxes(nVars - 1)
        _comboBoxes(0) = SortVar0ComboBox
        _comboBoxes(1) = SortVar1ComboBox
        _comboBoxes(2) = SortVar2ComboBox

        With My.Forms.GrdFrm
            Dim NumOfColumns As Integer = GetNonEmptyColumnCount()
            SortVar0ComboBox.Items.Clear()
            SortVar1ComboBox.Items.Clear()
            SortVar2ComboBox.Items.Clear()
            ' The placeholder occupies index 0 in each combo, so column names start at index 1.
            Dim n As Integer = SortVar0ComboBox.Items.Add(VariableText)
            n = SortVar1ComboBox.Items.Add(VariableText)
            n = SortVar2ComboBox.Items.Add(VariableText)
            Call AddItemsToComboBox(SortVar0ComboBox, GlobalSettings.ColumnNames, 1, NumOfColumns)
            Call AddItemsToComboBox(SortVar1ComboBox, GlobalSettings.ColumnNames, 1, NumOfColumns)
            Call AddItemsToComboBox(SortVar2ComboBox, GlobalSettings.ColumnNames, 1, NumOfColumns)

            Dim SelectedVar As Integer = .Sheet.ActiveColumnIndex
            ' Shifts past the placeholder; active column index 2 selects combo index 3. The clamps
            ' keep the index within 0 to NumOfColumns.
            SelectedVar += 1
            If SelectedVar < 0 Then
                SelectedVar = 0
            End If
            If SelectedVar > NumOfColumns Then
                SelectedVar = NumOfColumns
            End If
            SortVar0ComboBox.SelectedIndex = SelectedVar
            ' Lower levels start on the placeholder.
            SortVar1ComboBox.SelectedIndex = 0
            SortVar2ComboBox.SelectedIndex = 0
        End With

    End Sub

#Region " Standard Button Click Events "

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

End Class
End Namespace
