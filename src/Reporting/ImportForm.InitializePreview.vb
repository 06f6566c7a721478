
' On load, the form builds its layout and then branches on the source file type. For CSV,
' fixed-width and delimited text it resets the parsing settings, restores saved values, shows a
' file preview and then loads the data. Any other type loads its data first and then the sheet
' layout. When the form closes, it stores the fixed-width format, the encoding choice and the
' delimited-text value, so the next load can restore them.
Namespace Reporting
Partial Friend Class ImportForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label8 As RenlevoControls.LabelNC
    Friend WithEvents Label7 As RenlevoControls.LabelNC
    Friend WithEvents Label3 As RenlevoControls.LabelNC
    Friend WithEvents FixedWidthRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents DataPreviewPanel As RenlevoControls.PanelHeadingUnderlineTop

    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents PreviewSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents PreviewSheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents FixedUpdateButton As RenlevoControls.ButtonNC
    Friend WithEvents TablesUpdateButton As RenlevoControls.ButtonNC
    Friend WithEvents DataPreviewHeadingLabel As RenlevoControls.LabelNC
    Friend WithEvents LayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ImportInfoPanel As RenlevoControls.PanelNC
    Friend WithEvents ProgressPanel As RenlevoControls.PanelNC
    Friend WithEvents ImportProgressLabel As RenlevoControls.LabelNC
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents HideNonImportColumnsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents DoNotImportSelectionButton As RenlevoControls.ButtonNC
    Friend WithEvents SelectAllColumnsButton As RenlevoControls.ButtonNC
    Friend WithEvents ImportSelectionButton As RenlevoControls.ButtonNC
    Friend WithEvents DataPreviewNotesLabel As RenlevoControls.LabelNC
    Friend WithEvents DataPreviewHeadingPanel As RenlevoControls.PanelNC
    Friend WithEvents EncodingPanel As RenlevoControls.PanelNC
    Friend WithEvents EncodingComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents EncodingErrorsLabel As RenlevoControls.LabelNC
    Friend WithEvents ExtraLabel As RenlevoControls.LabelNC

    ''' <summary>
    ''' _isPreviewReady is set only as the last step, so it stays false while the layout, preview
    ''' and data are loading.
    ''' </summary>
    Private Sub InitializePreview(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load


        InitializeLayout()

        Select Case SourceFile.Type

            Case Values._FileList.ASCII_CSV, Values._FileList.ASCII_Fixed, Values._FileList.ASCII_Delimited

                ' These three text types start from the same settings on every load: VarNamesRow
                ' 0, LinesPerObs 1 and Delimiter Values.PrimaryText.
                SourceFile.VarNamesRow = 0


                SourceFile.LinesPerObs = 1


                SourceFile.Delimiter = Values.PrimaryText
                ' The fixed-width format comes from GlobalSettings.DefaultSheetName, which
                ' SaveImportSettings updates when a fixed-width import closes.
                SourceFile.FixedTextFileFormat = GlobalSettings.DefaultSheetName

                ' This reads the same section and key that SaveImportSettings writes for delimited
                ' sources. It runs for all three text types, but only a delimited import saves the
                ' value.
                ValueTextBox.Text = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(387238), StringTable.ReadString(386340), "", 500)
                ' Text sources show the file preview before loading the data. Other types load the
                ' data first and then call LoadSheetLayout.
                LoadFilePreview()

                LoadImportedData()
            Case Else

                LoadImportedData()

                LoadSheetLayout(False)
        End Select

        ImageFactory.SetFormAttributes(Me, False)

        ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, My.Forms.GrdFrm, Me)

        _isPreviewReady = True
    End Sub

    ''' <summary>
    ''' Shown fires after the Load handler has finished, so controls are resized once they hold
    ''' their data.
    ''' </summary>
    Private Sub ApplyFormStyling(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        ImageFactory.ResizeAllControls(Me)

    End Sub

    Private Sub SaveImportSettings(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing



        If SourceFile.Type = Values._FileList.ASCII_Fixed Then

            ' The global is updated before it is written out, so the in-memory copy and the stored
            ' copy hold the same format.
            GlobalSettings.DefaultSheetName = SourceFile.FixedTextFileFormat

            ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(387238), StringTable.ReadString(434183), GlobalSettings.DefaultSheetName, True)
        End If


        If SourceFile.NeedsEncoding Then

            ' The encoding combo's selected index is kept as DefaultRowCount and stored as text
            ' through CStr, so index 2 is stored as "2".
            GlobalSettings.DefaultRowCount = EncodingComboBox.SelectedIndex

            ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(387238), StringTable.ReadString(434218), CStr(GlobalSettings.DefaultRowCount), True)
        End If

        If (SourceFile.Type = Values._FileList.ASCII_Delimited) Then
            ' The text box value is saved under the key that InitializePreview reads back into
            ' ValueTextBox.
            ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(387238), StringTable.ReadString(386340), ValueTextBox.Text, True)
        End If

    End Sub

End Class
End Namespace
