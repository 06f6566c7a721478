' Asks the user to pick between two quoted entries taken from a file info record, with a checkbox
' to make the pick permanent. The constructor fills the label placeholders and sizes the form. OK
' maps the checked radio to Yes or No and records any permanent pick in _selectedChoice, while
' Cancel returns Cancel.
Namespace Reporting
Partial Class FileChoiceDialog

    Private Const FILENAME_REPLACEMENT_STRING As String = "{filename}"
    Private Const YES_OR_NO_REPLACEMENT_STRING As String = "{choice}"

    Private REPLACE_YES As String
    Private REPLACE_NO As String
    ''' <summary>
    ''' 0 when the checkbox is unchecked, otherwise 1 for the first choice and 2 for the second.
    ''' </summary>
    Friend _selectedChoice As Integer

    Public Sub New(ByRef FileInfo As AppEnums.FileInfoType)
        InitializeComponent()
        REPLACE_YES = ListSamples.Quote(FileInfo.Name(3), False)
        REPLACE_NO = ListSamples.Quote(FileInfo.Name(6), False)

        ' The question and first choice get REPLACE_YES, while the second choice and checkbox get
        ' REPLACE_NO.
        QuestionLabel.Text = Replace(QuestionLabel.Text, FILENAME_REPLACEMENT_STRING, REPLACE_YES)
        FirstChoiceLabel.Text = Replace(FirstChoiceLabel.Text, FILENAME_REPLACEMENT_STRING, REPLACE_YES)
        SecondChoiceLabel.Text = Replace(SecondChoiceLabel.Text, FILENAME_REPLACEMENT_STRING, REPLACE_NO)

        AlwaysCheckBox.Text = Replace(AlwaysCheckBox.Text, FILENAME_REPLACEMENT_STRING, REPLACE_NO)

        Dim TEMP_WIDTH As Integer
        ImageFactory.SET_FORM_SIZE_EQUAL_TO_BTN_SIZE_YES_NO_CANCEL(Me, False)

        TEMP_WIDTH = SpecialFunctions.MeasureWidth(FirstChoiceLabel.Width, SecondChoiceLabel.Width) + FirstChoiceLabel.Left
        TEMP_WIDTH = SpecialFunctions.MeasureWidth(TEMP_WIDTH, QuestionLabel.Width + QuestionLabel.Left)
        TEMP_WIDTH = SpecialFunctions.MeasureWidth(TEMP_WIDTH, AlwaysCheckBox.Width + AlwaysCheckBox.Left)
        ' For example, padding 10+10, TEMP_WIDTH 300 and QuestionLabel.Left 12 give 20+300+30 =
        ' 350.
        Width = CInt(FormBackPanel.Padding.Left + FormBackPanel.Padding.Right + TEMP_WIDTH + (2.5 * QuestionLabel.Left))
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles OkBtn.Click
        ' If neither radio is checked, this handler leaves DialogResult unchanged.
        If FirstChoiceRadio.Checked Then
            DialogResult = System.Windows.Forms.DialogResult.Yes
        End If
        If SecondChoiceRadio.Checked Then
            DialogResult = System.Windows.Forms.DialogResult.No
        End If

        If AlwaysCheckBox.Checked Then
            _selectedChoice = If(FirstChoiceRadio.Checked, 1, 2)
        Else
            _selectedChoice = 0
        End If

        Close
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close
    End Sub

End Class
End Namespace
