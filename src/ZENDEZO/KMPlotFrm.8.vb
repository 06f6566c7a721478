Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared TextChanged handler for the option combo boxes: it copies the sender's text into the
    ''' matching Plot setting and redraws when the text actually changed.
    ''' </summary>
    Private Sub OnEditorTextChanged(ByVal Sender As System.Object, ByVal e As EventArgs)
        Dim SenderString As String

        ' While the form is still loading, its controls are being filled from Plot, so writing
        ' back or redrawing here would be wasted work.
        If _isLoaded Then
            ' Only ComboBox senders are expected; any other control type makes this cast throw
            ' InvalidCastException.
            SenderString = CType(Sender, ComboBox).Name
            ' The sender is matched by control name, so names must be unique; the first matching
            ' Case wins.
            Select Case SenderString
                Case GetComboBoxSlot51().Name
                    Plot.AtRiskTable.Table.Label.Text = GetComboBoxSlot51().Text
                Case get_ComboBox1().Name
                    Plot.AtRiskTable.Table.Label2.Text = get_ComboBox1().Text
                Case GetComboBoxSlot54().Name
                    Plot.AtRiskTable.PrefixStr = GetComboBoxSlot54().Text
                Case ComboBoxSlot03().Name
                    ' The list index is shifted by one before the map lookup, e.g. selected row 2
                    ' reads _groupIndexMap(3). With no row selected, SelectedIndex is -1 and entry
                    ' 0 is read.
                    Plot.Legend.TextLabels(_groupIndexMap(GetCheckedList1().SelectedIndex + 1)).TxT.Text = ComboBoxSlot03().Text
                Case GetComboBox08().Name
                    Plot.Axis(0).Label.Text = GetComboBox08().Text
                Case GetComboBox22().Name
                    Plot.Axis(1).Label.Text = GetComboBox22().Text
                Case GetComboBox09().Name
                    Plot.Axis(2).Label.Text = GetComboBox09().Text
                Case GetComboBox111().Name
                    Plot.Axis(3).Label.Text = GetComboBox111().Text
                Case GetComboBox07().Name
                    Plot.Labs.Title1(2).Text = GetComboBox07().Text
                Case GetComboBox06().Name
                    Plot.Labs.Title2(2).Text = GetComboBox06().Text
                Case GetComboBox05().Name
                    Plot.Labs.Title1(3).Text = GetComboBox05().Text
                Case GetComboBox04().Name
                    Plot.Labs.Title2(3).Text = GetComboBox04().Text
                Case GetComboBox63().Name
                    Plot.Labs.Title1(0).Text = GetComboBox63().Text
                Case GetComboBox52().Name
                    Plot.Labs.Title2(0).Text = GetComboBox52().Text
                Case GetComboBox42().Name
                    Plot.Labs.Title1(1).Text = GetComboBox42().Text
                Case GetComboBox33().Name
                    Plot.Labs.Title2(1).Text = GetComboBox33().Text
                Case GetComboBox03().Name
                    Plot.Legend.Label.Text = GetComboBox03().Text
                Case GetComboBox36().Name
                    Plot.Legend.Label2.Text = GetComboBox36().Text
                Case GetComboBox5().Name
                    ' Axes 0 and 1 share reference limits, so axis 1 always copies axis 0. Axes 3
                    ' and 2 are paired the same way below.
                    Plot.Axis(0).Ref.MaxHold = GetComboBox5().Text
                    Plot.Axis(1).Ref.MaxHold = Plot.Axis(0).Ref.MaxHold
                Case GetComboBox6().Name
                    Plot.Axis(0).Ref.MinHold = GetComboBox6().Text
                    Plot.Axis(1).Ref.MinHold = Plot.Axis(0).Ref.MinHold
                Case GetComboBox3().Name
                    Plot.Axis(3).Ref.MaxHold = GetComboBox3().Text
                    Plot.Axis(2).Ref.MaxHold = Plot.Axis(3).Ref.MaxHold
                Case GetComboBox44().Name
                    Plot.Axis(3).Ref.MinHold = GetComboBox44().Text
                    Plot.Axis(2).Ref.MinHold = Plot.Axis(3).Ref.MinHold
                Case GetComboBox9().Name
                    Plot.Axis(0).Ref.MaxLineStr = GetComboBox9().Text
                    Plot.Axis(1).Ref.MaxLineStr = Plot.Axis(0).Ref.MaxLineStr
                Case GetComboBox10().Name
                    Plot.Axis(0).Ref.MinLineStr = GetComboBox10().Text
                    Plot.Axis(1).Ref.MinLineStr = Plot.Axis(0).Ref.MinLineStr
                Case GetComboBox7().Name
                    Plot.Axis(3).Ref.MaxLineStr = GetComboBox7().Text
                    Plot.Axis(2).Ref.MaxLineStr = Plot.Axis(3).Ref.MaxLineStr
                Case GetComboBox8().Name
                    Plot.Axis(3).Ref.MinLineStr = GetComboBox8().Text
                    Plot.Axis(2).Ref.MinLineStr = Plot.Axis(3).Ref.MinLineStr
                Case GetComboBox14().Name
                    Plot.Axis(3).CrossesAxis = GetComboBox14().Text
                Case GetComboBox132().Name
                    Plot.Axis(2).CrossesAxis = GetComboBox132().Text
                Case GetComboBox11().Name
                    Plot.Axis(0).CrossesAxis = GetComboBox11().Text
                Case GetComboBox122().Name
                    Plot.Axis(1).CrossesAxis = GetComboBox122().Text
                    'Ex
                Case GetComboBoxSlot17().Name
                    ' Marks that the data limits were edited here.
                    _dataLimitsChanged = True
                    Plot.Ex.XMin = SpecialFunctions.ToDouble2(GetComboBoxSlot17().Text)
                Case GetComboBoxSlot16().Name
                    _dataLimitsChanged = True
                    Plot.Ex.XMax = SpecialFunctions.ToDouble2(GetComboBoxSlot16().Text)
                Case GetComboBoxSlot11().Name
                    _dataLimitsChanged = True
                    Plot.Ex.YMin = SpecialFunctions.ToDouble2(GetComboBoxSlot11().Text)
                Case GetComboBoxSlot13().Name
                    _dataLimitsChanged = True
                    Plot.Ex.YMax = SpecialFunctions.ToDouble2(GetComboBoxSlot13().Text)
                Case GetComboBox18().Name
                    Plot.GridLine1(0).Txt = GetComboBox18().Text
                    ' Any of the four grid-line texts rebuilds all extra lines from all four, then
                    ' the legend is rebuilt after the new lines exist.
                    PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))
                    RebuildLegend()
                Case GetComboBox15().Name
                    Plot.GridLine2(0).Txt = GetComboBox15().Text
                    PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))
                    RebuildLegend()
                Case GetComboBox17().Name
                    Plot.GridLine1(1).Txt = GetComboBox17().Text
                    PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))
                    RebuildLegend()
                Case GetComboBox16().Name
                    Plot.GridLine2(1).Txt = GetComboBox16().Text
                    PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))
                    RebuildLegend()
                Case GetComboBox242().Name
                    Plot.YRefValsLine.Txt = GetComboBox242().Text
                Case GetComboBox23().Name
                    Plot.XRefValsLine.Txt = GetComboBox23().Text
            End Select
            ' The text is compared with whatever text last started a redraw, from any box. VB
            ' treats a Nothing string as empty here, so an empty first text does not redraw.
            If CType(Sender, ComboBox).Text <> _previousText Then
                StartBackgroundRedraw()
                _previousText = CType(Sender, ComboBox).Text
            End If

        End If
    End Sub


End Class
End Namespace
