' Drives a Spread page-setup dialog. It fills four spin boxes from the active sheet's selection,
' builds a PrintInfo from the form to print at once, or writes the form into the shared _printInfo
' on Save. Header and footer text is picked from two combos. TranslateCBtoHeaderFooter maps each
' combo entry to a stored string, and any unmatched entry yields the ReadString(65200) sentinel,
' which enables a matching text box for free text. The combo and text-box handlers both rebuild
' _headerText and _footerText with the same ReadString(469351) prefix, so whichever event fires
' last wins.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SpreadPageSetupFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives the settings on Save. ApplyPrintSettings writes straight into this object and does
    ''' not replace it, so whoever opened the form reads the results from it after DialogResult.OK.
    ''' </summary>
    Friend _printInfo As PrintInfo
    ''' <summary>
    ''' Header string built by the combo and text-box handlers. Each handler replaces the whole
    ''' value, so it reflects only the most recent change.
    ''' </summary>
    Dim _headerText As String
    Dim _footerText As String

    ''' <summary>
    ''' Turns the sheet's current selection, or the active cell, into 1-based first and last
    ''' positions. For example, a selection starting at 0-based column 2 that spans 3 columns gives
    ''' MarginSpin 3 and CopiesSpin 5, since 2 + 1 = 3 and 2 + 3 = 5.
    ''' </summary>
    Private Sub CBPrintRegion_Entered(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles NextButton.Click
        Dim activeRange As CellRange

        activeRange = FormatParser.GetSelectionOrActiveCell(AppHost.ActiveDataFactory.GetActiveForm().GetActiveSheet(), 0)

        ' A count of -1 gives no usable column bounds, so both column spins are set to 0 instead
        ' of being computed from it.
        If (activeRange.ColumnCount <> -1) Then
            MarginSpin.Value = activeRange.Column + 1
            CopiesSpin.Value = activeRange.Column + activeRange.ColumnCount
        Else
            MarginSpin.Value = 0
            CopiesSpin.Value = 0
        End If
        ' Rows follow the same rule as columns. Row 0 with RowCount 4 gives EndPageSpin 1 and
        ' StartPageSpin 4, and a RowCount of -1 zeroes both.
        If (activeRange.RowCount <> -1) Then
            EndPageSpin.Value = activeRange.Row + 1
            StartPageSpin.Value = activeRange.Row + activeRange.RowCount
        Else
            EndPageSpin.Value = 0
            StartPageSpin.Value = 0
        End If
    End Sub


    ''' <summary>
    ''' Resets all four range spins to 0, the same value the selection handler uses when it has no
    ''' bounds.
    ''' </summary>
    Private Sub ClearText_Entered(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BackButton.Click
        MarginSpin.Value = 0
        EndPageSpin.Value = 0
        CopiesSpin.Value = 0
        StartPageSpin.Value = 0
    End Sub

    Private Sub visi_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles OkButton.Click, PrevPageButton.Click, HelpButton.Click, ResetButton.Click
        ' Starts from a fresh PrintInfo so printing never changes _printInfo. Defaults are applied
        ' first, and the form's values are applied after them so they override.
        Dim printInfo As New PrintInfo
        ProcDataHelpers.ApplyDefaultPrintSettings(printInfo)
        ApplyPrintSettings(printInfo)
        ' This handler and VisiPDF_Click do the same steps and differ only in this Boolean passed
        ' to PrintActiveSheet.
        ProcDataHelpers.PrintActiveSheet(printInfo, False)
    End Sub

    Private Sub VisiPDF_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles CancelButton.Click, PrintButton.Click, NextPageButton.Click, ApplyButton.Click
        Dim printInfo As New PrintInfo
        ProcDataHelpers.ApplyDefaultPrintSettings(printInfo)
        ApplyPrintSettings(printInfo)
        ProcDataHelpers.PrintActiveSheet(printInfo, True)
    End Sub

    Private Sub OK_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveButton.Click
        ' Unlike the print handlers, this applies the form to the shared _printInfo instead of a
        ' fresh object, and it sets OK before closing so the caller can tell Save from Cancel.
        ApplyPrintSettings(_printInfo)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton2.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps exactly one of the two radio buttons checked. Clicking the unchecked one checks it and
    ''' clears the other, while clicking the already-checked one changes nothing.
    ''' </summary>
    Private Sub optPaperOrientation_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles RadioButton4.Click
        If RadioButton4.Checked = False Then
            RadioButton4.Checked = True
            RadioButton3.Checked = False
        End If
    End Sub

    Private Sub optPaperOrientation_CheckedChanged1(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles RadioButton3.Click
        If RadioButton3.Checked = False Then
            RadioButton3.Checked = True
            RadioButton4.Checked = False
        End If
    End Sub

    Private Sub cmblefthf_CBSelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles PaperSizeCombo.SelectedIndexChanged
        Dim mlh As String
        ' SelectedItem is cast to String, so the combo items must be strings. An item that matches
        ' no table entry comes back as the ReadString(65200) sentinel.
        mlh = TranslateCBtoHeaderFooter(CType(PaperSizeCombo.SelectedItem, String))
        ' The sentinel marks a free-text choice. The text box is enabled and its current text
        ' becomes the header, and for any other choice the box is disabled and the mapped string
        ' is used.
        If mlh = StringTable.ReadString(65200) Then
            TextBox2.Enabled = True
            mlh = TextBox2.Text
        Else
            TextBox2.Enabled = False
        End If
        ' Every header value gets the same ReadString(469351) prefix, whether it comes from the
        ' combo or from the text box.
        _headerText = StringTable.ReadString(469351) & mlh

    End Sub

    Private Sub cmbrighthf_CBSelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles OrientationCombo.SelectedIndexChanged
        Dim mlh As String
        ' Footer counterpart of the header handler. It works with OrientationCombo and TextBox1 in
        ' the same way and writes _footerText.
        mlh = TranslateCBtoHeaderFooter(CType(OrientationCombo.SelectedItem, String))
        If mlh = StringTable.ReadString(65200) Then
            TextBox1.Enabled = True
            mlh = TextBox1.Text
        Else
            TextBox1.Enabled = False
        End If
        _footerText = StringTable.ReadString(469351) & mlh
    End Sub


    Private Sub lefthfcustom_Entered(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles TextBox2.TextChanged
        ' Fires on every text change, including changes made in code, and trims the text before
        ' storing it. Editing the box therefore overwrites whatever the combo handler last set.
        _headerText = StringTable.ReadString(469351) & Trim(TextBox2.Text)
    End Sub


    Private Sub righthfcustom_Entered(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles TextBox1.TextChanged
        ' Footer twin of the handler above. It trims TextBox1 and replaces _footerText.
        _footerText = StringTable.ReadString(469351) & Trim(TextBox1.Text)
    End Sub

    ''' <summary>
    ''' Maps a combo entry to the string stored for a header or footer. Select Case takes the first
    ''' match, so each entry must map one-to-one with its pair in TranslateHeaderFootertoCB for a
    ''' round trip to return the original entry.
    ''' </summary>
    Function TranslateCBtoHeaderFooter(ByVal S As String) As String

        Select Case S
            ' The first entry maps to an empty string, and the reverse function maps an empty
            ' string back to this same entry.
            Case StringTable.ReadString(466892)
                S = ""
            Case StringTable.ReadString(466905)
                S = StringTable.ReadString(469356)
            Case StringTable.ReadString(466918)
                S = StringTable.ReadString(469375)
            Case StringTable.ReadString(383152)
                S = StringTable.ReadString(469408)
            Case StringTable.ReadString(383161)
                S = StringTable.ReadString(469419)
            Case StringTable.ReadString(466941)
                S = StringTable.ReadString(469438)
            Case StringTable.ReadString(466982)
                S = StringTable.ReadString(469451)
            Case StringTable.ReadString(467021)
                S = StringTable.ReadString(469464)
            Case StringTable.ReadString(467046)
                S = StringTable.ReadString(469493)
            Case StringTable.ReadString(467085)
                S = StringTable.ReadString(469530)
            Case StringTable.ReadString(467120)
                S = StringTable.ReadString(469573)
            Case StringTable.ReadString(467169)
                S = StringTable.ReadString(469624)
            Case StringTable.ReadString(467194)
                S = StringTable.ReadString(469653)
            Case StringTable.ReadString(467229)
                S = StringTable.ReadString(469696)
            Case StringTable.ReadString(467268)
                S = StringTable.ReadString(469733)
            Case StringTable.ReadString(467317)
                S = StringTable.ReadString(469784)
            Case StringTable.ReadString(467374)
                S = StringTable.ReadString(469815)
            Case StringTable.ReadString(467441)
                S = StringTable.ReadString(469860)
            Case StringTable.ReadString(467494)
                S = StringTable.ReadString(469883)
            Case StringTable.ReadString(467797)
                S = StringTable.ReadString(469914)
            Case StringTable.ReadString(467866)
                S = StringTable.ReadString(469955)
            Case StringTable.ReadString(467949)
                S = StringTable.ReadString(470004)
            Case StringTable.ReadString(468028)
                S = StringTable.ReadString(470059)
            Case StringTable.ReadString(467561)
                S = StringTable.ReadString(470122)
            Case StringTable.ReadString(467616)
                S = StringTable.ReadString(470153)
            Case StringTable.ReadString(467681)
                S = StringTable.ReadString(470198)
            Case StringTable.ReadString(467732)
                S = StringTable.ReadString(470221)
            ' Any unmatched entry, including Nothing from an empty selection, falls through to the
            ' sentinel that the combo handlers test for.
            Case Else
                S = StringTable.ReadString(65200)
        End Select

        TranslateCBtoHeaderFooter = S
    End Function

    ''' <summary>
    ''' Inverse of TranslateCBtoHeaderFooter, used to pick the combo entry for a stored string. For
    ''' example, ReadString(469356) gives back ReadString(466905). Adding a case to one function
    ''' without the mirror case in the other breaks the round trip.
    ''' </summary>
    Function TranslateHeaderFootertoCB(ByVal S As String) As String

        Select Case S
            Case ""
                S = StringTable.ReadString(466892)
            Case StringTable.ReadString(469356)
                S = StringTable.ReadString(466905)
            Case StringTable.ReadString(469375)
                S = StringTable.ReadString(466918)
            Case StringTable.ReadString(469408)
                S = StringTable.ReadString(383152)
            Case StringTable.ReadString(469419)
                S = StringTable.ReadString(383161)
            Case StringTable.ReadString(469438)
                S = StringTable.ReadString(466941)
            Case StringTable.ReadString(469451)
                S = StringTable.ReadString(466982)
            Case StringTable.ReadString(469464)
                S = StringTable.ReadString(467021)
            Case StringTable.ReadString(469493)
                S = StringTable.ReadString(467046)
            Case StringTable.ReadString(469530)
                S = StringTable.ReadString(467085)
            Case StringTable.ReadString(469573)
                S = StringTable.ReadString(467120)
            Case StringTable.ReadString(469624)
                S = StringTable.ReadString(467169)
            Case StringTable.ReadString(469653)
                S = StringTable.ReadString(467194)
            Case StringTable.ReadString(469696)
                S = StringTable.ReadString(467229)
            Case StringTable.ReadString(469733)
                S = StringTable.ReadString(467268)
            Case StringTable.ReadString(469784)
                S = StringTable.ReadString(467317)
            Case StringTable.ReadString(469815)
                S = StringTable.ReadString(467374)
            Case StringTable.ReadString(469860)
                S = StringTable.ReadString(467441)
            Case StringTable.ReadString(469883)
                S = StringTable.ReadString(467494)
            Case StringTable.ReadString(469914)
                S = StringTable.ReadString(467797)
            Case StringTable.ReadString(469955)
                S = StringTable.ReadString(467866)
            Case StringTable.ReadString(470004)
                S = StringTable.ReadString(467949)
            Case StringTable.ReadString(470059)
                S = StringTable.ReadString(468028)
            Case StringTable.ReadString(470122)
                S = StringTable.ReadString(467561)
            Case StringTable.ReadString(470153)
                S = StringTable.ReadString(467616)
            Case StringTable.ReadString(470198)
                S = StringTable.ReadString(467681)
            Case StringTable.ReadString(470221)
                S = StringTable.ReadString(467732)
            ' A stored string with no matching entry yields the same sentinel as the forward
            ' function, not a combo entry.
            Case Else
                S = StringTable.ReadString(65200)
        End Select

        TranslateHeaderFootertoCB = S
    End Function



End Class
End Namespace
