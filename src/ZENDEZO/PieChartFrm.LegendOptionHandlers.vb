' Applies the pie chart form's option controls to the _pieChart settings object and re-renders the
' chart, and also resets the chart or loads it from a file. Every option handler returns at once
' unless _isLoaded is True, and every path that changes a setting ends with StartBackgroundRender
' so the preview follows the change. The reset and open handlers first replace the chart state,
' with defaults or with parsed file text. They then refill the form's controls through
' PopulateControls while _loadPhase is 1, set it back to 0 and render.
Imports Reporting

Namespace ZENDEZO
  Partial Public NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form

#Region " Chart Variables "
    '===================================================================================
    '                                   Chart Variables
    '===================================================================================

#End Region

#Region " Options Control "
    '===================================================================================
    '                                   Options Control
    '===================================================================================

    Private Sub LegendPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

      ' Events raised while _isLoaded is False are ignored, so setting controls during form setup
      ' does not write back into the chart.
      If _isLoaded Then
        ' Only the button that became checked is handled, so a button that was just cleared does
        ' not apply its own position or start an extra render.
        If CType(sender, RadioButton).Checked Then
          ' Buttons are matched by Name, and each one fixes both Inside and Position. Outside
          ' positions (Inside 0) use codes 0 to 11 and 13 to 16, with 12 skipped. Inside positions
          ' (Inside 1) use 0 to 5, 7, 12 and 10, so RadioButtonEighteenth gives Inside 1 and
          ' Position 12. An unmatched name leaves the legend unchanged but still renders.
          Select Case CType(sender, RadioButton).Name
            Case RadioButtonThirteenth.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 0
            Case RadioButtonTwelfth.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 1
            Case RadioButtonEleventh.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 2
            Case RadioButtonTenth.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 3
            Case RadioButtonNinth.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 4
            Case RadioButtonEighth.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 5
            Case RadioButtonFourth.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 6
            Case RadioButtonThird.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 7
            Case RadioButtonSecond.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 8
            Case RadioButtonSeventh.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 9
            Case RadioButtonSixth.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 10
            Case RadioButtonFifth.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 11
            Case RadioButton4.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 13
            Case RadioButton3.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 14
            Case RadioButton2.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 15
            Case RadioButton1.Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 16
            ' From here on, the buttons place the legend inside the plot, so Inside is 1.
            Case RadioButtonFirst.Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 0
            Case RadioButtonTwentyFirst.Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 1
            Case RadioButtonTwentieth.Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 2
            Case RadioButtonSixteenth.Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 3
            Case RadioButtonFifteenth.Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 4
            Case RadioButtonFourteenth.Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 5
            Case RadioButtonNineteenth.Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 7
            Case RadioButtonEighteenth.Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 12
            Case RadioButtonSeventeenth.Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 10
          End Select
          StartBackgroundRender()
        End If
      End If

    End Sub

    ''' <summary>
    ''' Runs on any change of the mode radios and reads RadioExampleAuto directly rather than the
    ''' sender. Whichever button raised the event, the outcome follows the current Auto state.
    ''' </summary>
    Private Sub OnCustomModeChanged(ByVal sender As Object, ByVal e As System.EventArgs)

      If _isLoaded Then
        ' Auto mode turns off custom data limits and disables PanelNC222; any other choice turns
        ' them on and enables the panel. Both branches set _exYRangeChanged to 1 to flag the range
        ' change.
        If RadioExampleAuto.Checked Then
          _pieChart.DataLimits.Custom = _YesNo.No
          _exYRangeChanged = 1
          PanelNC222.Enabled = False
        Else
          _pieChart.DataLimits.Custom = _YesNo.Yes
          _exYRangeChanged = 1
          PanelNC222.Enabled = True
        End If
        StartBackgroundRender()
      End If

    End Sub

    ''' <summary>
    ''' Sets the rotation type of the one legend label picked in the list from GetCheckedList18.
    ''' RadioButton54 stores 0 and RadioButton52 stores 1.
    ''' </summary>
    Private Sub OnLabelRotationChanged(ByVal sender As Object, ByVal e As System.EventArgs)

      If _isLoaded Then
        If CType(sender, RenlevoControls.RadioButtonNC).Checked Then
          Select Case CType(sender, RenlevoControls.RadioButtonNC).Name
            Case RadioButton54.Name
              ' SelectedIndex is zero-based and the item number is one-based, so the first list
              ' entry is item 1. With no selection the index is -1 and the item is 0.
              Dim item As Integer = GetCheckedList18().SelectedIndex + 1
              Dim labelType As Enums._CustomLabelType
              Dim labelIndex As Integer
              ' labelType and labelIndex are read straight after this call. It decides which of
              ' the three collections (out labels, values or percents) and which slot in it the
              ' item refers to.
              ResolveLegendLabel(item, labelType, labelIndex)
              Select Case labelType
                Case Enums._CustomLabelType.Label
                  _pieChart.LegendLabelsOut.GLab(labelIndex).TxT.CustomRotationType = 0
                Case Enums._CustomLabelType.Value
                  _pieChart.LegendLabelsValues.GLab(labelIndex).TxT.CustomRotationType = 0
                Case Enums._CustomLabelType.Percent
                  _pieChart.LegendLabelsPercents.GLab(labelIndex).TxT.CustomRotationType = 0
              End Select
            Case RadioButton52.Name
              Dim item As Integer = GetCheckedList18().SelectedIndex + 1
              Dim labelType As Enums._CustomLabelType
              Dim labelIndex As Integer
              ResolveLegendLabel(item, labelType, labelIndex)
              Select Case labelType
                Case Enums._CustomLabelType.Label
                  _pieChart.LegendLabelsOut.GLab(labelIndex).TxT.CustomRotationType = 1
                Case Enums._CustomLabelType.Value
                  _pieChart.LegendLabelsValues.GLab(labelIndex).TxT.CustomRotationType = 1
                Case Enums._CustomLabelType.Percent
                  _pieChart.LegendLabelsPercents.GLab(labelIndex).TxT.CustomRotationType = 1
              End Select
          End Select
          StartBackgroundRender()
        End If
      End If

    End Sub

    ''' <summary>
    ''' Each combo's SelectedIndex is stored as the setting's numeric value. The order of items in
    ''' each combo must therefore match the codes the chart expects, and reordering the items
    ''' changes the meaning of saved settings.
    ''' </summary>
    Private Sub ChartOptionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

      If _isLoaded Then
        Select Case CType(sender, ComboBox).Name
          Case ColorCombo().Name
            _pieChart.PlotData.SliceDirection = ColorCombo().SelectedIndex
          Case SubjectCombo().Name
            _pieChart.Legend.ActiveOnlyIfMultiGroups = SubjectCombo().SelectedIndex
          Case ComboBox52.Name
            _pieChart.Legend.EntryDirection = ComboBox52.SelectedIndex
          Case ComboBox4.Name
            _pieChart.Legend.NumColumns = ComboBox4.SelectedIndex
          Case ComboBoxOne.Name
            _pieChart.Legend.GLabColorSource = ComboBoxOne.SelectedIndex
          Case ComboBoxSlot51.Name
            _pieChart.LegendLabelsOut.GLabColorSource = ComboBoxSlot51.SelectedIndex
          Case ComboBox46.Name
            _pieChart.LegendLabelsValues.GLabColorSource = ComboBox46.SelectedIndex
          Case ComboBox70.Name
            _pieChart.LegendLabelsPercents.GLabColorSource = ComboBox70.SelectedIndex
          Case ComboBox50.Name
            _pieChart.LegendLabelsOut.GLabAngleAll = ComboBox50.SelectedIndex
          Case ComboBox58.Name
            _pieChart.LegendLabelsValues.GLabAngleAll = ComboBox58.SelectedIndex
          Case ComboBox66.Name
            _pieChart.LegendLabelsPercents.GLabAngleAll = ComboBox66.SelectedIndex
          Case DropDownGLineStart.Name
            With _pieChart.ConnectingLines.GLine(0)
              .StartReference = DropDownGLineStart.SelectedIndex
            End With
          Case DropDownGLineCustomStart.Name
            Dim g As Integer = GetCheckedList96().SelectedIndex + 1
            With _pieChart.ConnectingLines.GLine(g)
              .StartReference = DropDownGLineCustomStart.SelectedIndex
            End With
          Case DropDownGLineCustomEnd.Name
            Dim i As Integer = GetCheckedList96().SelectedIndex + 1
            With _pieChart.ConnectingLines.GLine(i)
              .EndReference = DropDownGLineCustomEnd.SelectedIndex
            End With
          Case DropDownGLineEnd.Name
            With _pieChart.ConnectingLines.GLine(0)
              .EndReference = DropDownGLineEnd.SelectedIndex
            End With
          Case ComboBox2.Name
            _pieChart.Legend.GLabUseActualSymSize = ComboBox2.SelectedIndex
          Case ComboBox3.Name
            _pieChart.Legend.GLabSymDisplayType = ComboBox3.SelectedIndex
          Case ComboBox1.Name
            _pieChart.Legend.VertSpacingType = ComboBox1.SelectedIndex
          ' The combo-to-axis mapping is not in order: ComboBox09 sets axis 0, GetComboBox032 axis
          ' 1, GetComboBox22 axis 2 and GetComboBox10 axis 3.
          Case GetComboBox09().Name
            _pieChart.Axis(0).Ref.DecimalsIn = GetComboBox09().SelectedIndex
          Case GetComboBox032().Name
            _pieChart.Axis(1).Ref.DecimalsIn = GetComboBox032().SelectedIndex
          Case GetComboBox10().Name
            _pieChart.Axis(3).Ref.DecimalsIn = GetComboBox10().SelectedIndex
          Case GetComboBox22().Name
            _pieChart.Axis(2).Ref.DecimalsIn = GetComboBox22().SelectedIndex
          ' Log base and log format are set on axis 2 and then copied to axis 3, so the pair
          ' always share these settings. Axes 0 and 1 are kept in step the same way below.
          Case ComboBox02.Name
            With _pieChart.Axis(2)
              .LogBaseId = ComboBox02.SelectedIndex
            End With
            _pieChart.Axis(3).LogBaseId = _pieChart.Axis(2).LogBaseId
          Case ComboBox03.Name
            With _pieChart.Axis(2)
              .LogFormat = ComboBox03.SelectedIndex
            End With
            _pieChart.Axis(3).LogFormat = _pieChart.Axis(2).LogFormat
          Case ComboBox01.Name
            ' Scale selection needs more than a single assignment, so it is passed to
            ' OnScaleSelectionChanged with 0 for this combo and 1 for ComboBox04.
            OnScaleSelectionChanged(0)
          Case ComboBox05.Name
            With _pieChart.Axis(0)
              .LogBaseId = ComboBox05.SelectedIndex
            End With
            _pieChart.Axis(1).LogBaseId = _pieChart.Axis(0).LogBaseId
          Case ComboBox06.Name
            With _pieChart.Axis(0)
              .LogFormat = ComboBox06.SelectedIndex
            End With
            _pieChart.Axis(1).LogFormat = _pieChart.Axis(0).LogFormat
          Case ComboBox04.Name
            OnScaleSelectionChanged(1)
        End Select
        StartBackgroundRender()
      End If

    End Sub

#End Region

#Region " Components Control "
    '===================================================================================
    '                                 Components Control
    '===================================================================================

    Private Sub OnRefreshClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_New.Click

      'This procedure will reset the chart to defaults.

      System.Windows.Forms.Application.DoEvents()
      ' DoEvents first lets pending messages, such as the closing menu being repainted, run before
      ' the wait cursor appears and the reset blocks the thread.
      Cursor.Current = Cursors.WaitCursor

      ' Defaults are applied first, and then the axis labels are taken again from the current
      ' input parameters. The reset chart therefore keeps the labels of the data being shown.
      _pieChart.SetDefaults()

      Call AxisHelper.ApplyAxisLabels(_pieChart.Axis, ChartInput.SpInParms.Labels)

      ' _loadPhase is 1 only while the controls are refilled from the chart's new values.
      _loadPhase = 1
      PopulateControls()
      _loadPhase = 0

      Cursor.Current = Cursors.Default

      ' The controls are filled before rendering starts, so the render uses the reset settings.
      StartBackgroundRender()

    End Sub

#End Region

#Region " Load Control "
    '===================================================================================
    '                                   Load Control
    '===================================================================================

    Private Sub OnOpenFileClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_Load.Click

      ' Nothing changes if the dialog is cancelled. On OK, the whole file replaces the chart
      ' settings and the controls are refilled.
      Dim dialog As New OpenFileDialog
      Dim reader As System.IO.StreamReader
      Dim fileText As String

      With dialog
        ' Filter and title text come from the string table.
        .Filter = StringTable.ReadString(314231)
        .Title = StringTable.ReadString(314312)
        .InitialDirectory = GlobalSettings.CategoryNameFormat
        If .ShowDialog() = DialogResult.OK Then
          ' The chosen file's folder is stored in GlobalSettings.CategoryNameFormat, which also
          ' serves as the dialog's starting folder next time.
          GlobalSettings.CategoryNameFormat = PathHelper.GetDirectory(.FileName)
          ' The whole file is read into memory and the reader is closed before parsing begins.
          reader = New System.IO.StreamReader(.FileName)
          fileText = reader.ReadToEnd()
          reader.Close()
          ' The raw file text goes through FormatTextConverter before Parse, so Parse receives
          ' converted text rather than the file's own format.
          _pieChart.Parse(FormatTextConverter.FromFileText(fileText))
          _loadPhase = 1
          ' Finally returns _loadPhase to 0 even if PopulateControls throws, so the form does not
          ' stay in load mode after a bad file.
          Try
            PopulateControls()
          Finally
            _loadPhase = 0
          End Try
          StartBackgroundRender()
        End If
      End With

    End Sub

#End Region

  End Class
End Namespace
