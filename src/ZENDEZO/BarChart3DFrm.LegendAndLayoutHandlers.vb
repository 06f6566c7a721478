' Handles the bar chart form's legend, bar-option, layout-combo and file-menu events by writing
' the chosen values into the shared Chart object and then redrawing with RenderChart(False). The
' radio and combo handlers do nothing unless _eventsWired is True. Once they act, they re-render
' even when the sender's name matches no case. The New and Open menu handlers work the other way:
' they refresh the controls from Chart through BindSettingsToControls with LoadStage held at 1,
' then render.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
	Inherits System.Windows.Forms.Form

#Region " Control Events "


    ''' <summary>
    ''' Maps each legend radio button to a pair of Chart.Legend values: Inside (0 for outside the
    ''' plot, 1 for inside) and a Position index. CType throws InvalidCastException if the sender is
    ''' not a RadioButton.
    ''' </summary>
    Private Sub LegendPositionChanged(ByVal Sender As Object, ByVal e As System.EventArgs)
        If _eventsWired = True Then
            ' Only the button that became checked acts, so moving the selection from one button to
            ' another applies and renders once, not twice.
            If CType(Sender, RadioButton).Checked = True Then

                ' Cases compare control names as strings, and the first match wins.
                Select Case CType(Sender, System.Windows.Forms.RadioButton).Name
                    Case RadioButton12.Name
                        ' The twelve outside buttons cover Position 0 through 11 in order. For
                        ' example, RadioButton8 gives Inside 0 and Position 4.
                        Chart.Legend.Inside = 0
                        Chart.Legend.Position = 0

                    Case RadioButton11.Name
                        Chart.Legend.Inside = 0
                        Chart.Legend.Position = 1

                    Case RadioButton10.Name
                        Chart.Legend.Inside = 0
                        Chart.Legend.Position = 2

                    Case RadioButton9.Name
                        Chart.Legend.Inside = 0
                        Chart.Legend.Position = 3

                    Case RadioButton8.Name
                        Chart.Legend.Inside = 0
                        Chart.Legend.Position = 4

                    Case RadioButton7.Name
                        Chart.Legend.Inside = 0
                        Chart.Legend.Position = 5

                    Case RadioButton3.Name
                        Chart.Legend.Inside = 0
                        Chart.Legend.Position = 6

                    Case RadioButton2.Name
                        Chart.Legend.Inside = 0
                        Chart.Legend.Position = 7

                    Case RadioButton1.Name
                        Chart.Legend.Inside = 0
                        Chart.Legend.Position = 8

                    Case RadioButton6.Name
                        Chart.Legend.Inside = 0
                        Chart.Legend.Position = 9

                    Case RadioButton5.Name
                        Chart.Legend.Inside = 0
                        Chart.Legend.Position = 10

                    Case RadioButton4.Name
                        Chart.Legend.Inside = 0
                        Chart.Legend.Position = 11

                    ' The nine inside buttons use Positions 0 to 5, then 7, 12 and 10.
                    ' RadioButton17, for example, gives Inside 1 and Position 12.
                    Case RadioButton21.Name
                        Chart.Legend.Inside = 1
                        Chart.Legend.Position = 0

                    Case RadioButton20.Name
                        Chart.Legend.Inside = 1
                        Chart.Legend.Position = 1

                    Case RadioButton19.Name
                        Chart.Legend.Inside = 1
                        Chart.Legend.Position = 2

                    Case RadioButton15.Name
                        Chart.Legend.Inside = 1
                        Chart.Legend.Position = 3

                    Case RadioButton14.Name
                        Chart.Legend.Inside = 1
                        Chart.Legend.Position = 4

                    Case RadioButton13.Name
                        Chart.Legend.Inside = 1
                        Chart.Legend.Position = 5

                    Case RadioButton18.Name
                        Chart.Legend.Inside = 1
                        Chart.Legend.Position = 7

                    Case RadioButton17.Name
                        Chart.Legend.Inside = 1
                        Chart.Legend.Position = 12

                    Case RadioButton16.Name
                        Chart.Legend.Inside = 1
                        Chart.Legend.Position = 10

                End Select

                ' Renders after any checked sender, including one whose name matched no case.
                RenderChart(False)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles paired or tripled option radio buttons. Each case writes a Chart setting and enables
    ''' or disables the controls that depend on it.
    ''' </summary>
    Private Sub OnBarOptionChanged(ByVal Sender As Object, ByVal e As System.EventArgs)
        If _eventsWired = True Then
            If CType(Sender, RadioButton).Checked = True Then

                Select Case CType(Sender, System.Windows.Forms.RadioButton).Name

                    Case RadioButtonSecond.Name
                        ' With the custom reference value off, ComboBoxFirst is disabled; turning
                        ' it on enables the combo again.
                        Chart.UseCustomReferenceValue = Enums._YesNo.No
                        ComboBoxFirst.Enabled = False
                    Case RadioButtonFirst.Name
                        Chart.UseCustomReferenceValue = Enums._YesNo.Yes
                        ComboBoxFirst.Enabled = True


                    Case RadioButtonFourth.Name
                        Chart.BarS.BarOrDot = Enums._BarOrDot.Bar
                        ' The layout is updated before the label texts, so the texts are produced
                        ' for the new bar or dot layout.
                        UpdateBarOrDotLayout()
                        UpdateLabelTexts()

                    Case RadioButtonThird.Name
                        Chart.BarS.BarOrDot = Enums._BarOrDot.Dot
                        UpdateBarOrDotLayout()
                        UpdateLabelTexts()

                    Case RadioButtonSixth.Name
                        Chart.Ex.Custom = 0
                        ' Both choices set _groupsChanged to 1, so any change of Ex.Custom is
                        ' flagged, not just a switch to custom.
                        _groupsChanged = 1
                        PanelNinth.Enabled = False

                    Case RadioButtonFifth.Name
                        Chart.Ex.Custom = 1
                        _groupsChanged = 1
                        PanelNinth.Enabled = True

                    Case RadioOption1.Name
                        ' Stack values 0 and 1 keep PanelTenth enabled, and only 2 disables it.
                        Chart.BarS.Stack = 0
                        PanelTenth.Enabled = True

                    Case RadioOption2.Name
                        Chart.BarS.Stack = 1
                        PanelTenth.Enabled = True

                    Case RadioButtonSeventh.Name
                        Chart.BarS.Stack = 2
                        PanelTenth.Enabled = False

                    Case RadioButtonControl02.Name, RadioButtonControl01.Name

                        ' This case reads RadioButtonControl02.Checked instead of the sender.
                        ' Whichever of the two buttons fired, 3D is shown exactly when Control02
                        ' is checked.
                        If RadioButtonControl02.Checked = True Then
                            Chart.Layout3D.Display = Enums._Display.Show_3D
                        Else
                            Chart.Layout3D.Display = Enums._Display.Show_2D
                        End If

                        UpdateControlStates()

                End Select

                RenderChart(False)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies a combo's SelectedIndex straight into the matching Chart property, so the list order
    ''' must match the property's values. There is no Checked test here, and a cleared selection
    ''' passes -1.
    ''' </summary>
    Private Sub OnLayoutComboChanged(ByVal Sender As Object, ByVal e As System.EventArgs)
        If _eventsWired = True Then

            Select Case CType(Sender, System.Windows.Forms.ComboBox).Name

                Case ComboBox5.Name
                    Chart.Legend.ActiveOnlyIfMultiGroups = ComboBox5.SelectedIndex
                Case ComboBox32.Name
                    Chart.Legend.EntryDirection = ComboBox32.SelectedIndex
                Case ComboBox22.Name
                    Chart.Legend.NumColumns = ComboBox22.SelectedIndex
                Case DropDownGLabelColorSource.Name
                    Chart.Legend.GLabColorSource = DropDownGLabelColorSource.SelectedIndex
                Case DropDownLegendUseSizeGrp.Name
                    Chart.Legend.GLabUseActualSymSize = DropDownLegendUseSizeGrp.SelectedIndex
                Case DropDownLegendDispSymGrp.Name
                    Chart.Legend.GLabSymDisplayType = DropDownLegendDispSymGrp.SelectedIndex
                Case ComboBox23.Name
                    Chart.DataLabelPosition = ComboBox23.SelectedIndex
                Case ComboBox2.Name
                    ' The index is cast to LightingSchemeKind, so item n selects the enum member
                    ' whose value is n.
                    Chart.LightingScheme = CType(ComboBox2.SelectedIndex, ChartBuilder.LightingSchemeKind)
                Case ComboBox04.Name
                    Chart.Axis(0).LogBaseId = ComboBox04.SelectedIndex
                    ' Axis(1) copies Axis(0) after the assignment, so both axes always share one
                    ' log base. Setting Axis(1) first would give it the old value.
                    Chart.Axis(1).LogBaseId = Chart.Axis(0).LogBaseId
                Case ComboBox05.Name
                    Chart.Axis(0).LogFormat = ComboBox05.SelectedIndex
                    Chart.Axis(1).LogFormat = Chart.Axis(0).LogFormat
                Case ComboBox03.Name
                    ' This case passes 1 to UpdateAxisScale and writes no Chart value itself.
                    UpdateAxisScale(1)
                Case ComboBox1.Name 'Rectangle Shape
                    ' Combo items must be in the order of Nevron's BarShape values.
                    ' UpdateBarShapeControls then adjusts the dependent controls for the new
                    ' shape.
                    Chart.BarShape = CType(ComboBox1.SelectedIndex, Nevron.Chart.BarShape)
                    UpdateBarShapeControls()
                Case DropDownLineShape.Name
                    Chart.LineShape = CType(DropDownLineShape.SelectedIndex, Nevron.Chart.LineSegmentShape)
                    UpdateBarOrDotControls()
            End Select

            ' Renders after every combo change while events are wired.
            RenderChart(False)

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the form's controls from the current Chart settings and redraws. It is wired to the
    ''' New menu item.
    ''' </summary>
    Private Sub OnRedrawClicked(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Menu_File_New.Click
        ' Pending window messages are processed before the wait cursor is shown.
        Application.DoEvents()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Chart.SetFormType(FormType)

        ' Axis labels come from BoxPlotData.SPL.Labels after the form type is set on Chart.
        AxisHelper.ApplyAxisLabels(Chart.Axis, BoxPlotData.SPL.Labels)

        ' LoadStage is 1 only while BindSettingsToControls runs.
        LoadStage = 1
        BindSettingsToControls()
        LoadStage = 0

        ' The cursor is restored before RenderChart, so rendering runs under the default cursor.
        Cursor.Current = System.Windows.Forms.Cursors.Default

        RenderChart(False)

    End Sub

    ''' <summary>
    ''' Lets the user pick a data file, loads its whole text into Chart, rebinds the controls and
    ''' renders. Cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub OnOpenDataClicked(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Menu_File_Load.Click
        Dim ofdialog As New OpenFileDialog()
        Dim StringInStream As System.IO.StreamReader
        Dim StringInData As String

        With ofdialog

            ' Dialog texts depend on the plot kind. Plot kinds not listed keep the dialog's
            ' default Filter and Title.
            Select Case Chart.PlotType

                Case BarChartRenderer.PlotKind.Extended, BarChartRenderer.PlotKind.Paired,
                     BarChartRenderer.PlotKind.Combined
                    ' The middle text piece depends on whether NumFactors is 2. _formatString
                    ' followed by the factor count appears twice, so NumFactors 3 appends
                    ' _formatString & "3" at both places.
                    .Filter = StringTable.ReadString(78225) &
                        If(Chart.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) &
                        StringTable.ReadString(78285) & _formatString & CStr(Chart.NumFactors) &
                        StringTable.ReadString(78322) & _formatString & CStr(Chart.NumFactors)

                    .Title = StringTable.ReadString(78331) &
                        If(Chart.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) &
                        StringTable.ReadString(78376)
                Case BarChartRenderer.PlotKind.Grouped
                    ' The Grouped kind starts its filter with _fontName instead of the first
                    ' string-table entry.
                    .Filter = _fontName &
                        If(Chart.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) &
                        StringTable.ReadString(78285) & _formatString & CStr(Chart.NumFactors) &
                        StringTable.ReadString(78322) & _formatString & CStr(Chart.NumFactors)

                    .Title = StringTable.ReadString(78403) & _fontName &
                        If(Chart.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) &
                        StringTable.ReadString(78376)

            End Select

            ' The folder the dialog opens in is read from GlobalSettings.CategoryNameFormat.
            .InitialDirectory = GlobalSettings.CategoryNameFormat

            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The value that CutPath derives from the chosen file name is stored in that same
                ' setting, so it seeds the next dialog's InitialDirectory.
                GlobalSettings.CategoryNameFormat = PathHelper.CutPath(.FileName)

                ' The whole file is read into memory, and the reader is closed before parsing
                ' begins.
                StringInStream = New System.IO.StreamReader(.FileName)
                StringInData = StringInStream.ReadToEnd
                StringInStream.Close()

                ' The text goes through FormatTextConverter.String_ before Chart parses it for the
                ' current FormType.
                Chart.LoadFromString(CInt(FormType), FormatTextConverter.String_(StringInData))

                ' Try/Finally returns LoadStage to 0 even if binding throws.
                LoadStage = 1
                Try
                    BindSettingsToControls()
                Finally
                    LoadStage = 0
                End Try

                ' Renders only after a file was chosen and its settings were bound.
                RenderChart(False)

            End If
        End With
    End Sub

#End Region

End Class
End Namespace
