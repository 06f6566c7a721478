Namespace Reporting
	''' <summary>
	''' The 3D surface plot of the procedure window, 92 (DialogBuilder2.FillDialog lays out its
	''' panel like the contour plot's: the X, Y and Z variables in slots 1 to 3, the plot command in
	''' slot 6 and its edit box in slot 7). Takes the same steps as
	''' ContourRenderer.CreateContourPlot with SurfacePlot3DFrm in place of ContourPlotFrm, and
	''' draws the plot with SurfacePlotBuilder.SaveSurfacePlotImage.
	''' </summary>
	Friend NotInheritable Class SurfacePlotBuilder2
		Dim plotCount As Integer
		Dim plotNames As String()

		Dim panelObjs As Reporting2.PanelObjType()
		Dim panel As ZENDEZO.PanelFrm

		Friend Sub BuildPlotData(ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			Me.panelObjs = panelObjs
			Me.panel = panel
			BoxPlotBuilder5.RunPlotSteps(AddressOf DrawSurfacePlot)
		End Sub

		Private Sub DrawSurfacePlot()
			Dim labels As LegendStructures.LabelSubstitutesType
			Dim spin As LegendStructures.SpInParmsType
			Dim data As LegendStructures.PlotArrayType()
			Dim x As Double() = Nothing, y As Double() = Nothing, z As Double() = Nothing
			Dim i As Integer

			Dim numRows As Integer = ContourPlotBuilder.ReadXYZ(panelObjs, labels, x, y, z)
			StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(566383))
			If numRows > 0 Then
				spin.Labels = CType(labels.Clone, LegendStructures.LabelSubstitutesType)
				spin.NumRows = numRows
				ReDim spin.GroupName(spin.NumGroups)
				ReDim data(numRows)
				For i = 1 To numRows
					data(i).X = x(i)
					data(i).Y = y(i)
					data(i).Z = z(i)
				Next i
				plotCount += 1
				ReDim Preserve plotNames(plotCount)
				plotNames(plotCount) = PathHelper.CombinePath(StringTable.ReadString(566422), StringTable.ReadString(565155))
				spin.MetaFileName = plotNames(plotCount)
				spin.EditInteractive = CInt(panelObjs(7).V(0))
				spin.Formtype = ZENDEZO.Enums._FormType.SurfacePlot3DFrm
				spin.PlotSubType = panelObjs(6).PlotSubType
				If spin.EditInteractive <> 0 And Not GlobalSettings.IsSaved Then
					With My.Forms.SurfacePlot3DFrm
						.InputModel.PlotParams = CType(spin.Clone, LegendStructures.SpInParmsType)
						.InputModel.PlotParams.GraphicsInitType = 2
						.InputModel.InString = CStr(panelObjs(6).V(0))
						.InputModel.XYZData = CType(data.Clone, LegendStructures.PlotArrayType())
						.ShowDialog()
						If Not ._isLoaded Then panelObjs(6).V(0) = .InputModel.InString
						.Dispose()
					End With
				End If
				SurfacePlotBuilder.SaveSurfacePlotImage(spin.PlotSubType, spin, data, panelObjs(6).V(0))
			End If
		End Sub
	End Class
End Namespace
