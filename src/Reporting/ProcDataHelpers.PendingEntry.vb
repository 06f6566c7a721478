Namespace Reporting

	Partial Module ProcDataHelpers

		Partial Friend NotInheritable Class PendingEntry

			''' <summary>
			''' Keeps its own copy of the queued options and starts Worker on it. The data window
			''' does the work (ProcessInBackground), clears each column the worker reports done, and
			''' drops this entry when the worker ends.
			''' </summary>
			Friend Sub BkgndProcessingClone(ByVal options As AnalysisOptions)
				Dim grid As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
				CurrentItem = CType(options.Clone(), AnalysisOptions)
				Worker.WorkerReportsProgress = True
				Worker.WorkerSupportsCancellation = True
				AddHandler Worker.DoWork, AddressOf grid.ProcessInBackground
				AddHandler Worker.ProgressChanged, AddressOf grid.OnWorkerProgressChanged
				AddHandler Worker.RunWorkerCompleted, AddressOf grid.OnWorkerCompleted
				Worker.RunWorkerAsync(New Object() {CurrentItem})
			End Sub

		End Class

		''' <summary>
		''' Empties column col (1-based) of the data window down to its last filled row and gives it
		''' back the cell type of dataType. The undo action that calls this keeps the cells and
		''' pastes them back.
		''' </summary>
		Public Sub DeleteColumn(ByVal col As Integer, ByVal dataType As Values.DataKind)
			Dim sheet As FarPoint.Win.Spread.SheetView = AppHost.ActiveDataFactory.GetActiveForm().Sheet
			ClearSheetRange(sheet, 0, col - 1, FindLastFilledRow(sheet, col), 1)
			GlobalSettings.ProcedureRecords(col) = dataType
			ApplyColumnCellType(col, False)
		End Sub

	End Module

End Namespace
