' Turns user choices in radio buttons, combo boxes and the New and Load menu items into settings
' on MosaicPlot, then calls RequestPlot to redraw. The three control handlers do nothing while
' _eventsEnabled is False, so code that fills controls itself can silence them. They pick a case
' by comparing the sender's Name, so each control needs a unique name. The menu handlers first
' reset or deserialize MosaicPlot, then refill the controls through InitializeControls with
' _frameCount held at 1, and only then request a plot.
Namespace ZENDEZO


  Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Local Variables"

#End Region

#Region "Local Sub Routines and Functions"

    ''' <summary>
    ''' Maps the chosen legend radio button to a pair of values: Inside (0 or 1) and Position.
    ''' </summary>
    Private Sub LegendPositionChecked(ByVal sender As Object, ByVal e As System.EventArgs)
      If _eventsEnabled Then
        ' Skips the notification from a button being unchecked, so only the newly chosen button
        ' sets the position and replots.
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
          ' Names are compared in order and the first match wins. A sender that matches no case
          ' leaves Inside and Position unchanged but still reaches RequestPlot.
          Select Case CType(sender, System.Windows.Forms.RadioButton).Name
            Case GetRadioButton13().Name
              ' With Inside 0 the cases use Positions 0 to 11 and 13 to 16. Position 12 is never
              ' set here.
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 0
            Case GetRadioButton12().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 1
            Case GetRadioButton11().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 2
            Case GetRadioButton10().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 3
            Case GetRadioButton9().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 4
            Case GetRadioButton8().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 5
            Case GetRadioButton42().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 6
            Case GetRadioButton32().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 7
            Case GetRadioButton2().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 8
            Case GetRadioButton7().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 9
            Case GetRadioButton6().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 10
            Case GetRadioButton5().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 11
            Case GetRadioButton4().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 13
            Case GetRadioButton3().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 14
            Case GetRadioButton22().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 15
            Case GetRadioButton1().Name
              MosaicPlot.Legend.Inside = 0
              MosaicPlot.Legend.Position = 16
            Case GetRadioButton14().Name
              ' With Inside 1 the cases use Positions 0 to 5, 7, 12 and 10, not in button order.
              ' For example RadioButton18 gives Inside 1 with Position 12, and RadioButton17 gives
              ' Position 10.
              MosaicPlot.Legend.Inside = 1
              MosaicPlot.Legend.Position = 0
            Case GetRadioButton21().Name
              MosaicPlot.Legend.Inside = 1
              MosaicPlot.Legend.Position = 1
            Case GetRadioButton20().Name
              MosaicPlot.Legend.Inside = 1
              MosaicPlot.Legend.Position = 2
            Case GetRadioButton16().Name
              MosaicPlot.Legend.Inside = 1
              MosaicPlot.Legend.Position = 3
            Case GetRadioButton15().Name
              MosaicPlot.Legend.Inside = 1
              MosaicPlot.Legend.Position = 4
            Case GetRadioButton142().Name
              MosaicPlot.Legend.Inside = 1
              MosaicPlot.Legend.Position = 5
            Case GetRadioButton19().Name
              MosaicPlot.Legend.Inside = 1
              MosaicPlot.Legend.Position = 7
            Case GetRadioButton18().Name
              MosaicPlot.Legend.Inside = 1
              MosaicPlot.Legend.Position = 12
            Case GetRadioButton17().Name
              MosaicPlot.Legend.Inside = 1
              MosaicPlot.Legend.Position = 10
          End Select
          RequestPlot()
        End If
      End If
    End Sub
    ''' <summary>
    ''' Handles several radio-button pairs. Each case sets one MosaicPlot option and the matching
    ''' control states, then the plot is redrawn once.
    ''' </summary>
    Private Sub PlotOptionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
      If _eventsEnabled Then
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
          Select Case CType(sender, System.Windows.Forms.RadioButton).Name
            Case LinearRadioButton.Name
              MosaicPlot.PD.Orientation = 1
              ' ApplyAxisLayout pushes the new orientation onto the axes before the replot below.
              MosaicPlot.ApplyAxisLayout()
            Case LogRadioButton.Name
              MosaicPlot.PD.Orientation = 0
              MosaicPlot.ApplyAxisLayout()
            Case DodgedRadio.Name
              MosaicPlot.CustomExtendLine = Enums._YesNo.No
              ' The variable combo box is usable only while CustomExtendLine is Yes.
              GetVariableComboBox().Enabled = False
            Case StackedRadio.Name
              MosaicPlot.CustomExtendLine = Enums._YesNo.Yes
              GetVariableComboBox().Enabled = True
            Case ScaleRadio.Name
              MosaicPlot.BarS.BarOrDot = Enums._BarOrDot.Bar
              ' A change to BarOrDot refills the combo boxes, with the loading panel shown first.
              ShowLoadingPanel()
              PopulateComboBoxes()
            Case OrientationRadio.Name
              MosaicPlot.BarS.BarOrDot = Enums._BarOrDot.Dot
              ShowLoadingPanel()
              PopulateComboBoxes()
            Case DotRadio.Name
              MosaicPlot.BarS.Stack = 0
              ' The plot panel is enabled for Stack 0 and 1 and disabled for Stack 2.
              GetPlotPanel().Enabled = True
            Case LineRadio.Name
              MosaicPlot.BarS.Stack = 1
              GetPlotPanel().Enabled = True
            Case BarRadio.Name
              MosaicPlot.BarS.Stack = 2
              GetPlotPanel().Enabled = False
          End Select
          RequestPlot()
        End If
      End If
    End Sub
    ''' <summary>
    ''' Copies the sender combo's SelectedIndex into the matching legend, label or axis setting,
    ''' then replots. Unlike the radio handlers, it has no Checked test.
    ''' </summary>
    Private Sub LegendSettingChanged(ByVal sender As Object, ByVal e As System.EventArgs)
      If _eventsEnabled Then
        Dim S As String = CType(sender, System.Windows.Forms.ComboBox).Name
        Select Case S
          Case ComboBox24.Name
            ' The index is stored unchanged, so each setting is a position in that combo's item
            ' list. It is -1 when nothing is selected.
            MosaicPlot.Legend.VLabColorSource = CType(ComboBox24, System.Windows.Forms.ComboBox).SelectedIndex
          Case ComboBox4.Name
            MosaicPlot.Legend.VLabWidthSource = CType(ComboBox4, System.Windows.Forms.ComboBox).SelectedIndex
            ' Width source 0 disables Panel9. Any other index, including -1, enables it.
            If MosaicPlot.Legend.VLabWidthSource = 0 Then
              Panel9.Enabled = False
            Else
              Panel9.Enabled = True
            End If
          Case GetComboBox3().Name
            MosaicPlot.Legend.SLabColorSource = CType(GetComboBox3(), System.Windows.Forms.ComboBox).SelectedIndex
          Case EleventhComboBox.Name
            MosaicPlot.Legend.ActiveOnlyIfMultiGroups = CType(EleventhComboBox, System.Windows.Forms.ComboBox).SelectedIndex
          Case ComboBox7.Name
            MosaicPlot.Legend.EntryDirection = CType(ComboBox7, System.Windows.Forms.ComboBox).SelectedIndex
          Case ComboBox6.Name
            MosaicPlot.Legend.NumColumns = CType(ComboBox6, System.Windows.Forms.ComboBox).SelectedIndex
          Case GetComboBox13().Name
            MosaicPlot.Legend.GLabColorSource = CType(GetComboBox13(), System.Windows.Forms.ComboBox).SelectedIndex
          Case ComboBox2.Name
            MosaicPlot.Legend.GLabUseActualSymSize = CType(ComboBox2, System.Windows.Forms.ComboBox).SelectedIndex
          Case GetComboBox33().Name
            MosaicPlot.Legend.GLabSymDisplayType = CType(GetComboBox33(), System.Windows.Forms.ComboBox).SelectedIndex
          Case ComboBox5.Name
            MosaicPlot.Legend.SLabUseActualSymSize = CType(ComboBox5, System.Windows.Forms.ComboBox).SelectedIndex
          Case ComboBox42.Name
            MosaicPlot.Legend.SLabDisplayAsSquares = CType(ComboBox42, System.Windows.Forms.ComboBox).SelectedIndex
          Case ComboBox1.Name
            MosaicPlot.Legend.VertSpacingType = CType(ComboBox1, System.Windows.Forms.ComboBox).SelectedIndex
          Case GroupComboBox.Name
            MosaicPlot.DataLabelPosition = CType(GroupComboBox, System.Windows.Forms.ComboBox).SelectedIndex
          Case ComboBox22.Name
            With MosaicPlot.Axis(0)
              .LogBaseId = CType(ComboBox22, System.Windows.Forms.ComboBox).SelectedIndex
            End With
            ' Axis 1 copies the log base from axis 0, so after this change both axes use the same
            ' base.
            MosaicPlot.Axis(1).LogBaseId = MosaicPlot.Axis(0).LogBaseId
          Case ComboBox34.Name
            With MosaicPlot.Axis(0)
              .LogFormat = CType(ComboBox34, System.Windows.Forms.ComboBox).SelectedIndex
            End With
            MosaicPlot.Axis(1).LogFormat = MosaicPlot.Axis(0).LogFormat
          Case GetComboBox15().Name
            ' This combo stores no index here. It calls ApplyAxisScale(1) instead.
            ApplyAxisScale(1)
        End Select
        ' Runs for every sender, matched or not.
        RequestPlot()
      End If
    End Sub

#End Region


    ''' <summary>
    ''' Resets MosaicPlot to the defaults for FormKind, reapplies axis labels, refills the controls
    ''' and replots.
    ''' </summary>
    Private Sub RefreshPlot(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_New.Click

      ' Handles pending window messages so the menu can close and repaint before the blocking
      ' reset starts.
      System.Windows.Forms.Application.DoEvents()

      Cursor.Current = Cursors.WaitCursor

      MosaicPlot.ApplyDefaults(FormKind)


      ' Labels come from InStructure.SPL.Labels after the defaults are applied, so the reset does
      ' not wipe them.
      Reporting.AxisHelper.ApplyAxisLabels(MosaicPlot.Axis, InStructure.SPL.Labels)


      ' _frameCount stays 1 only while InitializeControls runs and goes back to 0 before the
      ' replot.
      _frameCount = 1
      InitializeControls()
      _frameCount = 0

      Cursor.Current = Cursors.Default

      RequestPlot()
    End Sub

    ''' <summary>
    ''' Asks for a saved settings file, loads it into MosaicPlot, refills the controls and replots.
    ''' If the dialog is cancelled, nothing changes.
    ''' </summary>
    Private Sub OpenDataFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_File_Load.Click

      Dim OpenFileDialog1 As OpenFileDialog = New OpenFileDialog()
      Dim reader As System.IO.StreamReader
      Dim TestStr As String

      With OpenFileDialog1
        Select Case MosaicPlot.PlotType
          ' The filter and title text depend on PlotType. NumFactors equal to 2 selects string
          ' 78260 and any other count selects 50523, in both branches. A PlotType outside these
          ' cases keeps the dialog's default filter and title.
          Case Reporting.BarChartRenderer.PlotKind.First, Reporting.BarChartRenderer.PlotKind.Third, Reporting.BarChartRenderer.PlotKind.Fourth
            .Filter = Reporting.StringTable.ReadString(88587) &
             If(MosaicPlot.NumFactors <> 2, Reporting.StringTable.ReadString(50523), Reporting.StringTable.ReadString(78260)) &
             Reporting.StringTable.ReadString(78285) & _axisTitleLeft & MosaicPlot.NumFactors &
             Reporting.StringTable.ReadString(78322) & _axisTitleLeft & MosaicPlot.NumFactors
            .Title = Reporting.StringTable.ReadString(88616) & If(MosaicPlot.NumFactors = 2, Reporting.StringTable.ReadString(78260), Reporting.StringTable.ReadString(50523)) & Reporting.StringTable.ReadString(78376)
          Case Reporting.BarChartRenderer.PlotKind.Second
            .Filter = _axisTitleTop &
             If(MosaicPlot.NumFactors = 2, Reporting.StringTable.ReadString(78260), Reporting.StringTable.ReadString(50523)) &
             Reporting.StringTable.ReadString(78285) & _axisTitleLeft & MosaicPlot.NumFactors &
             Reporting.StringTable.ReadString(78322) & _axisTitleLeft & MosaicPlot.NumFactors
            .Title = Reporting.StringTable.ReadString(78403) & _axisTitleTop & If(MosaicPlot.NumFactors = 2, Reporting.StringTable.ReadString(78260), Reporting.StringTable.ReadString(50523)) & Reporting.StringTable.ReadString(78376)
        End Select
        ' The folder from the last successful load is reused as the starting folder.
        .InitialDirectory = Reporting.GlobalSettings.CategoryNameFormat

        If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then

          ' Stores the chosen file's path after StripFileName, ready for the next dialog.
          Reporting.GlobalSettings.CategoryNameFormat = Reporting.PathHelper.StripFileName(.FileName)

          reader = New System.IO.StreamReader(.FileName)

          ' The whole file is read as one string and the reader is closed before parsing.
          TestStr = reader.ReadToEnd()
          reader.Close()

          ' StringToVar converts the text into the form Deserialize takes, which loads it for
          ' FormKind.
          MosaicPlot.Deserialize(FormKind, Reporting.FormatTextConverter.StringToVar(TestStr))

          _frameCount = 1
          ' The Finally block resets _frameCount to 0 even if InitializeControls throws.
          Try
            InitializeControls()
          Finally
            _frameCount = 0
          End Try

          ' Runs only after a file was loaded, so the redraw uses the new settings and controls.
          RequestPlot()
        End If
      End With
    End Sub


  End Class
End Namespace
