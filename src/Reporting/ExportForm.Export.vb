' Lays out and runs a data export dialog whose panels and defaults depend on the chosen file type.
' LoadFileInfo clones the caller's file settings, computes the sheet selection and then calls
' Export unless loading is in progress. Export may show this form modally: Load sizes the layout,
' Shown copies control values into FileSettings, and FormClosing saves the fixed-width format.
' After the dialog, Export sizes every non-empty column from the sheet data and passes it to the
' writer for the file type. Results are reported through HasFailed and Cancelled, not exceptions.
#Region " INCLUDES"
Option Strict On
Option Explicit On

Imports FarPoint.Win.Spread
#End Region

Namespace Reporting
Partial Friend NotInheritable Class ExportForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Hides every optional panel, then each file type reveals only its panels and adds their
	''' heights to the form height.
	''' </summary>
	Private Sub UpdateLayoutForFileType(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim Factory As AppHost.FormFactory
		Dim GridForm As System.Windows.Forms.Form

		SidePanel.Visible = False
		ButtonPanel.Visible = False
		ToolbarPanel.Visible = False
		ContentPanel.Visible = False
		FooterPanel.Visible = False
		HeadingUnderlinePanel.Visible = False
		' The 110 pixels cover the fixed parts of the form outside MainPanel; each case below adds
		' to this base.
		Me.Height = 110 + MainPanel.Height

		Select Case FileSettings.Type
			Case Values._FileList.Access
				TopLabelPanel.LabelText = StringTable.ReadString(386467)
				SidePanel.Visible = True
				Me.Height = Me.Height + SidePanel.Height
			Case Values._FileList.RENLEVO_S0z
				TopLabelPanel.LabelText = StringTable.ReadString(386522)
				ContentPanel.Visible = True
				Me.Height = Me.Height + ContentPanel.Height
			Case Values._FileList.ASCII_Delimited
				TopLabelPanel.LabelText = StringTable.ReadString(386595)
				ButtonPanel.Visible = True
				HeadingUnderlinePanel.Visible = True
				FooterPanel.Visible = True
				CategoryComboBox.Visible = True
				Me.Height = Me.Height + ButtonPanel.Height + HeadingUnderlinePanel.Height + FooterPanel.Height
			Case Values._FileList.ASCII_CSV
				TopLabelPanel.LabelText = StringTable.ReadString(386658)
				FooterPanel.Visible = True
				CategoryComboBox.Visible = True
				FooterLabel.Left = -3
				DetailLabel.Left = -3
				IndexLabel.Left = -3
				CheckExportVarNames.Left = 0
				Me.Height = Me.Height + FooterPanel.Height
			Case Values._FileList.ASCII_Fixed
				TopLabelPanel.LabelText = StringTable.ReadString(386705)
				ToolbarPanel.Visible = True
				HeadingUnderlinePanel.Visible = True
				FooterPanel.Visible = True
				DetailLabel.Visible = False
				CategoryComboBox.Visible = False
				InputTextBox.Text = GlobalSettings.DefaultFontName
				ValueLabel.Text = StringTable.ReadString(386760)
				IndexLabel.Top = DetailLabel.Top
				SeventhComboBox.Top = CategoryComboBox.Top
				' FooterPanel is resized before its height is added, so the form grows by 107 for
				' this footer.
				FooterPanel.Height = 107
				Me.Height = Me.Height + ToolbarPanel.Height + HeadingUnderlinePanel.Height + FooterPanel.Height
				SeventhComboBox.SelectionLength = 0
		End Select

		' Styling and centring come after the resize, so the final height is used to centre the
		' form over the grid form.
		ImageFactory.ApplyFormStyle(Me, False)
		Factory = AppHost.Forms
		GridForm = Factory.GetGrdForm()
		ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, GridForm, Me)
		Factory.SetGrdForm(CType(GridForm, ZENDEZO.GrdFrm))
	End Sub

	''' <summary>
	''' Runs after Load, so the visible controls hold their initial values when they are copied into
	''' FileSettings below.
	''' </summary>
	Private Sub LoadDefaults(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
		If Values.PrimaryText = StringTable.ReadString(78222) Then
			TertiaryRadioButton.Checked = True
		Else
			SecondaryRadioButton.Checked = True
		End If

		IndexComboBox.SelectedIndex = 0
		CategoryComboBox.SelectedIndex = 0
		CheckExportVarNames.Checked = True

		' The delimiter comes from Values.PrimaryText, which also chose the radio button above;
		' the numeric combo boxes are parsed as doubles and truncated to integers.
		FileSettings.Delimiter = Values.PrimaryText
		FileSettings.MissingIndicator = ""
		FileSettings.TextBetween = ""
		FileSettings.ExportVarNames = True
		FileSettings.FixedTextFileFormat = UCase(InputTextBox.Text)
		FileSettings.NumEmptyAddOnVars = CInt(SpecialFunctions.ParseDouble(SecondComboBox.Text))
		FileSettings.TextFieldLength = CInt(SpecialFunctions.ParseDouble(FirstComboBox.Text))
		FileSettings.ExtraTextFields = CInt(SpecialFunctions.ParseDouble(FourthComboBox.Text))
		FileSettings.ExtraTextFieldLength = CInt(SpecialFunctions.ParseDouble(ThirdComboBox.Text))
		FileSettings.MinTextFieldWidth = CInt(SpecialFunctions.ParseDouble(SixthComboBox.Text))
		FileSettings.TableBaseName = Trim(FifthComboBox.Text)

		ImageFactory.ApplyControlStyle(Me)
		SecondaryButton.Focus()
	End Sub

	''' <summary>
	''' Only the fixed-width type stores its format, both in GlobalSettings and through
	''' ImageFactory.WriteValue.
	''' </summary>
	Private Sub SaveFixedFormat(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		If FileSettings.Type = Values._FileList.ASCII_Fixed Then
			GlobalSettings.DefaultFontName = FileSettings.FixedTextFileFormat
			ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(387238), StringTable.ReadString(387263), GlobalSettings.DefaultFontName, True)
		End If
	End Sub

	''' <summary>
	''' PrimaryButton closes with Cancel and SecondaryButton with OK, which is the result Export
	''' checks after ShowDialog.
	''' </summary>
	Private Sub OkCancelClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrimaryButton.Click, SecondaryButton.Click
		Select Case DirectCast(sender, System.Windows.Forms.Button).Name
			Case PrimaryButton.Name
				DialogResult = System.Windows.Forms.DialogResult.Cancel
				Close()
			Case SecondaryButton.Name
				DialogResult = System.Windows.Forms.DialogResult.OK
				Close()
		End Select
	End Sub

	''' <summary>
	''' Typing in SearchTextBox selects RbOther.
	''' </summary>
	Private Sub SelectTabRadio(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchTextBox.TextChanged
		RbOther.Checked = True
	End Sub

	Public Sub LoadFileInfo(ByVal newFileInfo As AppEnums.FileInfoType, ByVal DoSheet As Boolean)
		' Works on a clone, so dialog edits leave the caller's FileInfoType object as it was.
		FileSettings = CType(newFileInfo.Clone(), AppEnums.FileInfoType)
		ProcDataHelpers.SetStatusMessage(StringTable.ReadString(387298) & ListSamples.Quote(FileSettings.Name(3), False) & StringTable.ReadString(387319), True, True)
		ProcDataHelpers.ComputeSheetSelection(GlobalSettings.CurrentDataSetInfo, AppHost.Forms.GetGrdForm().Sheet, _isLoading)

		' While _isLoading is set, only the selection is computed and nothing is exported.
		If Not _isLoading Then Export(DoSheet)
	End Sub

	''' <summary>
	''' Builds one entry per non-empty column in _variables, indexed from 1 with entry 0 unused,
	''' then calls the writer for the file type.
	''' </summary>
	Private Sub Export(ByVal DoSheet As Boolean)
		Dim VarInfo As AppEnums.VarInfoType
		Dim Data As Values.ValueType

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		HasFailed = False
		Cancelled = False
		' Resets all per-run state so a failed or cancelled earlier run leaves no stale variables
		' behind.
		ReDim _variables(0)
		ReDim _valueLabelLists(0)
		_variableCount = 0
		RowCount = 0

		Dim VarNo As Integer
		Dim LL As Integer
		Dim Count As Integer
		Dim X As Object
		Dim J As Integer
		Dim I As Integer

		Try

			Select Case FileSettings.Type
				' Interactive runs (DoSheet False) show this form first; any result but OK marks
				' the run cancelled.
				Case Values._FileList.ASCII_Fixed, Values._FileList.ASCII_Delimited, Values._FileList.ASCII_CSV, Values._FileList.Access, Values._FileList.RENLEVO_S0z
					If Not DoSheet Then
						If ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
							Cancelled = True
							Exit Sub
						End If
					End If
			End Select

			RowCount = ProcDataHelpers.GetNonEmptyRowCount()
			_variableCount = CInt(GetNonEmptyColumnCount())

			' Fails only when rows and columns are both zero; a sheet with columns but no rows
			' still goes on to export.
			If (RowCount = 0) And (_variableCount = 0) Then
				If Not DoSheet Then
					MessageBox.Show(StringTable.ReadString(387350), StringTable.ReadString(387405), MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If

				HasFailed = True
				Exit Sub
			End If

			FileName = FileSettings.Name(0)
			' Entry J takes its column number from GlobalSettings.CurrentDataSetInfo.Order(J), so
			' the output follows that order.
			ReDim _variables(_variableCount)
			Data.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
			For J = 1 To _variableCount
				VarNo = GlobalSettings.CurrentDataSetInfo.Order(J)
				_variables(J).Sequence = VarNo
				ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, VarNo, VarInfo)
				_variables(J).Name2 = VarInfo.Name
				_variables(J).Caption = VarInfo.Label
				_variables(J).Tooltip = VarInfo.ValueLabel
				_variables(J).Style = MapFormat(VarInfo.DataType)
				' Level starts at 8 and grows to the longest value found, e.g. a 12-character
				' entry raises it to 12.
				_variables(J).Level = 8
				Data.VarNo = VarNo

				'Get Widest Column
				Count = 0
				LL = 0
				' Only rows that pass the range filter and are not missing are measured; sampling
				' stops after 1000 non-empty values.
				For I = 1 To RowCount
					If FilterEvaluator.IsRowAllowedByRangeFilter(I) Then
						Data.Row = I
						X = ProcDataHelpers.GetSheetValue(Data)

						If Not Data.IsMissing Then
							Select Case VarType(X)
								Case VariantType.String

									LL = Len(X)

									If LL > 0 Then
										' A single non-empty string value switches the column's
										' Style to Secondary, whatever MapFormat chose.
										_variables(J).Style = Values.ProcessingOption.Secondary
										If LL > _variables(J).Level Then _variables(J).Level = LL
										Count = Count + 1
										If Count >= 1000 Then Exit For
									End If

								Case Else
									LL = Len(CStr(X))

									If LL > 0 Then
										If LL > _variables(J).Level Then _variables(J).Level = LL
										Count = Count + 1
										If Count >= 1000 Then Exit For
									End If

							End Select
						End If
					End If
				Next
			Next

			' HasFailed was cleared at the start, so here it is normally still False.
			If Not HasFailed Then
				Select Case FileSettings.Type
					Case Values._FileList.ASCII_Fixed
						Call ExportFixedWidthFile()
					Case Values._FileList.ASCII_Delimited, Values._FileList.ASCII_CSV
						Call WriteTextFile()
					' Access and SAS_Transport are written in blocks of columns through
					' ExportInChunks.
					Case Values._FileList.Access, Values._FileList.SAS_Transport
						Call ExportInChunks()
					Case Values._FileList.RENLEVO_S0
						Call ExportValueLabels(FileName, True)
					Case Values._FileList.RENLEVO_S0z
						Call ExportValueLabels(FileName, False)
					Case Else
						' Other types write all columns at once as block 1.
						Call WriteRange(1, _variableCount, 1)
				End Select
			End If

		Catch ex As Exception
			HasFailed = True
		End Try
	End Sub

	''' <summary>
	''' Splits the columns into blocks of 255 and calls WriteRange once per block with its first and
	''' last column and the block number.
	''' </summary>
	Private Sub ExportInChunks()
		Const SegSize As Integer = 255
		Dim FinalOne As Integer
		Dim FirstOne As Integer
		Dim I As Integer

		' WeightValue holds the block count, e.g. 600 columns give ceiling(600 / 255) = 3.
		WeightValue = CInt(System.Math.Ceiling(_variableCount / SegSize))

		For I = 1 To WeightValue
			' For 600 columns the blocks start at 1, 256 and 511; the third block's end of 765
			' goes through MinMaxU together with _variableCount.
			FirstOne = SegSize * (I - 1) + 1
			FinalOne = SpecialFunctions.MinMaxU(_variableCount, FirstOne + SegSize - 1)
			Call WriteRange(FirstOne, FinalOne, I)
		Next I
	End Sub
End Class
End Namespace
