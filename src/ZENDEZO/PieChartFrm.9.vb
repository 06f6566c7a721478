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

      ' Events raised while _isLoaded is False are ignored, so setting controls from code leaves
      ' _pieChart unchanged and starts no render.
      If _isLoaded Then
        ' Only the button that ends up checked writes to the legend, so moving the selection
        ' between two buttons writes and renders once.
        If CType(sender, RadioButton).Checked Then
          ' Buttons are matched by Name, so every legend button needs a distinct Name. The
          ' Position code is set per button and does not follow the button order. With Inside 0
          ' the codes run 0 to 16 but skip 12. Inside 1 uses only 0 to 5, 7, 10 and 12. Any table
          ' that reads these codes must stay in step with this one.
          Select Case CType(sender, RadioButton).Name
            Case GetRadioButtonThirteenth().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 0
            Case GetRadioButtonTwelfth().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 1
            Case GetRadioButtonEleventh().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 2
            Case GetRadioButtonTenth().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 3
            Case GetRadioButtonNinth().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 4
            Case GetRadioButtonEighth().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 5
            Case GetRadioButtonFourth().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 6
            Case GetRadioButtonThird().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 7
            Case GetRadioButtonSecond().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 8
            Case GetRadioButtonSeventh().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 9
            Case GetRadioButtonSixth().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 10
            Case GetRadioButtonFifth().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 11
            Case GetRadioButton4().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 13
            Case GetRadioButton3().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 14
            Case GetRadioButton2().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 15
            Case GetRadioButton1().Name
              _pieChart.Legend.Inside = 0
              _pieChart.Legend.Position = 16
            Case GetRadioButtonFirst().Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 0
            Case GetRadioButtonTwentyFirst().Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 1
            Case GetRadioButtonTwentieth().Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 2
            Case GetRadioButtonSixteenth().Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 3
            Case GetRadioButtonFifteenth().Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 4
            Case GetRadioButtonFourteenth().Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 5
            Case GetRadioButtonNineteenth().Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 7
            Case GetRadioButtonEighteenth().Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 12
            Case GetRadioButtonSeventeenth().Name
              _pieChart.Legend.Inside = 1
              _pieChart.Legend.Position = 10
          End Select
          StartBackgroundRender()
        End If
      End If

    End Sub

    ''' <summary>
    ''' Both branches set _exYRangeChanged to 1. The NC222 panel is enabled only when custom data
    ''' limits are chosen.
    ''' </summary>
    Private Sub OnCustomModeChanged(ByVal sender As Object, ByVal e As System.EventArgs)

      If _isLoaded Then
        If GetRadioExampleAuto().Checked Then
          _pieChart.DataLimits.Custom = NoYes.No
          _exYRangeChanged = 1
          GetPanelNC222().Enabled = False
        Else
          _pieChart.DataLimits.Custom = NoYes.Yes
          _exYRangeChanged = 1
          GetPanelNC222().Enabled = True
        End If
        StartBackgroundRender()
      End If

    End Sub

    Private Sub OnLabelRotationChanged(ByVal sender As Object, ByVal e As System.EventArgs)

      If _isLoaded Then
        ' Only RadioButtonNC controls may be wired here, or the cast throws.
        If CType(sender, RenlevoControls.RadioButtonNC).Checked Then
          Select Case CType(sender, RenlevoControls.RadioButtonNC).Name
            Case GetRadioButton54().Name
              ' A list index of 0 becomes item 1, so the first entry gives item 1. With no
              ' selection SelectedIndex is -1 and item becomes 0. ResolveLegendLabel turns item
              ' into a label type and an index into that type's GLab array.
              Dim item As Integer = GetCheckedList18().SelectedIndex + 1
              Dim labelType As Enums._CustomLabelType
              Dim labelIndex As Integer
              ResolveLegendLabel(item, labelType, labelIndex)
              ' A label type matching none of these cases changes nothing, but the chart is still
              ' rendered.
              Select Case labelType
                Case Enums._CustomLabelType.Label
                  _pieChart.LegendLabelsOut.GLab(labelIndex).TxT.CustomRotationType = 0
                Case Enums._CustomLabelType.Value
                  _pieChart.LegendLabelsValues.GLab(labelIndex).TxT.CustomRotationType = 0
                Case Enums._CustomLabelType.Percent
                  _pieChart.LegendLabelsPercents.GLab(labelIndex).TxT.CustomRotationType = 0
              End Select
            Case GetRadioButton52().Name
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

    Private Sub ChartOptionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

      If _isLoaded Then
        ' SelectedIndex is stored as the setting code, so the item order in each combo is the
        ' stored value. With no selection that value is -1. The sender must be a ComboBox, or the
        ' cast throws.
        Select Case CType(sender, ComboBox).Name
          Case ColorCombo().Name
            _pieChart.PlotData.SliceDirection = ColorCombo().SelectedIndex
          Case SubjectCombo().Name
            _pieChart.Legend.ActiveOnlyIfMultiGroups = SubjectCombo().SelectedIndex
          Case GetComboBox52().Name
            _pieChart.Legend.EntryDirection = GetComboBox52().SelectedIndex
          Case GetComboBox4().Name
            _pieChart.Legend.NumColumns = GetComboBox4().SelectedIndex
          Case get_ComboBoxOne().Name
            _pieChart.Legend.GLabColorSource = get_ComboBoxOne().SelectedIndex
          Case GetComboBoxSlot51().Name
            _pieChart.LegendLabelsOut.GLabColorSource = GetComboBoxSlot51().SelectedIndex
          Case GetComboBox46().Name
            _pieChart.LegendLabelsValues.GLabColorSource = GetComboBox46().SelectedIndex
          Case GetComboBox70().Name
            _pieChart.LegendLabelsPercents.GLabColorSource = GetComboBox70().SelectedIndex
          Case GetComboBox50().Name
            _pieChart.LegendLabelsOut.GLabAngleAll = GetComboBox50().SelectedIndex
          Case GetComboBox58().Name
            _pieChart.LegendLabelsValues.GLabAngleAll = GetComboBox58().SelectedIndex
          Case GetComboBox66().Name
            _pieChart.LegendLabelsPercents.GLabAngleAll = GetComboBox66().SelectedIndex
          Case GetDropDownGLineStart().Name
            With _pieChart.ConnectingLines.GLine(0)
              .StartReference = GetDropDownGLineStart().SelectedIndex
            End With
          Case GetDropDownGLineCustomStart().Name
            ' GLine(0) holds the start and end settings for every line. Custom lines start at 1,
            ' so list index 0 edits GLine(1).
            Dim g As Integer = GetCheckedList96().SelectedIndex + 1
            With _pieChart.ConnectingLines.GLine(g)
              .StartReference = GetDropDownGLineCustomStart().SelectedIndex
            End With
          Case GetDropDownGLineCustomEnd().Name
            Dim i As Integer = GetCheckedList96().SelectedIndex + 1
            With _pieChart.ConnectingLines.GLine(i)
              .EndReference = GetDropDownGLineCustomEnd().SelectedIndex
            End With
          Case GetDropDownGLineEnd().Name
            With _pieChart.ConnectingLines.GLine(0)
              .EndReference = GetDropDownGLineEnd().SelectedIndex
            End With
          Case GetComboBox2().Name
            _pieChart.Legend.GLabUseActualSymSize = GetComboBox2().SelectedIndex
          Case GetComboBox3().Name
            _pieChart.Legend.GLabSymDisplayType = GetComboBox3().SelectedIndex
          Case GetComboBox1().Name
            _pieChart.Legend.VertSpacingType = GetComboBox1().SelectedIndex
          Case GetComboBox09().Name
            ' These combos map to axes 0, 1, 3 and 2 in that order, not in name order.
            _pieChart.Axis(0).Ref.DecimalsIn = GetComboBox09().SelectedIndex
          Case GetComboBox032().Name
            _pieChart.Axis(1).Ref.DecimalsIn = GetComboBox032().SelectedIndex
          Case GetComboBox10().Name
            _pieChart.Axis(3).Ref.DecimalsIn = GetComboBox10().SelectedIndex
          Case GetComboBox22().Name
            _pieChart.Axis(2).Ref.DecimalsIn = GetComboBox22().SelectedIndex
          Case get_ComboBox02().Name
            With _pieChart.Axis(2)
              .LogBaseId = get_ComboBox02().SelectedIndex
            End With
            ' Axis 3 always takes Axis 2's log base. Axis 2 must be set first.
            _pieChart.Axis(3).LogBaseId = _pieChart.Axis(2).LogBaseId
          Case get_ComboBox03().Name
            With _pieChart.Axis(2)
              .LogFormat = get_ComboBox03().SelectedIndex
            End With
            ' Axis 3 copies Axis 2's log format, just as Axis 1 copies Axis 0 below.
            _pieChart.Axis(3).LogFormat = _pieChart.Axis(2).LogFormat
          Case get_ComboBox01().Name
            OnScaleSelectionChanged(0)
          Case get_ComboBox05().Name
            With _pieChart.Axis(0)
              .LogBaseId = get_ComboBox05().SelectedIndex
            End With
            _pieChart.Axis(1).LogBaseId = _pieChart.Axis(0).LogBaseId
          Case get_ComboBox06().Name
            With _pieChart.Axis(0)
              .LogFormat = get_ComboBox06().SelectedIndex
            End With
            _pieChart.Axis(1).LogFormat = _pieChart.Axis(0).LogFormat
          Case get_ComboBox04().Name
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

    Private Sub OnRefreshClicked(ByVal sender As Object, ByVal e As System.EventArgs)

      'This procedure will reset the chart to defaults.

      System.Windows.Forms.Application.DoEvents()
      Cursor.Current = Cursors.WaitCursor

      ' Labels from ChartInput are applied after the defaults, so the reset chart keeps them.
      _pieChart.SetDefaults()

      Call AxisHelper.AssignLabels(_pieChart.Axis, ChartInput.SpInParms.Labels)

      ' _loadPhase is 1 only while InitializeComponent rebuilds the controls after a reset.
      _loadPhase = 1
      InitializeComponent()
      _loadPhase = 0

      Cursor.Current = Cursors.Default

      ' The render starts only after the controls are rebuilt.
      StartBackgroundRender()

    End Sub

#End Region

#Region " Load Control "
    '===================================================================================
    '                                   Load Control
    '===================================================================================

    Private Sub OnOpenFileClicked(ByVal sender As Object, ByVal e As System.EventArgs)

      Dim dialog As New OpenFileDialog
      Dim reader As System.IO.StreamReader
      Dim fileText As String

      With dialog
        .Filter = StringTable.ReadString(314231)
        .Title = StringTable.ReadString(314312)
        ' The folder last used is kept in GlobalSettings.CategoryNameFormat and is updated from
        ' each chosen file.
        .InitialDirectory = GlobalSettings.CategoryNameFormat
        ' If the dialog is cancelled, the chart and the controls stay as they were.
        If .ShowDialog() = DialogResult.OK Then
          GlobalSettings.CategoryNameFormat = PathHelper.GetDirectory(.FileName)
          reader = New System.IO.StreamReader(.FileName)
          fileText = reader.ReadToEnd()
          ' The whole file is converted and parsed into _pieChart before the controls are rebuilt
          ' from the new settings.
          _pieChart.Parse(FormatTextConverter.FromFileText(fileText))
          _loadPhase = 1
          InitializeComponent()
          _loadPhase = 0
          StartBackgroundRender()
          ' The reader is closed only after parsing, the rebuild and the start of the render.
          reader.Close()
        End If
      End With

    End Sub

#End Region

  End Class
End Namespace
