' Event handlers for the dendro plot form that copy user edits onto the _dendro model and then
' call RunAnalysis to redraw. Combo box changes are routed by the sender's Name to axis labels,
' titles, legend labels, reference-line limits, axis crossings or grid-line texts. Checked-list
' item changes set the Show or Active flag (0 or 1) on legend labels, lines, extra symbols or
' comments, and enable or disable a related panel. The combo handlers do nothing until
' _isInitialized is set, so filling the controls during setup does not trigger analysis.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' The sender is matched by comparing its Name with each known combo's Name, and the first
	''' matching Case wins. A sender that matches no Case still reaches RunAnalysis, so any combo
	''' wired here forces a redraw.
	''' </summary>
	Private Sub ComboBoxChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim TheName As String
		If _isInitialized Then
			TheName = CType(eventSender, System.Windows.Forms.ComboBox).Name
			
			Select Case TheName
				Case ComboBoxNc8.Name
					_dendro.Axis(0).Label.Text = ComboBoxNc8.Text
					
				Case ComboBox02.Name
					_dendro.Axis(1).Label.Text = ComboBox02.Text
					
				Case ComboBoxNc9.Name
					_dendro.Axis(2).Label.Text = ComboBoxNc9.Text
					
				Case ComboBox01.Name
					_dendro.Axis(3).Label.Text = ComboBox01.Text
					
				Case ComboBoxNC7.Name
					With _dendro.Labs.Title1(2)
						.Text = ComboBoxNC7.Text
					End With
				Case ComboBoxNC6.Name
					With _dendro.Labs.Title2(2)
						.Text = ComboBoxNC6.Text
					End With
				Case ComboBoxNC5.Name
					With _dendro.Labs.Title1(3)
						.Text = ComboBoxNC5.Text
					End With
				Case ComboBoxNC4.Name
					With _dendro.Labs.Title2(3)
						.Text = ComboBoxNC4.Text
					End With
				Case NcComboBox04.Name
					With _dendro.Labs.Title1(0)
						.Text = NcComboBox04.Text
					End With
				Case NcComboBox03.Name
					With _dendro.Labs.Title2(0)
						.Text = NcComboBox03.Text
					End With
				Case NcComboBox02.Name
					With _dendro.Labs.Title1(1)
						.Text = NcComboBox02.Text
					End With
				Case NcComboBox01.Name
					With _dendro.Labs.Title2(1)
						.Text = NcComboBox01.Text
					End With
				Case ComboBoxNc3.Name
					_dendro.Legend.Label.Text = ComboBoxNc3.Text
				Case ComboBoxControl8.Name
					_dendro.Legend.Label2.Text = ComboBoxControl8.Text
				' Hold limits are paired: axes 0 and 1 share one pair, and axes 3 and 2 share the
				' other. The partner axis is read back from the first axis after it is set, so
				' both axes end up with exactly the value the first axis stored.
				Case ComboSlot06.Name
					_dendro.Axis(0).Ref.MaxHold = ComboSlot06.Text
					_dendro.Axis(1).Ref.MaxHold = _dendro.Axis(0).Ref.MaxHold
				Case ComboSlot07.Name
					_dendro.Axis(0).Ref.MinHold = ComboSlot07.Text
					_dendro.Axis(1).Ref.MinHold = _dendro.Axis(0).Ref.MinHold
				Case ComboSlot04.Name
					_dendro.Axis(3).Ref.MaxHold = ComboSlot04.Text
					_dendro.Axis(2).Ref.MaxHold = _dendro.Axis(3).Ref.MaxHold
				Case ComboSlot05.Name
					_dendro.Axis(3).Ref.MinHold = ComboSlot05.Text
					_dendro.Axis(2).Ref.MinHold = _dendro.Axis(3).Ref.MinHold
				' The reference-line strings follow the same pairing, with axis 0 copied to axis 1
				' and axis 3 copied to axis 2.
				Case MaxOS.Name
					_dendro.Axis(0).Ref.MaxLineStr = MaxOS.Text
					_dendro.Axis(1).Ref.MaxLineStr = _dendro.Axis(0).Ref.MaxLineStr
				Case MinOS.Name
					_dendro.Axis(0).Ref.MinLineStr = MinOS.Text
					_dendro.Axis(1).Ref.MinLineStr = _dendro.Axis(0).Ref.MinLineStr
				Case ComboSlot08.Name
					_dendro.Axis(3).Ref.MaxLineStr = ComboSlot08.Text
					_dendro.Axis(2).Ref.MaxLineStr = _dendro.Axis(3).Ref.MaxLineStr
				Case ComboSlot09.Name
					_dendro.Axis(3).Ref.MinLineStr = ComboSlot09.Text
					_dendro.Axis(2).Ref.MinLineStr = _dendro.Axis(3).Ref.MinLineStr
				' Unlike the limits, each axis crossing is set on its own axis only, with no
				' partner copy.
				Case AxisCrossCombo3.Name
					With _dendro.Axis(3)
						.CrossesAxis = AxisCrossCombo3.Text
					End With
					
				Case AxisCrossCombo2.Name
					With _dendro.Axis(2)
						.CrossesAxis = AxisCrossCombo2.Text
					End With
				Case AxisCrossCombo0.Name
					With _dendro.Axis(0)
						.CrossesAxis = AxisCrossCombo0.Text
					End With
				Case AxisCrossCombo1.Name
					With _dendro.Axis(1)
						.CrossesAxis = AxisCrossCombo1.Text
					End With
				' A change to any of the four grid-line texts rebuilds the extra lines from all
				' four GridLine1 and GridLine2 entries (indexes 0 and 1). The legend lines are
				' then refreshed, so both are current before RunAnalysis draws.
				Case Line1T1.Name
					With _dendro.GridLine1(0)
						.Txt = Line1T1.Text
					End With
					Reporting.PlotFormFactory.BuildExtraLines(_dendro.NumExtraLines, _dendro.ExtraLines, _dendro.ExtraLineAddEnds, _dendro.GridLine1(0), _dendro.GridLine2(0), _dendro.GridLine1(1), _dendro.GridLine2(1))
					pUpdateLegendLines()

				Case Line1T2.Name
					With _dendro.GridLine2(0)
						.Txt = Line1T2.Text
					End With
					Reporting.PlotFormFactory.BuildExtraLines(_dendro.NumExtraLines, _dendro.ExtraLines, _dendro.ExtraLineAddEnds, _dendro.GridLine1(0), _dendro.GridLine2(0), _dendro.GridLine1(1), _dendro.GridLine2(1))
					pUpdateLegendLines()

				Case Line2T1.Name
					With _dendro.GridLine1(1)
						.Txt = Line2T1.Text
					End With
					Reporting.PlotFormFactory.BuildExtraLines(_dendro.NumExtraLines, _dendro.ExtraLines, _dendro.ExtraLineAddEnds, _dendro.GridLine1(0), _dendro.GridLine2(0), _dendro.GridLine1(1), _dendro.GridLine2(1))
					pUpdateLegendLines()

				Case Line2T2.Name
					With _dendro.GridLine2(1)
						.Txt = Line2T2.Text
					End With
					Reporting.PlotFormFactory.BuildExtraLines(_dendro.NumExtraLines, _dendro.ExtraLines, _dendro.ExtraLineAddEnds, _dendro.GridLine1(0), _dendro.GridLine2(0), _dendro.GridLine1(1), _dendro.GridLine2(1))
					pUpdateLegendLines()

			End Select
			RunAnalysis()
		End If
	End Sub
	
	
	''' <summary>
	''' This handler updates nothing on the model. It only redraws after initialization, for combos
	''' whose values need no copying here.
	''' </summary>
	Private Sub OnComboRedrawRequested(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim TheName As String
		If _isInitialized Then
			TheName = CType(eventSender, System.Windows.Forms.ComboBox).Name
			
			RunAnalysis()
		End If
	End Sub
	
	
	''' <summary>
	''' ItemCheck is raised before the CheckedListBox commits the change, so eventArgs.NewValue is
	''' used rather than the item's current state. Unlike the combo handlers, this one does not
	''' check _isInitialized; its only guard is _dendroCount7 = 1.
	''' </summary>
	Private Sub OnLegendItemCheckChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs)
		Dim Index As Integer
		Dim Val As Integer
		Dim TheName As String
		If _dendroCount7 = 1 Then Exit Sub
		TheName = CType(eventSender, System.Windows.Forms.CheckedListBox).Name
		
		Select Case TheName
			Case CheckedListSecond().Name
				' List indexes are zero-based, but the lookup arrays start at 1. For example, the
				' first item (index 0) maps through _vLabIndexes(1). A mapped value outside
				' 1..NumVLab is skipped without a redraw.
				Val = _vLabIndexes(eventArgs.index + 1)
				If Val <= _dendro.Legend.NumVLab And Val > 0 Then ' Means it's a group label
					If eventArgs.newValue = System.Windows.Forms.CheckState.Unchecked Then
						_dendro.Legend.ValueLabels2(Val).Show = 0 ' False
						' The panel's enabled state follows the item toggled most recently, not
						' whether any item remains checked.
						GetPanelThree().Enabled = False
					Else
						_dendro.Legend.ValueLabels2(Val).Show = 1 ' True
						GetPanelThree().Enabled = True
					End If
					
					RunAnalysis()
				End If
				
			Case CheckedListFirst().Name
				' The symbol-label list works the same way, mapping through _dendroOrderC and
				' bounding the result by NumSLab.
				Index = _dendroOrderC(eventArgs.index + 1)
				If Index <= _dendro.Legend.NumSLab And Index > 0 Then
					If eventArgs.newValue = System.Windows.Forms.CheckState.Unchecked Then
						_dendro.Legend.SymbolLabels(Index).Show = 0 ' False
						GetPanelEleven().Enabled = False
					Else
						_dendro.Legend.SymbolLabels(Index).Show = 1 ' True
						GetPanelEleven().Enabled = True
					End If
					
					RunAnalysis()
				End If
			Case CheckedListFourth().Name
				
				If eventArgs.newValue = System.Windows.Forms.CheckState.Unchecked Then
					' Lines, extra symbols and comments are indexed directly at index + 1 with no
					' range check, so the list items must stay in the same order as those arrays.
					_dendro.Line(eventArgs.index + 1).Active = 0 ' False
					GetPanelG().Enabled = False
				Else
					_dendro.Line(eventArgs.index + 1).Active = 1 ' True
					GetPanelG().Enabled = True
				End If
				' The vertical label list is repopulated, passing NumLines - 1, before redrawing,
				' so it reflects the new active state.
				PopulateVerticalLabelList(_dendro.NumLines - 1)
				RunAnalysis()
				
			Case CheckedListFifth().Name
				
				If eventArgs.newValue = System.Windows.Forms.CheckState.Unchecked Then
					_dendro.ExtraSymbols.Ref(eventArgs.index + 1).Active = 0 ' False
					GetPanel2().Enabled = False
				Else
					_dendro.ExtraSymbols.Ref(eventArgs.index + 1).Active = 1
					GetPanel2().Enabled = True
				End If
				' pExtraSymbols runs before RunAnalysis so the redraw uses the refreshed
				' extra-symbol state.
				pExtraSymbols()
				RunAnalysis()
				
			Case CheckedListSixth().Name
				
				If eventArgs.newValue = System.Windows.Forms.CheckState.Unchecked Then
					_dendro.Labs.Comments(eventArgs.index + 1).Active = 0 ' False
					GetPanel1().Enabled = False
				Else
					_dendro.Labs.Comments(eventArgs.index + 1).Active = 1
					GetPanel1().Enabled = True
				End If
				RunAnalysis()
				
		End Select
	End Sub
End Class
End Namespace
