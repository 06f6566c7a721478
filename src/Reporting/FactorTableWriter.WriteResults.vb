' Copies each row's loads, restraint bounds and pressures into the shared procedure-data storage,
' then writes a report header through the owner panel and output handle. WriteResults does nothing
' unless that storage is active. LoadFormDefinitions sets the storage up with a label array and
' fixed id lists. It also copies any form error the setup reports into the writer's options.
Namespace Reporting
Partial Friend NotInheritable Class FactorTableWriter

	Private Sub WriteResults()

		If Not GlobalSettings.CurrentProcDataStorage.Active Then Exit Sub

		Dim stage As Integer

		' Rows run from 1 to Delay, so no row is stored when Delay is zero or negative.
		For row As Integer = 1 To _options.Delay
			If _options.Delay > 0 Then
				With _rows(row)
					stage = .Stage
					' Each active item number picks one field of the row, and each value is filed
					' under the row's stage and that item number.
					For item As Integer = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
						If GlobalSettings.CurrentProcDataStorage.ItemIsActive(item) Then
							' Items 1 and 2 are stored whatever the sequence. Items 3 to 15 are
							' stored only when Sequence matches their restraint group: Sequence 2,
							' for example, stores items 6, 7, 8 and 14. Only group 3 has an SE
							' item, so it adds one more item than groups 1 and 2.
							Select Case item
								Case 1
									ProcDataHelpers.StoreDouble(.Loads.Primary, stage, item, 0)
								Case 2
									ProcDataHelpers.StoreDouble(.Loads.Secondary, stage, item, 0)
								Case 3
									If _options.Sequence = 1 Then ProcDataHelpers.StoreDouble(.Restraints(1).Value, stage, item, 0)
								Case 4
									If _options.Sequence = 1 Then ProcDataHelpers.StoreDouble(.Restraints(1).Lower, stage, item, 0)
								Case 5
									If _options.Sequence = 1 Then ProcDataHelpers.StoreDouble(.Restraints(1).Upper, stage, item, 0)
								Case 6
									If _options.Sequence = 2 Then ProcDataHelpers.StoreDouble(.Restraints(2).Value, stage, item, 0)
								Case 7
									If _options.Sequence = 2 Then ProcDataHelpers.StoreDouble(.Restraints(2).Lower, stage, item, 0)
								Case 8
									If _options.Sequence = 2 Then ProcDataHelpers.StoreDouble(.Restraints(2).Upper, stage, item, 0)
								Case 9
									If _options.Sequence = 3 Then ProcDataHelpers.StoreDouble(.Restraints(3).Value, stage, item, 0)
								Case 10
									If _options.Sequence = 3 Then ProcDataHelpers.StoreDouble(.Restraints(3).SE, stage, item, 0)
								Case 11
									If _options.Sequence = 3 Then ProcDataHelpers.StoreDouble(.Restraints(3).Lower, stage, item, 0)
								Case 12
									If _options.Sequence = 3 Then ProcDataHelpers.StoreDouble(.Restraints(3).Upper, stage, item, 0)
								Case 13
									If _options.Sequence = 1 Then ProcDataHelpers.StoreDouble(.Pressures(1), stage, item, 0)
								Case 14
									If _options.Sequence = 2 Then ProcDataHelpers.StoreDouble(.Pressures(2), stage, item, 0)
								Case 15
									If _options.Sequence = 3 Then ProcDataHelpers.StoreDouble(.Pressures(3), stage, item, 0)
							End Select
						End If
					Next item
				End With
			End If
		Next row

		' The header is written whenever the storage is active, even if no row was stored.
		ProcDataHelpers.WriteReportHeader(_ownerPanel, _outputHandle, "")

	End Sub

	Private Sub LoadFormDefinitions()

		' Only slots 3 to 15 are filled; slots 0 to 2 stay Nothing.
		Dim labels(15) As String
		labels(3) = StringTable.ReadString(1217114)
		labels(4) = StringTable.ReadString(1217135)
		labels(5) = StringTable.ReadString(1217164)
		labels(6) = StringTable.ReadString(1217193)
		labels(7) = StringTable.ReadString(1217214)
		labels(8) = StringTable.ReadString(1217243)
		labels(9) = StringTable.ReadString(1217272)
		labels(10) = StringTable.ReadString(1217291)
		labels(11) = StringTable.ReadString(1217316)
		labels(12) = StringTable.ReadString(1217343)
		labels(13) = StringTable.ReadString(1217370)
		labels(14) = StringTable.ReadString(1217405)
		labels(15) = StringTable.ReadString(1217440)

		With GlobalSettings.CurrentProcDataStorage
			.InitializeStorage(New Integer() {110, 111, 112, 114, 115, 116, 118, 119, 120, 121, 122, 123, 124, 125, 126}, Nothing, 1, "", "", 157, 158, 159, 160, 161, 162, 163, 164, labels, Nothing, Nothing, _panelObjects, "")
		End With

		' A non-empty FormError overwrites the Material option text.
		If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
			_options.Material = GlobalSettings.CurrentProcDataStorage.FormError
		End If

	End Sub

End Class
End Namespace
