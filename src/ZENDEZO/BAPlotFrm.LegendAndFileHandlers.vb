' Event handlers for the plot settings form. Legend radio buttons and option combo boxes write the
' chosen index straight into the shared _plot object. The File menu resets, loads or saves those
' settings as text. The option handlers do nothing until _initialized is set, and every path that
' changes _plot ends by calling StartBackgroundRender so the preview is redrawn. Reset and load
' refill the controls through InitializeControls while _loadingFlag is 1.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits Form

    '=======================================================================================
    '=== Symbol Forms Variables
    '=======================================================================================

    'Input Variables

    'Form Initialization

    '=======================================================================================
    '=== Symbol & Label Forms
    '=======================================================================================
    Private Sub OnLegendPositionChecked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Events raised while the form is still being built are ignored, so filling in the
        ' controls cannot change _plot.
        If _initialized = False Then
            Exit Sub
        End If

        ' Switching radio buttons raises an event for the button losing its check as well as for
        ' the one gaining it; only the newly checked button is acted on, so each click gives one
        ' update.
        If CType(sender, RadioButton).Checked = False Then
            Exit Sub
        End If

        ' The sender is matched by control name, so each radio button needs a distinct Name.
        Dim NameIt As String = CType(sender, RadioButton).Name

        ' Each button maps to a pair: Inside (0 or 1) and a Position index. For example, RadioBar
        ' gives Inside 0 and Position 10, while RadioCandle gives Inside 1 and Position 12. A
        ' sender matching no case leaves the legend unchanged but still triggers a redraw.
        Select Case NameIt
            Case RadioSmooth.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 0
            Case RadioRegression.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 1
            Case RadioDot.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 2
            Case RadioBubble.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 3
            Case RadioStep.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 4
            Case RadioPie.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 5
            Case RadioScatter.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 6
            Case RadioDate.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 7
            Case RadioLog.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 8
            Case RadioArea.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 9
            Case RadioBar.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 10
            Case RadioLine.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 11
            Case RadioButton4.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 13
            Case RadioButton3.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 14
            Case RadioButton2.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 15
            Case RadioButton1.Name
                _plot.Legend.Inside = 0
                _plot.Legend.Position = 16

            Case RadioLinear.Name
                _plot.Legend.Inside = 1
                _plot.Legend.Position = 0
            Case RadioContour.Name
                _plot.Legend.Inside = 1
                _plot.Legend.Position = 1
            Case RadioRadar.Name
                _plot.Legend.Inside = 1
                _plot.Legend.Position = 2
            Case RadioViolin.Name
                _plot.Legend.Inside = 1
                _plot.Legend.Position = 3
            Case RadioBox.Name
                _plot.Legend.Inside = 1
                _plot.Legend.Position = 4
            Case RadioHistogram.Name
                _plot.Legend.Inside = 1
                _plot.Legend.Position = 5
            Case RadioFunnel.Name
                _plot.Legend.Inside = 1
                _plot.Legend.Position = 7
            Case RadioCandle.Name
                _plot.Legend.Inside = 1
                _plot.Legend.Position = 12
            Case RadioRose.Name
                _plot.Legend.Inside = 1
                _plot.Legend.Position = 10
        End Select

        ' The redraw runs after the legend fields are set, so it sees both new values together.
        StartBackgroundRender()

    End Sub

    Private Sub OnOptionComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If _initialized = False Then
            Exit Sub
        End If

        ' One handler serves many combo boxes, chosen by name. Most cases copy SelectedIndex
        ' unchanged into a plot or legend property, so the item order in each list must match the
        ' numbering that property expects.
        Dim NameIt As String = CType(sender, ComboBox).Name
        Dim GrpNum As Integer
        Dim GrpId As Integer

        Select Case NameIt

            Case ComboBox4.Name 'Line Parms
                _plot.ConnFill.FillDirection = ComboBox4.SelectedIndex

            Case ComboBox82.Name '2 Var Plots - Lines Tab
                _plot.RegFill.FillDirection = ComboBox82.SelectedIndex

            Case ComboBox23.Name
                _plot.LoessFill.FillDirection = ComboBox23.SelectedIndex

            Case ComboBox10.Name
                _plot.MedSmoothFill.FillDirection = ComboBox10.SelectedIndex

            Case ComboBox62.Name
                _plot.PolyFill.FillDirection = ComboBox62.SelectedIndex

            Case ComboBox362.Name
                _plot.Line45FillDirection = ComboBox362.SelectedIndex

            Case ComboBox12.Name
                _plot.SplineFill.FillDirection = ComboBox12.SelectedIndex

            Case ComboBox01.Name
                _plot.ConnLine.Option1 = ComboBox01.SelectedIndex


            Case ComboBox5.Name
                _plot.Legend.VLabColorSource = ComboBox5.SelectedIndex
            Case ComboBox22.Name
                _plot.Legend.VLabWidthSource = ComboBox22.SelectedIndex
                ' A width source of 0 disables Panel92; any other index enables it.
                If _plot.Legend.VLabWidthSource = 0 Then
                    Panel92.Enabled = False
                Else
                    Panel92.Enabled = True
                End If

            Case ComboBox1.Name
                _plot.Legend.SLabColorSource = ComboBox1.SelectedIndex

            Case ModeComboBox.Name
                _plot.Legend.ActiveOnlyIfMultiGroups = ModeComboBox.SelectedIndex

            Case ComboBox6.Name
                ' The target group comes from _intArrayA at the list selection plus one. For
                ' example, selected index 0 reads _intArrayA(1), and no selection (-1) reads
                ' _intArrayA(0).
                GrpNum = _intArrayA(GetCheckedListBox1.SelectedIndex + 1)
                With _plot.Legend.TextLabels(GrpNum)
                    .ShowSymbols = ComboBox6.SelectedIndex
                End With

            Case ComboBox7.Name
                GrpId = _intArrayA(GetCheckedListBox1.SelectedIndex + 1)
                With _plot.Legend.TextLabels(GrpId)
                    .LabelOrder = ComboBox7.SelectedIndex
                End With

            Case ComboBox14.Name
                _plot.Legend.EntryDirection = ComboBox14.SelectedIndex

            Case ComboBox8.Name
                _plot.Legend.NumColumns = ComboBox8.SelectedIndex

            Case ComboBox3.Name
                _plot.Legend.TLabColorSource = ComboBox3.SelectedIndex

            Case ComboBox2.Name
                _plot.Legend.TLabWidthSource = ComboBox2.SelectedIndex
                ' Same rule as above: width source 0 disables Panel6, and any other index enables
                ' it.
                If _plot.Legend.TLabWidthSource = 0 Then
                    Panel6.Enabled = False
                Else
                    Panel6.Enabled = True
                End If

            Case ComboBox1.Name
                _plot.Legend.GLabColorSource = ComboBox1.SelectedIndex
            Case ComboBox2.Name
                _plot.Legend.GLabUseActualSymSize = ComboBox2.SelectedIndex
            Case ComboBox3.Name
                _plot.Legend.GLabSymDisplayType = ComboBox3.SelectedIndex

            Case ComboBox5.Name
                _plot.Legend.SLabUseActualSymSize = ComboBox5.SelectedIndex

            Case ComboBox42.Name
                _plot.Legend.SLabDisplayAsSquares = ComboBox42.SelectedIndex

            Case ComboBox13.Name
                _plot.Legend.VertSpacingType = ComboBox13.SelectedIndex


            Case ComboBoxNc2.Name '2 Var Plots - Axes Tab
                ' Axes 2 and 3 always get the same log base. Axis 3 is copied from axis 2 after it
                ' is set.
                _plot.Axis(2).LogBaseId = ComboBoxNc2.SelectedIndex
                _plot.Axis(3).LogBaseId = _plot.Axis(2).LogBaseId
            Case ComboBoxNc3.Name
                _plot.Axis(2).LogFormat = ComboBoxNc3.SelectedIndex
                _plot.Axis(3).LogFormat = _plot.Axis(2).LogFormat
            Case ComboBoxNc1.Name
                ' This box does not set a field directly; UpdateAxisScales(0) rebuilds the scales.
                UpdateAxisScales(0)
            Case ComboBoxSlot12.Name
                ' Axes 0 and 1 are kept in step the same way as axes 2 and 3.
                _plot.Axis(0).LogBaseId = ComboBoxSlot12.SelectedIndex
                _plot.Axis(1).LogBaseId = _plot.Axis(0).LogBaseId
            Case ComboBoxSlot13.Name
                _plot.Axis(0).LogFormat = ComboBoxSlot13.SelectedIndex
                _plot.Axis(1).LogFormat = _plot.Axis(0).LogFormat
            Case ComboBoxSlot09.Name
                UpdateAxisScales(1)

            Case ComboBox52.Name '2 Var Plots - Data Labels
                _plot.DataLabelPosition = ComboBox52.SelectedIndex

        End Select

        ' The redraw happens for every combo change, including a sender that matches no case.
        StartBackgroundRender()

    End Sub

    Private Sub OnRenderClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_New.Click
        ' Pending window messages are processed before the wait cursor is shown.
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' The plot type and agreement setting come from _plotInType, and axis labels are applied
        ' afterwards so they go onto the axes of the newly applied type.
        _plot.ApplyPlotType(_plotInType.SpInParms.PlotSubType, _plotInType.SpInParms.Agreement)
        AxisHelper.ApplyAxisLabels(_plot.Axis, _plotInType.SpInParms.Labels)
        SetDefaultSubtypeText()
        ' _loadingFlag is 1 only while InitializeControls refills the controls from _plot.
        _loadingFlag = 1
        InitializeControls()
        _loadingFlag = 0
        Cursor.Current = Cursors.Default
        StartBackgroundRender()
    End Sub

    Private Sub OnOpenFileClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_Load.Click
        Dim OpenDialog As New OpenFileDialog

        With OpenDialog
            ' The dialog text comes from StringTable by numeric id; the same filter id is used by
            ' the save dialog.
            .Filter = StringTable.ReadString(54929)
            .Title = StringTable.ReadString(55030)
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The chosen file's folder is stored, so the next open or save dialog starts
                ' there.
                GlobalSettings.CategoryNameFormat = PathHelper.GetFilePath(.FileName)
                ' The whole file is read as one string before the reader is closed.
                Dim read As New IO.StreamReader(OpenDialog.FileName)
                Dim line As String = read.ReadToEnd()
                read.Close()

                ' The current subtype from _plotInType is set on _plot before the loaded string is
                ' applied.
                _plot.PlotSubType = _plotInType.SpInParms.PlotSubType
                _plot.LoadFromString(FormatTextConverter.Unpacking(line))

                _loadingFlag = 1
                ' Finally resets _loadingFlag even if InitializeControls throws.
                Try
                    InitializeControls()
                Finally
                    _loadingFlag = 0
                End Try

                ' The redraw runs only when a file was accepted; cancelling the dialog changes
                ' nothing.
                StartBackgroundRender()
            End If
        End With

    End Sub

    Private Sub OnSaveFileClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_Save.Click
        Dim SaveDialog As New SaveFileDialog

        With SaveDialog
            .Filter = StringTable.ReadString(54929)
            .Title = StringTable.ReadString(55103)
            ' The suggested file name is a fixed string followed by the
            ' GlobalSettings.MinimumTrialCount counter.
            .FileName = StringTable.ReadString(55176) & GlobalSettings.MinimumTrialCount
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                GlobalSettings.CategoryNameFormat = PathHelper.GetFilePath(.FileName)
                ' The counter rises only after an accepted save. For example, a suggested name
                ' ending in 3 becomes one ending in 4 next time.
                GlobalSettings.MinimumTrialCount = GlobalSettings.MinimumTrialCount + 1

                ' Passing False means an existing file is overwritten, not appended to.
                Dim write As New IO.StreamWriter(SaveDialog.FileName, False)
                ' The serialized settings are passed through FormatTextConverter.PackTextBox. The
                ' load handler passes file text through FormatTextConverter.Unpacking before
                ' LoadFromString.
                write.Write(FormatTextConverter.PackTextBox(_plot.Serialize()))
                write.Close()
            End If
        End With

    End Sub


End Class


End Namespace
