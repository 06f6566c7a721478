' Handlers for a Pareto chart settings form. When an entry is selected or checked in one of
' several lists (legend group labels, lines, text comments, vertical value labels, symbol labels,
' extra symbols), the handler may write that entry's Show or Active flag back into _barChart and
' then loads the entry's settings into the editing controls. Most handlers end with
' StartBackgroundRedraw, which drives the BackgroundWorker. RenderChartWork renders the chart
' structures passed to it, and OnRenderCompleted loads the result into the preview, clears
' _busyState and starts another redraw when _pendingRefresh is 1. Model flags are integers: zero
' maps to an unchecked box and any other value to a checked one.
Imports Reporting
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
    Inherits Form

#Region "Local Variables"

#End Region

#Region "Legend Group Labels"
    Private Sub OnLegendGroupChecked(ByVal sender As Object, ByVal e As EventArgs)
        Dim J As Integer

        ' The list index is zero-based, so it is shifted by one and mapped through GroupOrder to
        ' find the stored group label J. List order can therefore differ from storage order:
        ' selecting the first item reads GroupOrder(1), which may name any label.
        J = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1)
        ' The tick on the selected item becomes the label's Show flag (0 or 1), and the detail
        ' panel is enabled only while the label is shown.
        If ParetoCheckedList03.GetItemChecked(ParetoCheckedList03.SelectedIndex) = False Then
            _barChart.Legend.GroupLabels(J).Show = 0
            Panel05.Enabled = False
        Else
            _barChart.Legend.GroupLabels(J).Show = 1
            Panel05.Enabled = True
        End If

        ' Each Custom*, NewColumn and ShowVertSpace flag is mirrored the same way: 0 gives an
        ' unchecked box and any other value gives a checked one.
        If _barChart.Legend.GroupLabels(J).CustomFont = 0 Then
            GetCheckBox02().Checked = False
        Else
            GetCheckBox02().Checked = True
        End If

        If _barChart.Legend.GroupLabels(J).CustomLabel = 0 Then
            GetCheckBox01().Checked = False
        Else
            GetCheckBox01().Checked = True
        End If

        If _barChart.Legend.GroupLabels(J).CustomLayout = 0 Then
            GetCheckBox032().Checked = False
        Else
            GetCheckBox032().Checked = True
        End If

        If _barChart.Legend.GroupLabels(J).CustomTitle = 0 Then
            ParetoCheckBox07.Checked = False
        Else
            ParetoCheckBox07.Checked = True
        End If

        If _barChart.Legend.GroupLabels(J).CustomSize = 0 Then
            GetCheckBox4().Checked = False
        Else
            GetCheckBox4().Checked = True
        End If

        If _barChart.Legend.GroupLabels(J).NewColumn = 0 Then
            ParetoCheckBox01.Checked = False
        Else
            ParetoCheckBox01.Checked = True
        End If

        If _barChart.Legend.GroupLabels(J).ShowVertSpace = 0 Then
            ParetoCheckBox04.Checked = False
        Else
            ParetoCheckBox04.Checked = True
        End If

        ' After the flags, the label's texts, symbol size and vertical spacing are copied into the
        ' editors so they show the selected label.
        GetTextBox10().Text = _barChart.Legend.GroupLabels(J).TxT.Text
        ParetoTextBox01.Text = _barChart.Legend.GroupLabels(J).Title.Text
        GetSpinBox12().Value = _barChart.Legend.GroupLabels(J).SymbolSize
        ParetoSpinBox03.Value = _barChart.Legend.GroupLabels(J).VerticalSpace
        StartBackgroundRedraw()
    End Sub
#End Region

#Region "Active Lines"
    Private Sub OnLineChecked(ByVal sender As Object, ByVal e As EventArgs)
        Dim J As Integer, Checked As Boolean, LineButton As SplitButton

        ' GetItemChecked needs the zero-based index, so the check state is read before J is
        ' shifted to the one-based index used by Line.
        J = ParetoCheckedList04.SelectedIndex
        Checked = ParetoCheckedList04.GetItemChecked(J)
        J = J + 1
        If Checked = False Then
            _barChart.Line(J).Active = 0
            GetPanel4().Enabled = False
        Else
            _barChart.Line(J).Active = 1
            GetPanel4().Enabled = True
        End If

        GetTextBox4().Text = _barChart.Line(J).X12
        GetTextBox22().Text = _barChart.Line(J).X22
        GetTextBox3().Text = _barChart.Line(J).Y12
        GetTextBox12().Text = _barChart.Line(J).Y22

        LineButton = GetSplitButton12()
        ' The button returned by GetSplitButton12 gets a preview of this line's style drawn on it
        ' and is then stored in SplitButton13.
        PlotRenderer3.DrawLinePreview(0, LineButton, _barChart.Line(J).Line)
        SplitButton13 = LineButton
        ' The legend list is refilled after Active changes, passing one less than the chart's line
        ' count.
        FillLegendList(_barChart.NumLines - 1)
        DisableControl()
        StartBackgroundRedraw()
    End Sub
#End Region

#Region "Text Lines"
    Private Sub OnCommentSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim J As Integer

        ' SelectedIndex is -1 when nothing is selected, so the whole body is skipped in that case.
        ' This handler only reads Active and never writes the check state back into the model.
        If ParetoCheckedList06.SelectedIndex > -1 Then
            J = ParetoCheckedList06.SelectedIndex
            J = J + 1
            If _barChart.Labs.Comments(J).Active = 0 Then
                GetPanel6().Enabled = False
            Else
                GetPanel6().Enabled = True
            End If

            GetTextBox5().Text = _barChart.Labs.Comments(J).Text
            ' Location, rotation and shift are each stored per layout type, and the comment's
            ' current LayType selects which set the editors show.
            GetTextBox7().Text = _barChart.Labs.Comments(J).LocationV(_barChart.Labs.Comments(J).LayType)
            GetTextBox6().Text = _barChart.Labs.Comments(J).LocationH(_barChart.Labs.Comments(J).LayType)
            GetSpinBox2().Value = _barChart.Labs.Comments(J).Rotation(_barChart.Labs.Comments(J).LayType)
            GetSpinBox32().Value = _barChart.Labs.Comments(J).ShiftV(_barChart.Labs.Comments(J).LayType)
            GetSpinBox4().Value = _barChart.Labs.Comments(J).ShiftH(_barChart.Labs.Comments(J).LayType)
            StartBackgroundRedraw()
        End If
    End Sub
#End Region

#Region "Legend Verticals"
    Private Sub OnVerticalLabelChecked(ByVal sender As Object, ByVal e As EventArgs)
        Dim J, K As Integer, Checked As Boolean

        K = ParetoCheckedList02.SelectedIndex
        Checked = ParetoCheckedList02.GetItemChecked(K)
        ' _intArray4 maps the one-based list position to a value-label index. J is checked against
        ' 1..NumVLab before any access, so a mapped value of 0 or above NumVLab leaves both the
        ' model and the form untouched.
        J = _intArray4(K + 1)

        If J <= _barChart.Legend.NumVLab And J > 0 Then
            If Checked = False Then
                _barChart.Legend.ValueLabels2(J).Show = 0
                GetPanel09().Enabled = False
            Else
                _barChart.Legend.ValueLabels2(J).Show = 1
                GetPanel09().Enabled = True
            End If

            ' Same flag-to-checkbox mirroring as for group labels, here including CustomWidth and
            ' CustomLength.
            If _barChart.Legend.ValueLabels2(J).CustomFont = 0 Then
                GetCheckBox072().Checked = False
            Else
                GetCheckBox072().Checked = True
            End If

            If _barChart.Legend.ValueLabels2(J).CustomLayout = 0 Then
                GetCheckBox06().Checked = False
            Else
                GetCheckBox06().Checked = True
            End If

            If _barChart.Legend.ValueLabels2(J).CustomTitle = 0 Then
                ParetoCheckBox08.Checked = False
            Else
                ParetoCheckBox08.Checked = True
            End If

            If _barChart.Legend.ValueLabels2(J).CustomWidth = 0 Then
                GetCheckBox052().Checked = False
            Else
                GetCheckBox052().Checked = True
            End If

            If _barChart.Legend.ValueLabels2(J).CustomLength = 0 Then
                GetCheckBox042().Checked = False
            Else
                GetCheckBox042().Checked = True
            End If

            If _barChart.Legend.ValueLabels2(J).NewColumn = 0 Then
                GetCheckBox5().Checked = False
            Else
                GetCheckBox5().Checked = True
            End If

            If _barChart.Legend.ValueLabels2(J).ShowVertSpace = 0 Then
                ParetoCheckBox05.Checked = False
            Else
                ParetoCheckBox05.Checked = True
            End If

            GetTextBox1().Text = _barChart.Legend.ValueLabels2(J).TxT.Text
            ParetoTextBox02.Text = _barChart.Legend.ValueLabels2(J).Title.Text
            ' Width and Length go into their own spin boxes. Unlike most handlers here, this one
            ' does not start a redraw.
            GetSpinBox03().Value = _barChart.Legend.ValueLabels2(J).Width
            GetSpinBox02().Value = _barChart.Legend.ValueLabels2(J).Length
            ParetoSpinBox04.Value = _barChart.Legend.ValueLabels2(J).VerticalSpace
        End If
    End Sub
#End Region

#Region "Legend Symbols"
    Private Sub OnSecondaryLabelChecked(ByVal sender As Object, ByVal e As EventArgs)
        Dim J, K As Integer, Checked As Boolean

        K = ParetoCheckedList01.SelectedIndex
        Checked = ParetoCheckedList01.GetItemChecked(K)
        ' _intArray3 maps the list position to a symbol-label index, bounded by 1..NumSLab in the
        ' same way as the vertical labels.
        J = _intArray3(K + 1)

        If J <= _barChart.Legend.NumSLab And J > 0 Then
            If Checked = False Then
                _barChart.Legend.SymbolLabels(J).Show = 0
                GetPanel13().Enabled = False
            Else
                _barChart.Legend.SymbolLabels(J).Show = 1
                GetPanel13().Enabled = True
            End If

            If _barChart.Legend.SymbolLabels(J).CustomFont = 0 Then
                GetCheckBox28().Checked = False
            Else
                GetCheckBox28().Checked = True
            End If

            If _barChart.Legend.SymbolLabels(J).CustomLayout = 0 Then
                GetCheckBox12().Checked = False
            Else
                GetCheckBox12().Checked = True
            End If

            If _barChart.Legend.SymbolLabels(J).CustomTitle = 0 Then
                ParetoCheckBox09.Checked = False
            Else
                ParetoCheckBox09.Checked = True
            End If

            If _barChart.Legend.SymbolLabels(J).CustomSize = 0 Then
                GetCheckBox8().Checked = False
            Else
                GetCheckBox8().Checked = True
            End If

            GetTextBox2().Text = _barChart.Legend.SymbolLabels(J).TxT.Text
            ParetoTextBox03.Text = _barChart.Legend.SymbolLabels(J).Title.Text
            ' A symbol size of zero or less is replaced with 100 in the model itself before
            ' display. For example, a stored size of 0 becomes 100 in both the label and the spin
            ' box, so this path never puts a non-positive size in the editor.
            If _barChart.Legend.SymbolLabels(J).SymbolSize > 0 Then
                GetSpinBox11().Value = _barChart.Legend.SymbolLabels(J).SymbolSize
            Else
                _barChart.Legend.SymbolLabels(J).SymbolSize = 100
                GetSpinBox11().Value = _barChart.Legend.SymbolLabels(J).SymbolSize
            End If

            If _barChart.Legend.SymbolLabels(J).NewColumn = 0 Then
                GetCheckBox6().Checked = False
            Else
                GetCheckBox6().Checked = True
            End If

            If _barChart.Legend.SymbolLabels(J).ShowVertSpace = 0 Then
                ParetoCheckBox06.Checked = False
            Else
                ParetoCheckBox06.Checked = True
            End If

            ParetoSpinBox05.Value = _barChart.Legend.SymbolLabels(J).VerticalSpace

            ' ApplyLegendSymbols runs only while _isFlagSet4 is False; the redraw that follows
            ' happens either way.
            If _isFlagSet4 = False Then
                ApplyLegendSymbols()
            End If
            StartBackgroundRedraw()
        End If
    End Sub
#End Region

#Region "Extra Symbols"
    Private Sub OnSymbolRefSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim J As Integer
        ' The zero-based list position is shifted to the one-based Ref index. No redraw follows,
        ' because only the editors change.
        J = ParetoCheckedList05.SelectedIndex + 1

        If _barChart.ExtraSymbols.Ref(J).Active = 0 Then
            GetPanel72().Enabled = False
        Else
            GetPanel72().Enabled = True
        End If

        GetTextBox9().Text = _barChart.ExtraSymbols.Ref(J).LocationX
        GetTextBox8().Text = _barChart.ExtraSymbols.Ref(J).LocationY
        ' The symbol of the entry's group is drawn into the image of the button returned by
        ' GetSplitButton22.
        PlotFormFactory.DrawSymbolImage(3, _barChart.ExtraSymbols.Group(J), GetSplitButton22().Image)
    End Sub
#End Region

#Region "Background Worker"
    Private Sub RenderChartWork(ByVal sender As Object, ByVal e As ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork
        Dim temp1 As BarChartRenderer.BarChartStructure, PlotData2 As LegendDrawing.BoxPlotInStructure
        Dim Worker As ComponentModel.BackgroundWorker

        ' e.Argument carries the chart structure at index 0 and the box plot structure at index 1.
        ' Each is cast to its type, and the Clone result, not the argument itself, is what the
        ' renderer receives.
        temp1 = CType(e.Argument(0), BarChartRenderer.BarChartStructure).Clone
        PlotData2 = CType(e.Argument(1), LegendDrawing.BoxPlotInStructure).Clone
        ' The form's BackgroundWorker goes to RenderChart through a local and is assigned back
        ' once rendering returns.
        Worker = BackgroundWorker
        Call ChartRenderer.RenderChart(PlotData2, temp1, Worker)
        BackgroundWorker = Worker
    End Sub

    ''' <summary>
    ''' Runs after each render. The preview and the completed-run counter change only for runs that
    ''' were not cancelled, while _busyState and the follow-up checks below apply every time.
    ''' </summary>
    Private Sub OnRenderCompleted(ByVal sender As Object, ByVal e As ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker.RunWorkerCompleted
        Dim PreviewBox As PictureBox

        ''This finishes the process when not canceled
        If e.Cancelled = False Then
            If _eventsWired = True Then
                ' The preview is reloaded only when events are wired and the window is not
                ' minimized. A cancelled or skipped run leaves the previous image in place.
                If WindowState <> FormWindowState.Minimized Then
                    PreviewBox = PreviewPicture
                    ' The rendered output is read from the file named by BoxPlot.SPL.MetaFileName
                    ' into the preview box, which is then stored back in PreviewPicture.
                    ChartHelpers.LoadImageFile(BoxPlot.SPL.MetaFileName, PreviewBox)
                    PreviewPicture = CType(PreviewBox, PictureBoxNC)
                End If
            End If
            ' _intValue13 counts finished renders and is not incremented for cancelled ones.
            _intValue13 = _intValue13 + 1
        End If
        ' _busyState is cleared before the pending check, so a redraw started on the next line
        ' begins from a non-busy state.
        _busyState = 0
        ' When _pendingRefresh is 1, another background redraw starts as soon as this one has
        ' finished.
        If _pendingRefresh = 1 Then
            StartBackgroundRedraw()
        End If
        ' While _isFlagSet2 is True, the metafile is passed to DeleteFile whenever IsEmptyName
        ' returns True for its name.
        If _isFlagSet2 = True Then
            If PathHelper.IsEmptyName(BoxPlot.SPL.MetaFileName) Then
                PathHelper.DeleteFile(BoxPlot.SPL.MetaFileName)
            End If
        End If
    End Sub
#End Region

#Region "Init Fonts"
    ''' <summary>
    ''' Each of the three combo boxes is fetched, given a selected index by SetComboBoxIndex from a
    ''' string-table entry and a legend setting (group color source, group symbol display type,
    ''' symbol color source), and then assigned back to its field.
    ''' </summary>
    Private Sub LoadColorSources()
        Dim Combo As ComboBoxNC

        Combo = GetComboBox01()
        SetComboBoxIndex(Combo, StringTable.ReadString(89458), _barChart.Legend.GLabColorSource)
        ComboBox01 = Combo
        Combo = GetComboBox3()
        SetComboBoxIndex(Combo, StringTable.ReadString(60753), _barChart.Legend.GLabSymDisplayType)
        ComboBox32 = Combo
        Combo = GetComboBox03()
        SetComboBoxIndex(Combo, StringTable.ReadString(138991), _barChart.Legend.SLabColorSource)
        ComboBox033 = Combo
    End Sub
#End Region

End Class
End Namespace
