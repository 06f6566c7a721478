' Drives a dialog for changing a variable's data type and format. On load it sizes itself, places
' itself right of the grid form, reads the active column's variable info, shows the current
' format, and sets up the radio and option controls. Picking a radio button refills ListBox2,
' restores that list's last selection and records the data kind. OK applies the type before
' closing, while Cancel only closes.
Imports Nevron.Presentation
Imports Nevron.Chart
Imports Nevron.Chart.WinForm


Imports System.Runtime.InteropServices


Namespace ZENDEZO
Partial Public NotInheritable Class DataTypeFormatFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnCancel As RenlevoControls.ButtonNC
    Friend WithEvents btnOk As RenlevoControls.ButtonNC
    Friend WithEvents panelTitle As RenlevoControls.PanelNC
    Friend WithEvents labelTitle As RenlevoControls.LabelNC
    Friend WithEvents listViewFormatDate As System.Windows.Forms.ListView
    Friend WithEvents btnVideo As RenlevoControls.ButtonOrange

    Private Sub OnFormLoad(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The flag stays False while the controls are filled and becomes True only once setup
        ' finishes.
        _isUpdating = False   'avoid events caused by form components

        'Set the background color.
        Me.BackColor = Reporting.GlobalSettings.ColorPalette.FormBackColor
        Me.Width = 585
        Me.Height = 730
        Reporting.ImageFactory.CenterForm(Me, False)

        btnVideo.Image = Reporting.ImageFactory.ScaleImage(btnVideo.Image, 1.0#, True)

        Dim formFactory As Reporting.AppHost.FormFactory = Reporting.AppHost.Forms
        Dim gridForm As Form = formFactory.GetGrdForm()
        ' The grid form is fetched, used as the alignment anchor, and then handed back to the
        ' factory.
        Reporting.ChartHelpers.AlignFormTo(Reporting.ChartHelpers.WindowTarget.RightOf, gridForm, Me)
        formFactory.SetGrdForm(CType(gridForm, GrdFrm))

        _selectedIndex = Reporting.ProcDataHelpers.GetActiveColumnNumber()


        ' _selectedIndex comes from the active column, so the variable info read here belongs to
        ' that column.
        Reporting.ProcDataHelpers.ReadVarInfoFromActiveSheet(Reporting.AppEnums.SettingKey.Minus1, _selectedIndex, _currentVarInfo)

        ' An empty format string is shown as "General" in the label.
        If _currentVarInfo.Format.Length = 0 Then
            formatWasLabel.Text = "General"
        Else
            formatWasLabel.Text = _currentVarInfo.Format
        End If

        SelectDataTypeRadio()

        headingUnderline2.LabelText = "Variable " & _selectedIndex & ":  " _
             & Reporting.ListSamples.Quote(Reporting.ChartHelpers.TruncateToDefaultLength(_currentVarInfo.Name, 10), False) & " will now be:"

        headingUnderline3.LabelText = "Variable " & _selectedIndex & ":  " _
         & Reporting.ListSamples.Quote(Reporting.ChartHelpers.TruncateToDefaultLength(_currentVarInfo.Name, 10), False) & " originally was:"


        InitializeOptionControls()

        _isUpdating = True

    End Sub

#Region " OK_Click  "

    Private Sub OnOkClick(d As Object, e As EventArgs) Handles btnOk.Click
        ' ApplyDataType runs before Close and Dispose, which is the only difference from Cancel.
        ApplyDataType()
        Me.Close()
        Me.Dispose()

    End Sub

#End Region

#Region " Cancel_Click "

    Private Sub OnCancelClick(d As Object, e As EventArgs) Handles btnCancel.Click
        'Release all resources used by this form.
        Me.Close()
        Me.Dispose()

    End Sub


#End Region

    Private Sub OnFormatRadioChecked(sender As System.Object, e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged
        ' CheckedChanged fires on both the radio losing its check and the one gaining it, so only
        ' the newly checked sender continues.
        If CType(sender, RadioButton).Checked = True Then

            If RadioButton3.Checked = True Then
                ' RadioButton3 maps to list 0 and Primary, RadioButton2 to 1 and Secondary, and
                ' RadioButton1 to 2 and Tertiary.
                PopulateListBox(0)
                ListBox2.SelectedIndex = _lastListIndices(0)
                _currentDataType = Reporting.Values.DataKind.Primary

            ElseIf RadioButton2.Checked = True Then
                PopulateListBox(1)
                ListBox2.SelectedIndex = _lastListIndices(1)
                _currentDataType = Reporting.Values.DataKind.Secondary

            ElseIf RadioButton1.Checked = True Then
                PopulateListBox(2)
                ListBox2.SelectedIndex = _lastListIndices(2)
                _currentDataType = Reporting.Values.DataKind.Tertiary

            End If


        End If

    End Sub

End Class

End Namespace
