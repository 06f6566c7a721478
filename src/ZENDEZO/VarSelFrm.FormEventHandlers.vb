' Event handlers for a selection form: load, shown, closing and resize, three buttons, and owner
' drawing of SelectionListBox. Load resets the flags and can fill SuffixTexts. Shown fills the
' lists, preselects items and scrolls the spreadsheet. The DrawItem handler draws each item with
' an icon, text and suffix, and also keeps the SelectionSheet column selection matched to the list
' selection. Closing calls BuildResult only when DialogResult is OK, then saves values through
' ImageFactory.WriteSetting; IsInitialized and IsUpdating decide which keys are written. The
' buttons set DialogResult before calling Close so that FormClosing can read it.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class VarSelFrm
	Inherits System.Windows.Forms.Form

	Friend WithEvents SearchMenuItem As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents MainMenu As System.Windows.Forms.MenuStrip
	Friend WithEvents ApplyMenuItem As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents SelectButton As RenlevoControls.ButtonNC

	''' <summary>
	''' Runs on Load. When the filter option matches, SuffixTexts is filled from 1 to ColumnTotal;
	''' DrawPrimaryListItem reads it as SuffixTexts(index + 1), so slot 1 belongs to column 0.
	''' </summary>
	Private Sub FillValueArray(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		_isAddingVars = False
		_isPreviewOpen = True
		If _filterOptions = AppEnums.SettingKey.Nine Then

			Dim i As Integer
			For i = 1 To ColumnTotal
				SuffixTexts(i) = GetValueText(i)
			Next i
		End If
	End Sub


	Private Sub OnFormShown2(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Shown
		' Refresh and DoEvents let the form paint before PopulateLists runs.
		Call Refresh()
		System.Windows.Forms.Application.DoEvents()

		PopulateLists()

		Call SetVarListBoxViewState(GlobalSettings.UseThousandSeparator, _canRedo, _canUndo, _isFiltering)
		' When not initialized, the lists are filled a second time, and the menu and Apply item
		' are enabled only when LastDisplayedItem is not empty.
		If Not IsInitialized Then

			PopulateLists()
			MainMenu.Enabled = Not (LastDisplayedItem = "")
			ApplyMenuItem.Enabled = MainMenu.Enabled
		End If

		If IsInitialized Then
			If SecondaryListBox.Items.Count > 0 Then
				' Every item is preselected only when there are fewer than 1000 items; with 1000
				' or more, nothing is selected here.
				If SecondaryListBox.Items.Count < 1000 Then
					Call SelectAllItems()
				End If
				If Not (IsUpdating) Then
					' With more than one item, the top item's column is scrolled to the left edge;
					' a single item is centred instead.
					If SecondaryListBox.Items.Count > 1 Then
						ScrollToColumn(GetTopItemIndex(SecondaryListBox), HorizontalPosition.Left)
					Else
						ScrollToColumn(GetTopItemIndex(SecondaryListBox), HorizontalPosition.Center)
					End If
				End If
			End If
			Call UpdateButtonStates()
			Call UpdateButtonLayout()
		Else
			If Not (IsUpdating) Then
				If SelectionListBox.SelectedItems.Count > 0 Then
					' The key's position minus one gives the column, the same offset
					' DrawPrimaryListItem uses. A key at position 3 maps to column 2, and a
					' missing key gives -2.
					Dim index As Integer = Array.IndexOf(ItemKeys, LastDisplayedItem) - 1
					ScrollToColumn(index, HorizontalPosition.Center)
				End If
			End If
		End If
	End Sub



	Private Sub OnFormClosing2(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' BuildResult runs only on OK, so Cancel or the close box discards the selection, but the
		' settings below are still saved.
		If Me.DialogResult = System.Windows.Forms.DialogResult.OK Then
			Call BuildResult()
		End If

		' _columnCount is stored in one of two GlobalSettings values, each under its own key,
		' depending on IsInitialized.
		If IsInitialized Then
			GlobalSettings.CurrencyIndex = _columnCount
			Call ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492585), Trim(CStr(GlobalSettings.CurrencyIndex)), True)
		Else
			GlobalSettings.NegativeStyleIndex = _columnCount
			Call ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492614), Trim(CStr(GlobalSettings.NegativeStyleIndex)), True)
		End If

		Call ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492647), Trim(CStr(GlobalSettings.UseThousandSeparator)), True)
		' These settings are saved only when the form is not compact. ShowZeroValues is written as
		' it stands and is not assigned here.
		If Not _isCompact Then
			GlobalSettings.UseScientificNotation = _allowCheckAll
			GlobalSettings.AllowSorting = ShowSuffix
			Call ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492660), Trim(CStr(GlobalSettings.UseScientificNotation)), True)
			Call ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492685), Trim(CStr(GlobalSettings.ShowZeroValues)), True)
			Call ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492712), Trim(CStr(GlobalSettings.AllowSorting)), True)
		End If

		Call ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492737), Trim(CStr(GlobalSettings.AllowEditing)), True)

		If Not IsUpdating Then
			' _canUndo is saved only when both _isInitialized and _hasFilters are true; otherwise
			' _canRedo is saved under a different key.
			If _isInitialized And _hasFilters Then
				GlobalSettings.AutoScaleAxes = _canUndo
				Call ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492764), Trim(CStr(GlobalSettings.AutoScaleAxes)), True)
			Else
				GlobalSettings.ShowNegativeInRed = _canRedo
				Call ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492781), Trim(CStr(GlobalSettings.ShowNegativeInRed)), True)
			End If
		End If

		If IsInitialized Then
			GlobalSettings.AutoFitColumns = _isFiltering
			Call ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492800), Trim(CStr(GlobalSettings.AutoFitColumns)), True)
		End If

		' The sort flag, splitter distance and window position are skipped while IsUpdating. The
		' splitter and position keys depend on IsInitialized, so the two modes keep separate
		' layouts.
		If Not IsUpdating Then
			Call ImageFactory.WriteSetting(ImageFactory.GridArea.FormState, Me.Name, StringTable.ReadString(492825), _isSorted.ToString(), True)
			If IsInitialized Then
				Call ImageFactory.WriteSetting(ImageFactory.GridArea.FormState, Me.Name, StringTable.ReadString(492848), MainSplitContainer.SplitterDistance.ToString(), True)
				Call ImageFactory.SaveFormPosition(Me, StringTable.ReadString(492899))
			Else
				Call ImageFactory.WriteSetting(ImageFactory.GridArea.FormState, Me.Name, StringTable.ReadString(492928), MainSplitContainer.SplitterDistance.ToString(), True)
				Call ImageFactory.SaveFormPosition(Me, StringTable.ReadString(492975))
			End If
		End If
	End Sub


	Private Sub OnFormResize2(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		With MainSplitContainer
			' _visibleRowCount holds the height from the previous resize. If the form shrank while
			' the splitter sat at Panel1MinSize, Panel1 stays fixed; for example, going from 600
			' to 500 at minimum fixes Panel1. Every other case fixes Panel2.
			If _visibleRowCount > Me.Height Then
				If .SplitterDistance = .Panel1MinSize Then
					.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
				Else
					.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
				End If
			Else
				.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
			End If
			.Refresh()
		End With
		SelectionListBox.Refresh()
		SecondaryListBox.Refresh()
		' The current height is saved for comparison on the next resize.
		_visibleRowCount = Me.Height
	End Sub


	Private Sub OnOkClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SecondaryButton.Click
		' DialogResult must be set before Close so that OnFormClosing2 builds the result.
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub


	Private Sub OnCancelClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrimaryButton.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub


	Private Sub OnListBoxEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ApplyButton.Click
		' Clears the list and returns focus to SelectionListBox; the result of Focus is not used.
		Call ClearList()
		Dim focused As Boolean = SelectionListBox.Focus()
	End Sub


	''' <summary>
	''' Besides drawing the item, this handler changes spreadsheet selection and scrolling, so it
	''' runs on every repaint of an item.
	''' </summary>
	Private Sub DrawPrimaryListItem(ByVal eventSender As Object, ByVal eventArgs As DrawItemEventArgs) Handles SelectionListBox.DrawItem

		' Index is -1 when there is no item to draw.
		If eventArgs.Index < 0 Then
			Exit Sub
		End If

		eventArgs.DrawBackground()
		eventArgs.DrawFocusRectangle()

		Dim textWidth As Single
		Dim tmpString As String
		Dim tmpColumn As Integer
		Dim blfound As Boolean
		Dim tmpType As Integer

		Dim brush As SolidBrush = New SolidBrush(System.Drawing.Color.Black)
		Dim tmpFont As Font = eventArgs.Font

		tmpString = SelectionListBox.Items(eventArgs.Index)
		Dim myImage As System.Drawing.Image = Nothing
		Dim loc As System.Drawing.Rectangle

		' The item text is looked up in ItemKeys, and its position minus one gives the spreadsheet
		' column.
		Dim index As Integer = Array.IndexOf(ItemKeys, tmpString) - 1
		tmpColumn = GetTopItemIndex(SelectionListBox)

		'Check if the item is selected
		blfound = (eventArgs.State And DrawItemState.Selected) = DrawItemState.Selected

		Dim theLeft, offset As Single
		Dim tmpStrippedString, tmpRowHeaderString As String
		Dim offsetY As Integer
		Dim textLeft, theHeight, suffixWidth As Single

		' A selected item gets white text. If the list has focus, its column is selected in
		' SelectionSheet. A lone selection is centred; otherwise the view scrolls only when the
		' column is within one column of an edge. For example, with index 10 and the viewport's
		' left column at 10, 9 is below 10, so it scrolls to column 9 at the left.
		If blfound Then
			If brush.Color = Color.Black Then
				brush.Color = Color.White
			End If
			If Not IsUpdating Then
				If SelectionListBox.Focused And Not IsDisabled Then
					If Not SelectionSheet.Models.Selection.IsSelected(0, index) Then
						Call ProcDataHelpers.SelectSheetRange(SelectionSheet, -1, index, -1, 1)
						If SelectionSheet.Models.Selection.Count = 1 Then
							Call ScrollToColumn(index, HorizontalPosition.Center)
						Else
							If index - 1 < SpreadSheet.GetViewportLeftColumn(0) Then
								Call ScrollToColumn(index - 1, HorizontalPosition.Left)
							End If

							If index + 2 > SpreadSheet.GetViewportRightColumn(0) Then
								Call ScrollToColumn(index + 1, HorizontalPosition.Right)
							End If
						End If
					ElseIf SelectionSheet.Models.Selection.Count = 1 And WasDeselected Then
						Call ScrollToColumn(index, HorizontalPosition.Center)
					End If
				End If
			End If
		ElseIf Not IsDisabled And Not IsUpdating Then
			' An unselected item whose column is still selected in the sheet is removed from the
			' selection, and WasDeselected is set; this later lets a single remaining selection be
			' centred again.
			If SelectionSheet.Models.Selection.IsSelected(0, index) Then
				SelectionSheet.Models.Selection.RemoveSelection(-1, index, -1, 1)
				WasDeselected = True
			End If
		End If

		' When the list's top item changes, the spreadsheet is scrolled so that column sits at the
		' left.
		If Not (LastFocusedIndex = tmpColumn) And Not IsDisabled And Not IsUpdating Then
			LastFocusedIndex = tmpColumn
			Call ScrollToColumn(tmpColumn, HorizontalPosition.Left)
		End If

		' Type 1 means the marker text is absent and 0 means it is present. Items that are also in
		' SecondaryListBox become 3 or 2 and are drawn greyed.
		tmpType = 0
		If InStr(tmpString, StringTable.ReadString(195739)) = 0 Then
			tmpType = 1
		Else
			tmpType = 0
		End If

		'Determine if the item is in the selected list
		If SecondaryListBox.Items.Contains(tmpString) Then
			If blfound Then
				brush.Color = Color.FromArgb(DefaultPanelHeight, DefaultPanelHeight, DefaultPanelHeight)
			Else
				brush.Color = Color.FromArgb(120, 120, 120)
			End If
			If tmpType = 1 Then
				tmpType = 3
			Else
				tmpType = 2
			End If
		End If

		Select Case tmpType
			Case 0
				myImage = BlankIcon
			Case 1
				myImage = NormalIcon
			Case 2
				myImage = SelectedIcon
			Case 3
				myImage = SelectedIcon
		End Select

		' Before initialization, a selected item always gets the selected icon and is recorded as
		' LastDisplayedItem, which OnFormShown2 uses to enable the menu.
		If Not IsInitialized And blfound Then
			tmpType = 3
			myImage = SelectedIcon
			LastDisplayedItem = tmpString
		End If

		'Draw the image
		offsetY = CInt((eventArgs.Bounds.Height - myImage.Height) / 2)
		loc = New System.Drawing.Rectangle(eventArgs.Bounds.X, eventArgs.Bounds.Y + offsetY, myImage.Width, myImage.Height)
		' While updating, only type 3 icons are drawn.
		If Not IsUpdating Or tmpType = 3 Then
			eventArgs.Graphics.DrawImage(myImage, loc)
		End If

		'Draw the images text
		offset = ImageFactory.ScaleValue(15)

		theLeft = eventArgs.Bounds.X + offset
		tmpStrippedString = Replace(tmpString, StringTable.ReadString(195739), "")
		tmpRowHeaderString = StringTable.ReadString(50523) & CStr(index + 1)
		theHeight = eventArgs.Bounds.Y + offsetY
		If GlobalSettings.CurrentUserInfo.IsScaled Then
			theHeight += 1
		End If

		' When AllowEditing is set, a row label built from index + 1 is drawn first, and the item
		' text is shifted right by SecondLineOffset.
		If GlobalSettings.AllowEditing Then
			textLeft = theLeft
			textWidth = eventArgs.Bounds.Width - offset
			eventArgs.Graphics.DrawString(tmpRowHeaderString, tmpFont, brush, New RectangleF(textLeft, theHeight, textWidth, eventArgs.Bounds.Height))
			textLeft = theLeft + SecondLineOffset
			textWidth = eventArgs.Bounds.Width - offset - SecondLineOffset
			eventArgs.Graphics.DrawString(tmpStrippedString, tmpFont, brush, New RectangleF(textLeft, theHeight, textWidth, eventArgs.Bounds.Height))
		Else
			textLeft = theLeft
			textWidth = eventArgs.Bounds.Width - offset
			eventArgs.Graphics.DrawString(tmpStrippedString, tmpFont, brush, New RectangleF(textLeft, theHeight, textWidth, eventArgs.Bounds.Height))
		End If

		' The suffix is drawn just after the item text, placed by the measured width of that text,
		' in grey unless the item is selected.
		If ShowSuffix Then
			If SuffixTexts(index + 1) <> "" Then
				suffixWidth = Me.CreateGraphics().MeasureString(tmpStrippedString, SelectionListBox.Font).Width
				If blfound Then
					If brush.Color = Color.Black Then
						brush.Color = Color.White
					End If
				Else
					brush.Color = Color.FromArgb(120, 120, 120)
				End If
				tmpStrippedString = StringTable.ReadString(424612) & SuffixTexts(index + 1) & StringTable.ReadString(279562)
				textLeft += suffixWidth
				textWidth -= suffixWidth
				eventArgs.Graphics.DrawString(tmpStrippedString, tmpFont, brush, New RectangleF(textLeft, theHeight, textWidth, eventArgs.Bounds.Height))
			End If
		End If
	End Sub
End Class
End Namespace
