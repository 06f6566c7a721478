Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Namespace ZENDEZO
Partial Public NotInheritable Class PasswordForm
	Inherits System.Windows.Forms.Form
	Private Sub SearchPages()
		' An unchanged search is not rerun. The leave handler also puts LastSearchText back into
		' the box in grey.
		If Trim(SearchCombo.Text) = LastSearchText Then
			Exit Sub
		End If
		Call ResetPanelLayout()
		Dim Match As Integer
		Dim i As Integer
		Dim NodeParms() As String
		ReDim Me.ButtonCats(0)
		Dim k, n, j, x, MatchChk As Integer
		n = 0
		MatchList = ""

		'collect matches in PageRecords()
		If Trim(SearchCombo.Text) <> "" Then
			For j = 1 To Reporting.GlobalSettings.MaxProcedureCount
				If PageRecords(j).Names.Length > 1 Then
					'look for partial matches in the names of item #j, only one match needed for item #j
					MatchChk = 0
					' Names(0) is skipped, so an item needs at least two entries (hence Length >
					' 1) to be searchable.
					For k = 1 To PageRecords(j).Names.Length - 1
						'InStr() looks for the search text within each .Names(k)
						If InStr(UCase(PageRecords(j).Names(k)), UCase(Trim(SearchCombo.Text))) > 0 Then
							'partial match found
							MatchChk = 1
							n = n + 1
							'save all the Item #j's where matches found for this search string
							MatchList = MatchList & IIf(n > 1, ", ", "") & j
							Exit For 'only one match needed for each Item description, go to the next item
						End If
					Next k
					' Fallback: every search word must equal some whole name exactly, ignoring
					' case. Different words may match different names.
					If MatchChk = 0 Then
						'no match found in .Names for Item #j
						x = Reporting.SeriesModule.NormalizeAndSplit(Trim(SearchCombo.Text), NodeParms)
						For i = 1 To x
							Match = 0
							For k = 1 To PageRecords(j).Names.Length - 1
								If UCase(NodeParms(i)) = UCase(PageRecords(j).Names(k)) Then
									'search word found
									Match = 1
									Exit For 'only one match needed for each Item description
								End If
							Next k
							If Match = 0 Then
								'not every search string is found in the .Names(k), no match found, check other items
								Exit For
							End If
						Next i
						If Match = 1 Then
							'all search strings found in the names of item #j
							n = n + 1
							'save all the Item #j's where matches found for this search string
							MatchList = MatchList & IIf(n > 1, ", ", "") & j
						End If
					End If
				End If
			Next j
		End If
		'now check test reference numbers
		Try
			Dim strTemp As String
			strTemp = Trim(SearchCombo.Text)
            ' Strips a leading "N" or "PS" in any case, so "ps12" and "N12" both look up entry 12.
            If UCase(Microsoft.VisualBasic.Left(strTemp, 1)) = "N" Then
                strTemp = Microsoft.VisualBasic.Right(strTemp, strTemp.Length - 1)
            ElseIf UCase(Microsoft.VisualBasic.Left(strTemp, 2)) = "PS" Then
                strTemp = Microsoft.VisualBasic.Right(strTemp, strTemp.Length - 2)
            End If
			If IsNumeric(strTemp) Then
				' An out-of-range or overflowing number throws here, and the empty Catch turns
				' that into no reference match.
				j = CInt(strTemp)
				If Reporting.GlobalSettings.ProcedureEntries(j).StudyTitle IsNot Nothing Then
					n = n + 1
					MatchList = MatchList & IIf(n > 1, ", ", "") & j
				End If
			End If
		Catch ex As Exception
		End Try
		If n > 0 Then
			ResultMessage = "Items matching """ & Trim(SearchCombo.Text) & """"
		Else
			ResultMessage = "No matches for """ & Trim(SearchCombo.Text) & """"
		End If
		tvwPASS.SelectedNode = Nothing
		HelpMenuItem.Text = "Filter"
		NavigateToKey(0)
	End Sub
	Private Sub OnButtonEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RecentButton_AllProcs.Enter, RecentButton_1.Enter, RecentButton_2.Enter, RecentButton_3.Enter, RecentButton_4.Enter
		CType(eventSender, Button).ForeColor = Color.Black
	End Sub
	Private Sub OnButtonLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RecentButton_AllProcs.Leave, RecentButton_1.Leave, RecentButton_2.Leave, RecentButton_3.Leave, RecentButton_4.Leave
		' A focused button stays black after the pointer leaves.
		If Not CType(eventSender, Button).Focused Then
			CType(eventSender, Button).ForeColor = Color.White
		End If
	End Sub
	Private Sub OnButtonMouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RecentButton_AllProcs.MouseEnter, RecentButton_1.MouseEnter, RecentButton_2.MouseEnter, RecentButton_3.MouseEnter, RecentButton_4.MouseEnter
		CType(eventSender, Button).ForeColor = Color.Black
	End Sub
	Private Sub OnButtonMouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RecentButton_AllProcs.MouseLeave, RecentButton_1.MouseLeave, RecentButton_2.MouseLeave, RecentButton_3.MouseLeave, RecentButton_4.MouseLeave
		Dim testRectangle As Rectangle = CType(eventSender, Button).Bounds
		' Bounds is in parent coordinates, so the cursor is converted to the parent's client space
		' before testing.
		If Not testRectangle.Contains(CType(eventSender, Button).Parent.PointToClient(System.Windows.Forms.Cursor.Position)) Then
			CType(eventSender, Button).ForeColor = Color.White
		End If
	End Sub
	Private Sub OnSearchBoxLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SearchCombo.Leave
		If SearchCombo.Text = "" Or Trim(SearchCombo.Text) = LastSearchText Then
			SearchCombo.Text = LastSearchText
			SearchCombo.ForeColor = System.Drawing.SystemColors.ControlDark
		Else
			SearchCombo.ForeColor = System.Drawing.SystemColors.ControlText
		End If
	End Sub
	Private Sub OnSearchBoxEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SearchCombo.Enter
		' Grey only while the box shows LastSearchText and lacks focus.
		If SearchCombo.Text = LastSearchText And Not SearchCombo.Focused Then
			SearchCombo.ForeColor = System.Drawing.SystemColors.ControlDark
		Else
            SearchCombo.ForeColor = System.Drawing.SystemColors.ControlText
        End If
	End Sub
	Private Enum FormState As Integer
		First = 1
		Second = 2
		Third = 3
	End Enum
End Class
End Namespace
