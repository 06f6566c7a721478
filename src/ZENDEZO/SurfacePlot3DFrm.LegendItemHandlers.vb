' Event handlers for the 3D surface plot editor form. Selecting an item in a legend list copies
' that item's stored settings into the editing controls: plot comments, value labels, symbol
' labels and extra symbols. The surface-zone radio buttons instead write their choice into
' SurfacePlot. List boxes count from 0 while the model collections are read from 1, so each
' handler adds one to the selected index. Value and symbol labels also go through an index map,
' and the result is range-checked before use.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    Private Sub OnCommentSelected(ByVal sender As Object, ByVal e As EventArgs)
        ' SelectedIndex is -1 when no row is selected, so nothing is loaded in that case.
        If GetCheckedListBox48().SelectedIndex > -1 Then
            ' List row 0 reads Comments(1), because the comment collection is read from 1.
            Dim comment = SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1)
            ' Active is stored as an integer: 0 disables the comment's editing panel and any other
            ' value enables it.
            If comment.Active = 0 Then
                GetPanelSlot5().Enabled = False
            Else
                GetPanelSlot5().Enabled = True
            End If
            GetTextBoxSlot5().Text = comment.Text
            ' The location, rotation and shift values are each indexed by comment.LayType, so the
            ' controls show the values for the comment's current layout type.
            GetTextBoxSlot7().Text = comment.LocationV(comment.LayType)
            GetTextBoxSlot6().Text = comment.LocationH(comment.LayType)
            GetSpinBoxSlot1().Value = comment.Rotation(comment.LayType)
            GetSpinBoxSlot2().Value = comment.ShiftV(comment.LayType)
            GetSpinBoxSlot3().Value = comment.ShiftH(comment.LayType)
            ' Redraws the plot once all controls hold the selected comment's values.
            RefreshPlot(False)
        End If
    End Sub

    Private Sub OnVerticalLabelChecked(ByVal sender As Object, ByVal e As EventArgs)
        Dim isChecked As Boolean
        Dim index As Integer

        index = GetCheckedListBox45().SelectedIndex
        If index < 0 Then Exit Sub
        isChecked = GetCheckedListBox45().GetItemChecked(index)

        ' The map turns a list position into a label number, so list row 0 reads _vLabIndexMap(1);
        ' rows and labels need not line up one to one.
        Dim labIndex = _vLabIndexMap(index + 1)
        ' A mapped value of 0 or above NumVLab loads nothing, which leaves the controls showing
        ' the previous label.
        If labIndex <= SurfacePlot.Legend.NumVLab And labIndex > 0 Then
            With SurfacePlot.Legend.ValueLabels2(labIndex)
                ' This handler only reads Show to enable or disable the panel. The symbol label
                ' handler below instead writes Show from the check state.
                If .Show = 0 Then
                    GetPanelControl23().Enabled = False
                Else
                    GetPanelControl23().Enabled = True
                End If
                ' Each Custom flag is an integer: 0 clears its checkbox and any nonzero value
                ' checks it.
                If .CustomFont = 0 Then
                    CheckBoxControl36.Checked = False
                Else
                    CheckBoxControl36.Checked = True
                End If
                If .CustomLayout = 0 Then
                    CheckBoxControl35.Checked = False
                Else
                    CheckBoxControl35.Checked = True
                End If
                If .CustomTitle = 0 Then
                    CheckBox53.Checked = False
                Else
                    CheckBox53.Checked = True
                End If
                If .CustomWidth = 0 Then
                    CheckBoxControl34.Checked = False
                Else
                    CheckBoxControl34.Checked = True
                End If
                If .CustomLength = 0 Then
                    CheckBoxControl33.Checked = False
                Else
                    CheckBoxControl33.Checked = True
                End If
                If .NewColumn = 0 Then
                    CheckBox13.Checked = False
                Else
                    CheckBox13.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    CheckBox40.Checked = False
                Else
                    CheckBox40.Checked = True
                End If

                GetTextBox4().Text = .TxT.Text
                GetTextBox52().Text = .Title.Text
                GetSpinBoxControl27().Value = .Width
                GetSpinBoxControl25().Value = .Length
                GetSpinBox39().Value = .VerticalSpace
            End With
        End If
    End Sub

    Private Sub OnSymbolLabelChecked(ByVal sender As Object, ByVal e As EventArgs)
        Dim isChecked As Boolean
        Dim index As Integer

        index = GetCheckedListBox44().SelectedIndex
        If index < 0 Then Exit Sub
        isChecked = GetCheckedListBox44().GetItemChecked(index)

        ' Same mapping as for value labels, through _sLabIndexMap, with the result bounded by
        ' NumSLab.
        Dim labIndex = _sLabIndexMap(index + 1)
        If labIndex <= SurfacePlot.Legend.NumSLab And labIndex > 0 Then
            With SurfacePlot.Legend.SymbolLabels(labIndex)
                ' The row's check state is stored back into Show as 0 or 1, and the panel's
                ' enabled state follows it.
                If isChecked = False Then
                    .Show = 0
                    GetPanelControl48().Enabled = False
                Else
                    .Show = 1
                    GetPanelControl48().Enabled = True
                End If
                If .CustomFont = 0 Then
                    CheckBoxControl55.Checked = False
                Else
                    CheckBoxControl55.Checked = True
                End If
                If .CustomLayout = 0 Then
                    CheckBoxControl54.Checked = False
                Else
                    CheckBoxControl54.Checked = True
                End If
                If .CustomTitle = 0 Then
                    CheckBoxA.Checked = False
                Else
                    CheckBoxA.Checked = True
                End If
                If .CustomSize = 0 Then
                    CheckBox19.Checked = False
                Else
                    CheckBox19.Checked = True
                End If

                GetTextBox5().Text = .TxT.Text
                GetTextBoxA().Text = .Title.Text
                ' A size of 0 or less is replaced by 100 and saved on the label, so the spin box
                ' never receives a non-positive value. For example, a stored SymbolSize of -5
                ' becomes 100 in both the label and the spin box.
                If .SymbolSize > 0 Then
                    GetSpinBox17().Value = .SymbolSize
                Else
                    .SymbolSize = 100
                    GetSpinBox17().Value = .SymbolSize
                End If
                If .NewColumn = 0 Then
                    CheckBox142.Checked = False
                Else
                    CheckBox142.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    CheckBox43.Checked = False
                Else
                    CheckBox43.Checked = True
                End If

                GetSpinBox42().Value = .VerticalSpace
                ' ApplyLegendSettings runs only while _isInitialized is False.
                If _isInitialized = False Then
                    ApplyLegendSettings()
                End If
            End With
        End If
    End Sub

    Private Sub OnExtraSymbolSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim symbolIndex As Integer
        ' Adding one turns "no selection" (-1) into 0, which the next check rejects.
        symbolIndex = GetCheckedListBox47().SelectedIndex + 1
        If symbolIndex < 1 Then Exit Sub

        With SurfacePlot.ExtraSymbols.Ref(symbolIndex)
            If .Active = 0 Then
                GetPanelSlot6().Enabled = False
            Else
                GetPanelSlot6().Enabled = True
            End If

            GetTextBoxSlot9().Text = .LocationX
            GetTextBoxSlot8().Text = .LocationY

            ' Draws a preview of the symbol's group into the split button's image.
            PlotFormFactory.DrawSymbolImage(3, SurfacePlot.ExtraSymbols.Group(symbolIndex), SplitButtonSlot2.Image)
        End With

    End Sub

    Private Sub OnSurfaceZoneChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' While _eventsEnabled is False, radio button changes leave SurfacePlot unchanged.
        If _eventsEnabled Then
            Dim s As String
            ' A switch between buttons raises CheckedChanged on both the button being cleared and
            ' the one being checked. Only the newly checked button gets past here, so the zone
            ' type is set and the plot redrawn once.
            If CType(sender, RadioButton).Checked Then
                s = CType(sender, RadioButton).Name
                ' Buttons are matched by their Name, so the case labels depend on each radio
                ' button keeping a distinct name.
                Select Case s
                    Case Radio04.Name
                        ' The NC spin box is editable only for the None zone type, and Flat and
                        ' Stepped disable it.
                        GetSpinBoxNC().Enabled = True
                        SurfacePlot.SurfaceZonesType = SurfacePlotBuilder.SurfaceZonesKind.None
                    Case Radio03.Name
                        GetSpinBoxNC().Enabled = False
                        SurfacePlot.SurfaceZonesType = SurfacePlotBuilder.SurfaceZonesKind.Flat
                    Case Radio05.Name
                        GetSpinBoxNC().Enabled = False
                        SurfacePlot.SurfaceZonesType = SurfacePlotBuilder.SurfaceZonesKind.Stepped
                End Select
                RefreshPlot(False)
            End If
        End If
    End Sub

End Class
End Namespace
