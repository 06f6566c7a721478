' Lets the user edit a filter as one value per line. The caller sets _filterText before showing
' the form and reads it back after closing, once the closing handler has rebuilt it from the text
' box.
Namespace ZENDEZO
Public NotInheritable Class FilterAddValsFrm
    Friend _filterText As String
    Private first_time As Boolean
    Private Sub Me_FormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        FilterTextBox.Text = _filterText
        ' first_time makes StartUpForm run only on this instance's first load.
        If first_time = False Then Reporting.ImageFactory.StartUpForm(Me, False)
        first_time = True
    End Sub
    Private Sub Me_FormShown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim i_dummy As Boolean = FilterTextBox.Focus
    End Sub

    Private Sub Me_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        'reparse
        Dim out_str() As String
        Dim i As Integer
        Dim s As String = FilterTextBox.Text
        ReDim out_str(0)
        ' The loop reads out_str from index 1 up to the returned count.
        i = Reporting.SeriesModule.SplitByAnyChar(s, vbCrLf, out_str)
        _filterText = ""
        For k As Integer = 1 To i
            s = Trim(out_str(k))
            If s.Length > 0 Then
                ' One quote is stripped from each end, so a line "abc" becomes Quote("abc",
                ' False).
                If Strings.Left(s, 1) = ControlChars.Quote Then s = Strings.Right(s, s.Length - 1)
                If Strings.Right(s, 1) = ControlChars.Quote Then s = Strings.Left(s, s.Length - 1)
                _filterText = _filterText & Reporting.ListSamples.Quote(s, False) & Reporting.Values.PrimaryText
            End If
        Next k
        ' Every kept line adds a trailing PrimaryText, so the last one is dropped.
        If Strings.Right(_filterText, 1) = Reporting.Values.PrimaryText Then _filterText = Strings.Left(_filterText, _filterText.Length - 1)
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles OkButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
End Namespace
