#Region "Imports"

Imports RENLEVO.DB
Imports RENLEVO.DB.Tables
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Drawing.Drawing2D
Imports Nevron.Chart
Imports EXTREME.Core
Imports EXTREME.Numerics
Imports EXTREME.Statistics
Imports EXTREME.Statistics.Graphics
Imports EXTREME.Statistics.ANOVA
Imports EXTREME.DesignOfExperiments
Imports EXTREME.Mathematics
Imports EXTREME.Statistics.Regression
Imports EXTREME.Statistics.MultipleRegression
Imports EXTREME.Statistics.BootStrapping
Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region " Procedures (Panel) "

    ''' <summary>
    ''' One handler is shared by all the setting combos. It picks the model field by comparing
    ''' control names, so each combo needs a distinct Name. Every branch copies the list index into
    ''' the model and then ends in one redraw.
    ''' </summary>
    Private Sub ComboSettingChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Events fired while the form is still filling its controls are ignored here, so setting
        ' initial combo values neither writes back into the model nor starts a redraw.
        If _isLoaded = False Then
            Return
        End If

        Dim CurCtrlObj As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)
        Dim CurName As String = CurCtrlObj.Name

        If CurName = ComboBox2.Name Then 'Line shade direction changed
            Me.Plot.PlotLines(1).PlotLineShade.FillDirection = ComboBox2.SelectedIndex
        ElseIf CurName = ComboBox35.Name Then 'Line shade direction changed
            Me.Plot.PlotLines(2).PlotLineShade.FillDirection = ComboBox35.SelectedIndex
        ElseIf CurName = ComboBox4.Name Then 'Line shade direction changed
            Me.Plot.PlotLines(1).PlotLineShade.FillDirection = ComboBox4.SelectedIndex
        ElseIf CurName = ComboBoxSlot13.Name Then 'VGrp label color source changed
            Me.Plot.Legend.VLabColorSource = ComboBoxSlot13.SelectedIndex
        ElseIf CurName = ComboBoxSlot42.Name Then 'VGrp label width style source changed
            Me.Plot.Legend.VLabWidthSource = ComboBoxSlot42.SelectedIndex
            ' Width source 0 leaves the width unused, so its panel is disabled. Any other source
            ' enables it.
            If Me.Plot.Legend.VLabWidthSource = 0 Then 'Cannot edit width
                PanelSlot36.Enabled = False
            Else 'Can change width
                PanelSlot36.Enabled = True
            End If
        ElseIf CurName = ComboBoxSlot19.Name Then 'SLab label color source changed
            Me.Plot.Legend.SLabColorSource = ComboBoxSlot19.SelectedIndex
        ElseIf CurName = ScaleComboBox.Name Then  'Legend Item in active box changed
            Me.Plot.Legend.ActiveOnlyIfMultiGroups = ScaleComboBox.SelectedIndex

        ElseIf CurName = ComboBox62.Name Then 'Changed legend group label
            ' The map is read at SelectedIndex + 1, so list position 0 reads entry 1, and no
            ' selection (-1) reads entry 0.
            Dim ID As Integer = _groupIndexMap(GetCheckedList1.SelectedIndex + 1)
            Me.Plot.Legend.TextLabels(ID).LabelOrder = ComboBox62.SelectedIndex

        ElseIf CurName = ComboBox27.Name Then  'Legend fill direction changed
            Me.Plot.Legend.EntryDirection = ComboBox27.SelectedIndex
        ElseIf CurName = ComboBox12.Name Then  'Legend num colums changed
            Me.Plot.Legend.NumColumns = ComboBox12.SelectedIndex

        ElseIf CurName = ComboBox34.Name Then 'GrpT label color source changed
            Me.Plot.Legend.TLabColorSource = ComboBox34.SelectedIndex
        ElseIf CurName = ComboBox25.Name Then 'GrpT label width style source changed
            Me.Plot.Legend.TLabWidthSource = ComboBox25.SelectedIndex
            If Me.Plot.Legend.TLabWidthSource = 0 Then 'Cannot edit width
                PanelSlot02.Enabled = False
            Else 'Can change width
                PanelSlot02.Enabled = True
            End If
        ElseIf CurName = ComboBox19.Name Then 'GrpG label color source changed
            Me.Plot.Legend.GLabColorSource = ComboBox19.SelectedIndex

        ElseIf CurName = ComboBoxSlot22.Name Then  'Table label format change
            Me.Plot.AtRiskTable.TableContents = ComboBoxSlot22.SelectedIndex

        ElseIf CurName = ComboBoxSlot10.Name Then 'Changed fontcolor
            Me.Plot.AtRiskTable.Table.GLabColorSource = ComboBoxSlot10.SelectedIndex
        ElseIf CurName = ComboBoxSlot25.Name Then 'Add gvalue to group label
            Me.Plot.AtRiskTable.GValueColorSource = ComboBoxSlot25.SelectedIndex

        ElseIf CurName = ComboBoxSlot45.Name Then  'change Table line display type
            ' With censor or data symbols present, the list index is stored directly as the line
            ' label type.
            If Me.Plot.HasCensorSyms Or Me.Plot.HasDataSyms Then 'Allow line display options
                Me.Plot.AtRiskTable.GroupLineLabelType = ComboBoxSlot45.SelectedIndex
            Else 'No line display options (Only symbol choice or none)
                ' Without censor or data symbols, this combo holds a shorter list, so list
                ' positions 0 to 4 map to line label types 0, 1, 4, 5 and 8. Any other index
                ' leaves the current type unchanged.
                Select Case ComboBoxSlot45.SelectedIndex
                    Case 0
                        Me.Plot.AtRiskTable.GroupLineLabelType = 0
                    Case 1
                        Me.Plot.AtRiskTable.GroupLineLabelType = 1
                    Case 2
                        Me.Plot.AtRiskTable.GroupLineLabelType = 4
                    Case 3
                        Me.Plot.AtRiskTable.GroupLineLabelType = 5
                    Case 4
                        Me.Plot.AtRiskTable.GroupLineLabelType = 8
                End Select
            End If
            UpdateAtRiskLineLabels()
        ElseIf CurName = DropDownAtRiskTableShowGroups.Name Then 'Change legend item
            Me.Plot.AtRiskTable.Table.ActiveOnlyIfMultiGroups = DropDownAtRiskTableShowGroups.SelectedIndex
        ElseIf CurName = ComboBoxSlot35.Name Then 'Change label width source
            Me.Plot.AtRiskTable.Table.GLabWidthSource = ComboBoxSlot35.SelectedIndex
            If Me.Plot.AtRiskTable.Table.GLabWidthSource = 0 Then 'Cannot edit width
                PanelSlot502.Enabled = False
            Else 'Can change width
                PanelSlot502.Enabled = True
            End If

        ElseIf CurName = ComboBoxSlot43.Name Then  'table label style change
            Me.Plot.AtRiskTable.LineSymSource = CType(ComboBoxSlot43.SelectedIndex, KMPlotFileModule.LegendSymbolSource)
            ' The symbol panel is disabled only when the source is LinearScale.
            PanelSlot39.Enabled = Not (Me.Plot.AtRiskTable.LineSymSource = KMPlotFileModule.LegendSymbolSource.LinearScale)

        ElseIf CurName = ComboBoxSlot41.Name Then 'Use actual size symbols
            Me.Plot.AtRiskTable.Table.GLabUseActualSymSize = ComboBoxSlot41.SelectedIndex

        ElseIf CurName = ComboBox24.Name Then 'GrpG label width style source changed
            Me.Plot.Legend.GLabWidthSource = ComboBox24.SelectedIndex
            If Me.Plot.Legend.GLabWidthSource = 0 Then 'Cannot edit width
                Panel45.Enabled = False
            Else 'Can change width
                Panel45.Enabled = True
            End If

        ElseIf CurName = ComboBox32.Name Then 'Legend label display changed
            If Me.Plot.HasCensorSyms Or Me.Plot.HasDataSyms Then 'Allow line display options
                Me.Plot.Legend.GLabLineDisplayType = ComboBox32.SelectedIndex
            Else 'No line display options (Only symbol choice or none)
                ' Same remapping for the legend: with no symbols, positions 0, 1 and 2 become
                ' display types 0, 3 and 4.
                Select Case ComboBox32.SelectedIndex
                    Case 0
                        Me.Plot.Legend.GLabLineDisplayType = 0
                    Case 1
                        Me.Plot.Legend.GLabLineDisplayType = 3
                    Case 2
                        Me.Plot.Legend.GLabLineDisplayType = 4
                End Select
            End If

            ' Panels are enabled from the stored display type, not the list index, so both the
            ' full and the shortened list give the same result.
            Select Case Me.Plot.Legend.GLabLineDisplayType

                Case 0
                    Panel16.Enabled = False
                    Panel27.Enabled = True
                Case 1
                    Panel16.Enabled = True
                    Panel27.Enabled = True
                Case 2
                    Panel16.Enabled = True
                    Panel27.Enabled = False
                Case 3, 4
                    Panel16.Enabled = False
                    Panel27.Enabled = False
            End Select
        ElseIf CurName = ComboBox54.Name Then 'Index changed on labels
            Me.Plot.LegendLineSymSource = CType(ComboBox54.SelectedIndex, KMPlotFileModule.LegendSymbolSource)
            Panel4.Enabled = Not (Me.Plot.LegendLineSymSource = KMPlotFileModule.LegendSymbolSource.LinearScale)
        ElseIf CurName = ComboBox110.Name Then 'Use actual size symbols
            Me.Plot.Legend.GLabUseActualSymSize = ComboBox110.SelectedIndex
        ElseIf CurName = ComboBox53.Name Then 'Use actual size symbols
            Me.Plot.Legend.SLabUseActualSymSize = ComboBox53.SelectedIndex
        ElseIf CurName = ComboBox43.Name Then 'Square versus actual symbol in plot
            Me.Plot.Legend.SLabDisplayAsSquares = ComboBox43.SelectedIndex
        ElseIf CurName = ComboBox13.Name Then 'Legend vertical spacing
            Me.Plot.Legend.VertSpacingType = ComboBox13.SelectedIndex
        ElseIf CurName = ComboBox2.Name Then 'Table vertical spacing
            Me.Plot.AtRiskTable.Table.VertSpacingType = ComboBox2.SelectedIndex

        ElseIf CurName = ComboBox2.Name Then 'Change log base (Prob -- cloglog)
            Me.Plot.Axis(2).LogBaseId = ComboBox2.SelectedIndex
            ' Axis 3 always takes axis 2's log base, so the pair cannot drift apart.
            Me.Plot.Axis(3).LogBaseId = Me.Plot.Axis(2).LogBaseId
        ElseIf CurName = ComboBox3.Name Then 'Change log format (Prob -- cloglog)
            Me.Plot.Axis(2).LogFormat = ComboBox3.SelectedIndex
            ' Axis 3 copies axis 2's log format for the same reason.
            Me.Plot.Axis(3).LogFormat = Me.Plot.Axis(2).LogFormat

        Else
            'Can be axis scale or log settings
            If CurName = ComboBox1.Name Then 'Change axis scale
                ' ComboBox1 sets the scale of axis 0, and ComboBox4 sets axis 1.
                ApplyAxisScale(0)
            ElseIf ComboBox1.Name = CurName Then 'Change log base
                Me.Plot.Axis(0).LogBaseId = ComboBox1.SelectedIndex
                ' Axis 1 mirrors axis 0's log base.
                Me.Plot.Axis(1).LogBaseId = Me.Plot.Axis(0).LogBaseId
            ElseIf ComboBox26.Name = CurName Then 'Change log format
                Me.Plot.Axis(0).LogFormat = ComboBox26.SelectedIndex
                ' Axis 1 mirrors axis 0's log format.
                Me.Plot.Axis(1).LogFormat = Me.Plot.Axis(0).LogFormat
            ElseIf ComboBox4.Name = CurName Then 'Change axis scale
                ApplyAxisScale(1)
            End If
        End If

        'Update everything on the page
        Me.StartBackgroundRedraw()

    End Sub

    ''' <summary>
    ''' Records the combo text as it is when this event fires.
    ''' </summary>
    Private Sub CaptureComboText(ByVal sender As Object, ByVal e As EventArgs)
        _previousText = CType(sender, System.Windows.Forms.ComboBox).Text
    End Sub

#End Region

#Region " Procedures (Toolbar) "

    Private Sub RefreshPlotClick(ByVal sender As Object, ByVal e As EventArgs) Handles Menu_File_New.Click

        'Updates the entire model object using data from the panel.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        'Post data to the model object
        Me.Plot.ApplyDefaults()

        'Changes numbers for coordinates
        AxisHelper.ApplyAxisLabels(Me.Plot.Axis, Me.PlotInput.SPL.Labels)

        ' IsLoading stays at 1 while the controls are refilled from the model and goes back to 0
        ' afterwards. No Try block guards this, so an exception in InitializePlotOptions leaves it
        ' at 1.
        IsLoading = 1

        'Post the current model object data to the screen
        Cursor.Current = Cursors.WaitCursor
        InitializePlotOptions()
        Cursor.Current = Cursors.WaitCursor

        IsLoading = 0
        Cursor.Current = Cursors.Default

        'Updates the preview window
        Me.StartBackgroundRedraw()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub LoadDataFileClick(ByVal sender As Object, ByVal e As EventArgs) Handles Menu_File_Load.Click
        Dim dlgOpen As New OpenFileDialog

        'Set values
        With dlgOpen
            ' The file filter follows the plot's data kind. Kinds not listed here accept any file.
            Select Case Me.Plot.DataType
                Case KMPlotFileModule.DataKind.Empty, KMPlotFileModule.DataKind.Frame, KMPlotFileModule.DataKind.Axes, KMPlotFileModule.DataKind.Grid
                    .Filter = "RENLEVO (*.kms)|*.kms"
                    .Title = "Open data information from *.kms file..."
                Case KMPlotFileModule.DataKind.Background
                    .Filter = "RENLEVO (*.kmstat)|*.kmstat"
                    .Title = "Open data information from *.kmstat file..."
                Case KMPlotFileModule.DataKind.Interior
                    .Filter = "RENLEVO (*.fpt)|*.fpt"
                    .Title = "Open data information from *.fpt file..."
                Case KMPlotFileModule.DataKind.ConfidenceBand
                    .Filter = "RENLEVO (*.lsm)|*.lsm"
                    .Title = "Open data information from *.lsm file..."
                Case KMPlotFileModule.DataKind.MainFill
                    .Filter = "RENLEVO (*.rci)|*.rci"
                    .Title = "Open data information from *.rci file..."
                Case Else
                    .Filter = "RENLEVO (*.*)|*.*"
                    .Title = "Open data information from *.* file..."
            End Select

            ' The dialog opens in the folder stored in GlobalSettings.CategoryNameFormat. A
            ' successful pick replaces that value with the chosen file's folder.
            .InitialDirectory = GlobalSettings.CategoryNameFormat

            'Get the file value
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                GlobalSettings.CategoryNameFormat = PathHelper.GetFolderName(.FileName)

                Dim SW As New StreamReader(dlgOpen.FileName)
                ' The whole file is read as one string and passed through FormatTextConverter
                ' before the model parses it.
                Dim NKD As String = SW.ReadToEnd()
                SW.Close()
                Me.Plot.ReadFromString(FormatTextConverter.FromStringArrayToString(NKD))

                ' The controls are refilled from the newly read model before the redraw starts, so
                ' the screen and the preview agree.
                IsLoading = 1
                Try
                    InitializePlotOptions()
                Finally
                    IsLoading = 0
                End Try
                Me.StartBackgroundRedraw()

            End If

        End With

    End Sub


#End Region

End Class
End Namespace
