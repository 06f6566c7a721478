' Keeps one procedure's storage state for writing results into output worksheet columns: its
' options, its sets of items, and the buffers for its stored rows. ItemIsActive reads the current
' set's items, and ResetProcDataStorage clears everything back to defaults. Before anything is
' written, ReviewItemsToStore reports locked target columns through FormError and asks the user
' before existing data is overwritten. The item and set structures deep-copy their arrays when
' cloned. Small spreadsheet action classes send copy, cut, paste, undo and redo to the matching
' Edit menu items of the active form.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend Module ProcDataHelpers

	Partial Friend Structure ProcDataStorageType

		'Variables for the Process
		Dim inStorageLocationType As Integer
		Dim inFirstStorageColumn As Integer
		Dim inClearData As Boolean
		Dim inRenameColumns As Boolean
		Dim inWriteNotes As Boolean
		Dim ProcIdNum As ZENDEZO.Enums.PanelKind

		'Sets Information
		Dim NumItemsAvailable As Integer
		Dim NumItemsActive As Integer
		Dim NumSets As Integer
		Dim CurrentSet As Integer
		Dim SetsSetupComplete As Boolean
		Dim Sets As SetStorageType()

		'Data Information
		Dim TotalStorageRows As Integer
		Dim TotalStorageCols As Integer
		Dim RowStored As Boolean()
		Dim StorageData As Object(,)

		'Procedure Information
		Dim FormError As String         'User Entered Item should be stuck here
		Dim Active As Boolean			'Is This Procedure Active
		Dim Initialized As Boolean

		'Cap Var Names For Procedure
		Dim CapVarNames As String()

		''' <summary>
		''' Returns False when the procedure is inactive or d is past NumItemsAvailable, without
		''' touching Sets. Otherwise it reads item d of the current set, and only an Active value of
		''' exactly 1 counts, so a value of 2 gives False.
		''' </summary>
		Friend Function ItemIsActive(ByVal d As Integer) As Boolean

			If (Active = False) Or (d > NumItemsAvailable) Then
				ItemIsActive = False
				GoTo ExitPath
			End If

			ItemIsActive = Sets(CurrentSet).Items(d).Active = 1

ExitPath:
		End Function
		''' <summary>
		''' Arrays go back to Nothing and Active to False, so ItemIsActive returns False after a
		''' reset instead of indexing the empty Sets.
		''' </summary>
		Friend Sub ResetProcDataStorage()

			inStorageLocationType = 0
			inFirstStorageColumn = 0
			inClearData = False
			inRenameColumns = False
			inWriteNotes = False
			ProcIdNum = 0

			NumItemsAvailable = 0
			NumItemsActive = 0
			NumSets = 0
			CurrentSet = 0
			Sets = Nothing
			SetsSetupComplete = False

			TotalStorageRows = 0
			TotalStorageCols = 0
			RowStored = Nothing

			StorageData = Nothing

			FormError = ""
			Active = False
			Initialized = False

			CapVarNames = Nothing

		End Sub
		Private Sub ReviewItemsToStore()
			'------------------------------------
			'Description: Checks that the storage
			'columns are not protected and asks
			'before existing data is overwritten
			'------------------------------------
			Dim d As Integer
			Dim ss As Object
			Dim Report As String

			Dim Cnt As Integer
			Dim ProtectedColumns As Integer()

			' Once the procedure is Initialized, the whole check is skipped and FormError is left
			' as it is.
			If Initialized Then GoTo ExitPath

			'Setup Protected Column List
			ss = TotalStorageCols * NumSets
			' ss is the column count of one set times the number of sets; for example, 3 columns
			' and 2 sets gives 6 columns starting at inFirstStorageColumn. ProtectedColumns is
			' used from index 1, so slot 0 stays empty.
			ReDim ProtectedColumns(ss)
			Cnt = 0
			Dim a As Integer
			For a = 1 To ss
				' d is a 1-based column number, while the worksheet's Columns collection is
				' indexed from zero, hence d - 1. Columns past GlobalSettings.FirstRowIndex are
				' not checked.
				d = inFirstStorageColumn + a - 1
				If d > GlobalSettings.FirstRowIndex Then GoTo SkipColumn
				If AppHost.Forms.GetActiveForm().ActiveOutputWorkSheet.Columns(d - 1).Locked Then
					Cnt = Cnt + 1
					ProtectedColumns(Cnt) = d
				End If
SkipColumn:
			Next a


			' The locked column names become one message: one name alone, two names joined by a
			' separator string, or a list with the last name joined separately. An ending is then
			' chosen by whether ss is 1, and the sub exits without prompting.
			If Cnt > 0 Then
				If Cnt = 1 Then
					FormError = GlobalSettings.ColumnNames(ProtectedColumns(1)) & StringTable.ReadString(457816)
				ElseIf Cnt = 2 Then
					FormError = GlobalSettings.ColumnNames(ProtectedColumns(1)) & StringTable.ReadString(457931) & GlobalSettings.ColumnNames(ProtectedColumns(2)) & StringTable.ReadString(457942)
				Else
					For d = 1 To Cnt - 1
						FormError = FormError & GlobalSettings.ColumnNames(ProtectedColumns(d)) & StringTable.ReadString(193492)
					Next d
					FormError = FormError & StringTable.ReadString(457931) & GlobalSettings.ColumnNames(ProtectedColumns(Cnt))
					FormError = FormError & StringTable.ReadString(457942)
				End If
				If ss = 1 Then
					FormError = FormError & StringTable.ReadString(1454690)
				Else
					FormError = FormError & StringTable.ReadString(1454781)
				End If
				GoTo ExitPath
			End If

			' Looks for the first storage column holding any filled row, bounded by the sheet's
			' NonEmptyRowCount. It stops at the first positive result, because one occupied column
			' is enough to need the prompt.
			Cnt = 0
			For a = 1 To ss
				d = inFirstStorageColumn + a - 1
				If d > GlobalSettings.FirstRowIndex Then GoTo SkipColumn2
				Cnt = FindLastFilledRow(d, AppHost.Forms.GetActiveForm().ActiveOutputWorkSheet.NonEmptyRowCount)
				If Cnt > 0 Then GoTo AfterColumnLoop
SkipColumn2:
			Next a
AfterColumnLoop:
			If Cnt > 0 Then
				'Data would be wiped out
				If ss = 1 Then
					Report = StringTable.ReadString(1320173)
				Else
					Report = StringTable.ReadString(1320230)
				End If
				Report = Report & StringTable.ReadString(1454884)
				Report = Report & StringTable.ReadString(458908)
				' Any answer other than Yes puts a message in FormError, while Yes leaves
				' FormError unchanged.
				If MessageBox.Show(Report, StringTable.ReadString(1320559), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
					FormError = StringTable.ReadString(1455180)
				End If
			End If

ExitPath:
		End Sub

	End Structure

	''' <summary>
	''' Describes one item's data and storage column ranges. Clone copies the name, note and type
	''' arrays, so editing the copy's arrays leaves the source untouched.
	''' </summary>
	<Serializable()> Friend Structure ItemStorageType
		Implements ICloneable

		Dim Active As Integer
		Dim ItemName As String
		Dim ColumnNames As String()
		Dim ColumnNotes As String()
		Dim DataTypes As Values.DataKind()
		Dim NumItemCols As Integer
		Dim FirstDataColumn As Integer
		Dim LastDataColumn As Integer
		Dim FirstStorageColumn As Integer
		Dim LastStorageColumn As Integer

		Friend Function Clone() As Object Implements ICloneable.Clone
			Dim result As ItemStorageType
			result.Active = Active
			result.ItemName = ItemName
			' A source array that is Nothing stays Nothing in the copy.
			If ColumnNames IsNot Nothing Then
				result.ColumnNames = CType(ColumnNames.Clone(), String())
			End If
			If ColumnNotes IsNot Nothing Then
				result.ColumnNotes = CType(ColumnNotes.Clone(), String())
			End If
			If DataTypes IsNot Nothing Then
				result.DataTypes = CType(DataTypes.Clone(), Values.DataKind())
			End If
			result.NumItemCols = NumItemCols
			result.FirstDataColumn = FirstDataColumn
			result.LastDataColumn = LastDataColumn
			result.FirstStorageColumn = FirstStorageColumn
			result.LastStorageColumn = LastStorageColumn
			Return result
		End Function
	End Structure

	''' <summary>
	''' Describes one set: its items and the column positions where the set's data and storage
	''' begin.
	''' </summary>
	<Serializable()> Friend Structure SetStorageType
		Implements ICloneable

		Dim Items As ItemStorageType()
		Dim FirstSetDataColumn As Integer
		Dim FirstSetStorageColumn As Integer
		Dim NumSetColumns As Integer

		Friend Function Clone() As Object Implements ICloneable.Clone
			Dim result As SetStorageType
			Dim upper As Integer
			' Each item is cloned on its own, because copying the array alone would leave both
			' sets sharing the same item array.
			If Items IsNot Nothing Then
				upper = Items.GetUpperBound(0)
				ReDim result.Items(upper)
				For i As Integer = 0 To upper
					result.Items(i) = CType(Items(i).Clone(), ItemStorageType)
				Next i
			End If
			result.FirstSetDataColumn = FirstSetDataColumn
			result.FirstSetStorageColumn = FirstSetStorageColumn
			result.NumSetColumns = NumSetColumns
			Return result
		End Function
	End Structure

End Module
End Namespace

Namespace ZENDEZO
	''' <summary>
	''' Each of these actions only clicks the matching Edit menu item of the active form, so
	''' spreadsheet input runs the same handlers as the menu.
	''' </summary>
	Public NotInheritable Class MyPasteCaptureAction
		Inherits FarPoint.Win.Spread.Action

		Public Overrides Sub PerformAction(ByVal sender As Object)
			Reporting.AppHost.Forms.GetActiveForm().Menu_Edit_Paste.PerformClick()
		End Sub

	End Class
	Public NotInheritable Class MyCopyCaptureAction
		Inherits FarPoint.Win.Spread.Action

		Public Overrides Sub PerformAction(ByVal sender As Object)
			Reporting.AppHost.Forms.GetActiveForm().Menu_Edit_Copy.PerformClick()
		End Sub

	End Class
	Public NotInheritable Class MyCutCaptureAction
		Inherits FarPoint.Win.Spread.Action

		Public Overrides Sub PerformAction(ByVal sender As Object)
			Reporting.AppHost.Forms.GetActiveForm().Menu_Edit_Cut.PerformClick()
		End Sub

	End Class
	Public NotInheritable Class MyUndoCaptureAction
		Inherits FarPoint.Win.Spread.Action

		Public Overrides Sub PerformAction(ByVal sender As Object)
			Reporting.AppHost.Forms.GetActiveForm().Menu_Edit_Undo.PerformClick()
		End Sub

	End Class
	Public NotInheritable Class MyRedoCaptureAction
		Inherits FarPoint.Win.Spread.Action

		Public Overrides Sub PerformAction(ByVal sender As Object)
			Reporting.AppHost.Forms.GetActiveForm().Menu_Edit_Redo.PerformClick()
		End Sub

	End Class
End Namespace
