' Handlers that load the settings of whichever legend group, line, comment, text label, box-plot
' label or value label the user selects into the form's editing controls. Each handler also writes
' the row's checked state back into the plot model's Show or Active flag. The list's zero-based
' SelectedIndex is turned into a one-based model index, either directly or through an index map
' array. The record's 0/1 integer flags are then copied into check boxes, and its text and numbers
' into text boxes and spin boxes. Most handlers finish by calling RunBackgroundUpdate so the
' preview matches the new selection. Two small menu handlers set a NumericUpDown from the caption
' of a numeric menu item.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
	Partial Public NotInheritable Class BoxPlotFrm
		Inherits System.Windows.Forms.Form

		''' <summary>
		''' The target spin box is not fixed: it is whichever NumericUpDown opened the context menu
		''' (SourceControl), so one menu can serve several spin boxes. The clicked item's caption is
		''' converted with CInt, so each caption must be numeric, or the conversion throws. The
		''' resulting number must also lie within the spin box's Minimum and Maximum, or setting
		''' Value throws ArgumentOutOfRangeException.
		''' </summary>
		Private Sub OnMenuItemNumberClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
			Dim cMenu As System.Windows.Forms.ContextMenuStrip
			Dim cUpDown As System.Windows.Forms.NumericUpDown
			' The cast requires the item's Owner to be the ContextMenuStrip itself. For an item
			' placed in a submenu, Owner is a ToolStripDropDownMenu and this CType throws
			' InvalidCastException.
			cMenu = CType(CType(sender, System.Windows.Forms.ToolStripMenuItem).Owner, System.Windows.Forms.ContextMenuStrip)
			cUpDown = CType(cMenu.SourceControl, System.Windows.Forms.NumericUpDown)
			cUpDown.Value = CInt(CType(sender, System.Windows.Forms.ToolStripMenuItem).Text)
		End Sub
		''' <summary>
		''' Works exactly like OnMenuItemNumberClicked, but is wired to the TSM2 item set. It has
		''' the same requirements: a numeric caption, and a value inside the source spin box's
		''' range.
		''' </summary>
		Private Sub OnMenuItemNumberSelected(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
			Dim cMenu As System.Windows.Forms.ContextMenuStrip
			Dim cUpDown As System.Windows.Forms.NumericUpDown
			cMenu = CType(CType(sender, System.Windows.Forms.ToolStripMenuItem).Owner, System.Windows.Forms.ContextMenuStrip)
			cUpDown = CType(cMenu.SourceControl, System.Windows.Forms.NumericUpDown)
			cUpDown.Value = CInt(CType(sender, System.Windows.Forms.ToolStripMenuItem).Text)
		End Sub
        
        ''' <summary>
        ''' The list rows are in display order, so GroupOrder converts a row into the GroupLabels
        ''' index. SelectedIndex is zero-based and GroupOrder is read one-based; for example, the
        ''' third row (index 2) reads GroupOrder(3), which names the group whose settings are loaded
        ''' below.
        ''' </summary>
        Private Sub OnLegendGroupItemCheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim TempGroup As Integer
            Dim D As Boolean
            
            TempGroup = _boxPlot.Legend.GroupOrder(Me.GetCheckedListBox09.SelectedIndex + 1)
            D = Me.GetCheckedListBox09.GetItemChecked(Me.GetCheckedListBox09.SelectedIndex)
            With _boxPlot.Legend.GroupLabels(TempGroup)
                ' The row's check state is written into the model's Show flag first. The settings
                ' panel is then disabled for a hidden group, so its options cannot be edited while
                ' it is not shown.
                If D = False Then
                    .Show = 0
                    PanelSlot43.Enabled = False
                Else
                    .Show = 1
                    PanelSlot43.Enabled = True
                End If
                ' The model stores these options as integers, and any nonzero value counts as on.
                ' Only an exact 0 clears the matching check box.
                If .CustomFont = 0 Then
                    CheckBox07.Checked = False
                Else
                    CheckBox07.Checked = True
                End If
                If .CustomLabel = 0 Then
                    CheckBox05.Checked = False
                Else
                    CheckBox05.Checked = True
                End If
                If .CustomLayout = 0 Then
                    CheckBox062.Checked = False
                Else
                    CheckBox062.Checked = True
                End If
                If .CustomTitle = 0 Then
                    CheckBoxSlot52.Checked = False
                Else
                    CheckBoxSlot52.Checked = True
                End If
                If .CustomSize = 0 Then
                    CheckBox04.Checked = False
                Else
                    CheckBox04.Checked = True
                End If
                If .NewColumn = 0 Then
                    CheckBoxSlot54.Checked = False
                Else
                    CheckBoxSlot54.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    CheckBoxSlot53.Checked = False
                Else
                    CheckBoxSlot53.Checked = True
                End If
                Me.GetTextBoxSlot47.Text = .TxT.Text
                TextBoxSlot51.Text = .title.Text
                ' CDec converts the stored numbers for the spin boxes. A value outside a spin
                ' box's Minimum..Maximum range makes the Value setter throw
                ' ArgumentOutOfRangeException.
                SpinBox022.Value = CDec(.SymbolSize)
                Me.GetSpinBoxSlot44.Value = CDec(.VerticalSpace)
            End With
            
        End Sub
        
        ''' <summary>
        ''' Lines use no index map: list row i maps straight to the one-based Line(i + 1). Row 0 is
        ''' therefore the first line record.
        ''' </summary>
        Private Sub OnLineItemCheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim TempLine As Integer
            Dim D As Boolean
            Dim I, TempNumLines As Integer
            
            TempLine = Me.GetCheckedList2.SelectedIndex
            D = Me.GetCheckedList2.GetItemChecked(TempLine)
            With _boxPlot.Line(TempLine + 1)
                ' As with the legend handlers, the check state becomes the line's Active flag (0
                ' or 1). PanelSix is enabled only while the line is active.
                If D = False Then
                    .Active = 0
                    Me.PanelSix.Enabled = False
                Else
                    .Active = 1
                    Me.PanelSix.Enabled = True
                End If
                ' These four text boxes receive the line's two end-point coordinates. X12 and Y12
                ' go to TextBoxFour and TextBoxThree, and X22 and Y22 go to TextBoxTwo and
                ' TextBoxOne.
                Me.TextBoxFour.Text = .X12
                Me.TextBoxTwo.Text = .X22
                Me.TextBoxThree.Text = .Y12
                Me.TextBoxOne.Text = .Y22
                
                I = 0
                PlotRenderer3.DrawLinePreview(I, Me.SplitButton, .Line)
                ' LoadLegendLabels receives one less than the model's line count; for example,
                ' NumLines = 4 passes 3.
                TempNumLines = _boxPlot.NumLines - 1
				
				LoadLegendLabels(TempNumLines)
                
                ' The legend labels are reloaded first, then secondary controls are disabled, and
                ' only then is the background update started. The refresh therefore sees the final
                ' control state.
                DisableSecondaryControl()
                RunBackgroundUpdate()
            End With
			
        End Sub
        
        ''' <summary>
        ''' Comments are read, not written. Unlike the other handlers, this one never changes the
        ''' model's Active flag. The panel only reflects the stored flag.
        ''' </summary>
        Private Sub OnCommentSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            
            ' Clearing the selection gives SelectedIndex = -1. In that case the handler does
            ' nothing, which keeps Comments from being read at index 0.
            If Me.GetCheckedList4.SelectedIndex > -1 Then
                
                With _boxPlot.Labs.Comments(Me.GetCheckedList4.SelectedIndex + 1)
                    
                    If .Active = 0 Then
                        PanelSlot9.Enabled = False
                    Else
                        PanelSlot9.Enabled = True
                    End If
                    Me.GetTextBoxSlot11.Text = .text
                    ' Location, rotation and shift are arrays indexed by the comment's LayType.
                    ' The controls therefore show the values stored for the layout type the
                    ' comment currently uses.
                    TextBoxSlot13.Text = .LocationV(.LayType)
                    TextBoxSlot12.Text = .LocationH(.LayType)
                    SpinBoxSlot14.Value = CDec(.Rotation(.LayType))
                    SpinBoxSlot162.Value = CDec(.ShiftV(.LayType))
                    SpinBoxSlot17.Value = CDec(.ShiftH(.LayType))
                    
                    RunBackgroundUpdate()
                    
                End With
                
            End If
            
        End Sub
        
        ''' <summary>
        ''' Builds a table of caption strings that depends on the input type and the factor count.
        ''' It then chooses the entry for the mapped text label, loads it into ComboBoxNC78, and
        ''' copies that label's settings into the NC controls.
        ''' </summary>
        Private Sub OnLegendItemSelected(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim TempGroup As Integer
            Dim D As Boolean
            Dim TxT() As String
            
            ' Summary, means and differences plots share a layout in which only the second caption
            ' varies. The Case Else branch uses grouping-variable captions instead.
            Select Case CurrentDataInputType
                Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
					
                    Dim Tmp As String
                    Tmp = ""
                    Select Case CurrentDataInputType
                        Case Enums._ProcDataInputType.Summary
                            Tmp = "Group Variable"
                        Case Enums._ProcDataInputType.MeansPlot
                            Tmp = "Means Variable"
                        Case Enums._ProcDataInputType.DiffsPlot
                            Tmp = "Differences"
                        Case Enums._ProcDataInputType.DiffsPlot1
                            Tmp = "Differences"
                    End Select
                    
                    ' One factor gives four captions (indexes 0–3), and any other factor count
                    ' gives eight (0–7). TempGroup is one-based, so caption TxT(TempGroup - 1) is
                    ' used; for example, with two factors in Case Else, TempGroup 5 selects
                    ' TxT(4), "Group Levels B". The largest TempGroup must not exceed the array
                    ' size: 4 or 8.
                    If _boxPlot.NumFactors = 1 Then
                        ReDim TxT(3)
                        TxT(0) = "Row Label"
                        TxT(1) = Tmp
                        TxT(2) = "Column Label"
                        TxT(3) = "Cell Variable"
                    Else
                        ReDim TxT(7)
                        TxT(0) = "Row Label"
                        TxT(1) = Tmp
                        TxT(2) = "Column Label"
                        TxT(3) = "Row Label"
                        TxT(4) = Tmp
                        TxT(5) = "Column Label"
                        TxT(6) = "Cell Variable"
                        TxT(7) = "Cell Variable"
                    End If
				
				Case Else
                    If _boxPlot.NumFactors = 1 Then
                        ReDim TxT(3)
                        TxT(0) = "Grouping Variable"
                        TxT(1) = "Group Levels"
                        TxT(2) = "Value"
                        TxT(3) = "Cell Variable"
                    Else
                        ReDim TxT(7)
                        TxT(0) = "Grouping Variable A"
                        TxT(1) = "Group Levels A"
                        TxT(2) = "Group Levels A"
                        TxT(3) = "Grouping Variable B"
                        TxT(4) = "Group Levels B"
                        TxT(5) = "Group Levels B"
                        TxT(6) = "Cell Variable"
                        TxT(7) = "Cell Variable"
                    End If
                    
            End Select
            
            ' _itemIndexMap converts the one-based list row into a TextLabels index. A mapped
            ' value of 0 or less means the row has no label record. In that case the handler skips
            ' everything below, including the preview refresh.
            TempGroup = _itemIndexMap(Me.GetCheckedListBox50.SelectedIndex + 1)
            
            D = Me.GetCheckedListBox50.GetItemChecked(Me.GetCheckedListBox50.SelectedIndex)
            
            If TempGroup > 0 Then
                
                ChartHelpers.FillComboFromDelimited(ComboBoxNC78, TxT(TempGroup - 1))
                
                With _boxPlot.Legend.TextLabels(TempGroup)
                    ' Two panels follow the Show flag here, and both are disabled together when
                    ' the label is hidden.
                    If D = False Then
                        .Show = 0
                        Me.GetPanelNC522.Enabled = False
                        Me.GetPanelNC322.Enabled = False
                    Else
                        .Show = 1
                        Me.GetPanelNC522.Enabled = True
                        Me.GetPanelNC322.Enabled = True
                    End If
                    
                    If .ShowByGroups = 0 Then
                        CheckBoxNC48.Checked = False
                    Else
                        CheckBoxNC48.Checked = True
                    End If
                    
                    If .CustomFont = 0 Then
                        CheckBoxNC88.Checked = False
                    Else
                        CheckBoxNC88.Checked = True
                    End If
                    If .CustomLayout = 0 Then
                        CheckBoxNC86.Checked = False
                    Else
                        CheckBoxNC86.Checked = True
                    End If
                    If .CustomWidth = 0 Then
                        CheckBoxNC84.Checked = False
                    Else
                        CheckBoxNC84.Checked = True
                    End If
                    If .CustomLength = 0 Then
                        CheckBoxNC82.Checked = False
                    Else
                        CheckBoxNC82.Checked = True
                    End If
                    If .CustomTitle = 0 Then
                        Me.CheckBoxNC63.Checked = False
                    Else
                        Me.CheckBoxNC63.Checked = True
                    End If
                    ' The stored ShowSymbols and LabelOrder values are used directly as combo item
                    ' positions. They must lie between -1 and the item count minus 1, or the
                    ' SelectedIndex setter throws ArgumentOutOfRangeException.
                    ComboBoxNC36.SelectedIndex = .ShowSymbols
                    ComboBoxNC44.SelectedIndex = .LabelOrder
                    TextBoxNC40.Text = .CombiningText
                    
                    ComboBoxNC78.Text = .TxT.Text
                    
                    If .NewColumn = 0 Then
                        CheckBoxNC68.Checked = False
                    Else
                        CheckBoxNC68.Checked = True
                    End If
                    If .ShowVertSpace = 0 Then
                        CheckBoxNC66.Checked = False
                    Else
                        CheckBoxNC66.Checked = True
                    End If
                    
                    TextBoxNC60.Text = .title.Text
                    
                    ComboBoxNC78.Text = .TxT.Text
                    
                    ' Width, length and vertical spacing are converted with CDec for the spin
                    ' boxes. Each one must fit that spin box's range, or the Value setter throws.
                    Me.GetSpinBoxNC72.Value = CDec(.Width)
                    Me.GetSpinBoxNC70.Value = CDec(.Length)
                    Me.GetSpinBoxNC64.Value = CDec(.VerticalSpace)
                    
                End With
                RunBackgroundUpdate()
            End If
            
        End Sub
        
        Private Sub OnBoxPlotLegendSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim TempGroup As Integer
            Dim D As Boolean
            Dim TxT(3) As String
            
            TxT(0) = "Grouping Variable"
            TxT(1) = "Group Levels"
            TxT(2) = "Value"
            TxT(3) = "Value"
            
            ' Box-plot legend rows go through _boxLabIndexes into LegendBP.Lab, starting with the
            ' one-based SelectedIndex + 1. Only a positive mapped index loads settings and
            ' refreshes the preview.
            TempGroup = _boxLabIndexes(Me.GetCheckedListBoxControl58.SelectedIndex + 1)
            D = Me.GetCheckedListBoxControl58.GetItemChecked(Me.GetCheckedListBoxControl58.SelectedIndex)
            
            If TempGroup > 0 Then
                
                With _boxPlot.LegendBP.Lab(TempGroup)
                    
                    ' The check state sets the label's Show flag. Both editing panels for this
                    ' label are enabled or disabled together.
                    If D = False Then
                        .Show = 0
                        Me.GetPanelControl42.Enabled = False
                        Me.GetPanelControl60.Enabled = False
                    Else
                        .Show = 1
                        Me.GetPanelControl42.Enabled = True
                        Me.GetPanelControl60.Enabled = True
                    End If
                    
                    If .ShowByGroups = 0 Then
                        CheckBoxControl56.Checked = False
                    Else
                        CheckBoxControl56.Checked = True
                    End If
                    ' CustomLabel is read here but not in the text-label handler. For a box-plot
                    ' label, it sets checkBox5.
                    If .CustomLabel = 0 Then
                        checkBox5.Checked = False
                    Else
                        checkBox5.Checked = True
                    End If
                    
                    If .CustomFont = 0 Then
                        CheckBoxControl84.Checked = False
                    Else
                        CheckBoxControl84.Checked = True
                    End If
                    
                    If .CustomLayout = 0 Then
                        CheckBoxControl82.Checked = False
                    Else
                        CheckBoxControl82.Checked = True
                    End If
                    
                    If .CustomSize = 0 Then
                        CheckBox16.Checked = False
                    Else
                        CheckBox16.Checked = True
                    End If
                    
                    If .NewColumn = 0 Then
                        CheckBoxControl76.Checked = False
                    Else
                        CheckBoxControl76.Checked = True
                    End If
                    
                    If .ShowVertSpace = 0 Then
                        CheckBoxControl74.Checked = False
                    Else
                        CheckBoxControl74.Checked = True
                    End If
                    
                    If .CustomTitle = 0 Then
                        CheckBoxControl70.Checked = False
                    Else
                        CheckBoxControl70.Checked = True
                    End If
                    
                    ' As in the text-label handler, ShowSymbols and LabelOrder are used directly
                    ' as combo indexes. They must be valid positions in ComboBoxControl46 and
                    ' ComboBoxControl52.
                    ComboBoxControl46.SelectedIndex = .ShowSymbols
                    ComboBoxControl52.SelectedIndex = .LabelOrder
                    TextBoxControl48.Text = .CombiningText
                    Me.GetTextBox1.Text = .TxT.Text
                    TextBoxControl68.Text = .title.Text
                    TextBoxControl68.Text = .title.Text
                    ' SymbolSize and VerticalSpace are converted to Decimal for the spin boxes.
                    ' Each must lie within its spin box's range.
                    SpinBox3.Value = CDec(.SymbolSize)
                    SpinBoxControl72.Value = CDec(.VerticalSpace)
                    
                End With
                
                RunBackgroundUpdate()
                
            End If
            
        End Sub
        
        ''' <summary>
        ''' Hides LabelSlot94 and ComboBoxSlot92, then moves three controls to fixed left pixel
        ''' positions (5, 132 and 180) so they sit in a row without the hidden pair. It also gives
        ''' two combo boxes fixed Tag strings.
        ''' </summary>
        Private Sub ArrangeControls()
            
            LabelSlot94.Visible = False
            Me.GetComboBoxSlot92.Visible = False
            LabelSlot37.Left = 5
            SpinBoxSlot38.Left = 132
            LabelSlot36.Left = 180
            
            ' The Tag strings are constants; any code that reads these tags must compare against
            ' these exact values.
            Me.GetComboBoxSlot96.Tag = "COMMAND20"
            Me.GetComboBoxSlot92.Tag = "COMMAND51"
            
        End Sub
        
        ''' <summary>
        ''' Value labels map list rows through _vLabIndexMap into ValueLabels2. The check state is
        ''' read before the index is validated.
        ''' </summary>
        Private Sub OnVerticalLabelSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim TempGroup As Integer
            Dim D As Boolean
            
            D = Me.GetCheckedList1.GetItemChecked(Me.GetCheckedList1.SelectedIndex)
            TempGroup = _vLabIndexMap(Me.GetCheckedList1.SelectedIndex + 1)
            
            ' The mapped index must lie in 1..NumVLab. For example, with NumVLab = 3, a mapped
            ' value of 4 or 0 leaves the model and controls untouched. Unlike the other legend
            ' handlers, this one does not call RunBackgroundUpdate afterwards.
            If TempGroup <= _boxPlot.Legend.NumVLab And TempGroup > 0 Then
                
                With _boxPlot.Legend.ValueLabels2(TempGroup)
                    ' Only the single Panel102 follows the Show flag for value labels.
                    If D = False Then
                        .Show = 0
                        Me.GetPanel102.Enabled = False
                    Else
                        .Show = 1
                        Me.GetPanel102.Enabled = True
                    End If
                    
                    If .CustomFont = 0 Then
                        CheckBox28.Checked = False
                    Else
                        CheckBox28.Checked = True
                    End If
                    
                    If .CustomLayout = 0 Then
                        CheckBox27.Checked = False
                    Else
                        CheckBox27.Checked = True
                    End If
                    
                    If .CustomTitle = 0 Then
                        CheckBox20.Checked = False
                    Else
                        CheckBox20.Checked = True
                    End If
                    
                    If .CustomWidth = 0 Then
                        CheckBox262.Checked = False
                    Else
                        CheckBox262.Checked = True
                    End If
                    
                    If .CustomLength = 0 Then
                        CheckBox25.Checked = False
                    Else
                        CheckBox25.Checked = True
                    End If
                    
                    If .NewColumn = 0 Then
                        CheckBox22.Checked = False
                    Else
                        CheckBox22.Checked = True
                    End If
                    
                    If .ShowVertSpace = 0 Then
                        CheckBox21.Checked = False
                    Else
                        CheckBox21.Checked = True
                    End If
                    
                    ' The label text, title, width, length and vertical spacing are copied into
                    ' the value-label controls. The spin box values must fit their ranges, or the
                    ' Value setter throws.
                    TextBox23.Text = .TxT.Text
                    TextBox19.Text = .title.Text
                    Me.GetSpinBox13.Value = CDec(.Width)
                    Me.GetSpinBox122.Value = CDec(.Length)
                    Me.GetSpinBox11.Value = CDec(.VerticalSpace)
                    
                End With
            End If
            
        End Sub
    End Class
End Namespace
