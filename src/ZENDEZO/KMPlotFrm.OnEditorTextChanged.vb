' Keeps the plot's text settings in step with a group of combo box editors that share this one
' handler. The handler finds out which box raised the event by comparing control names, then
' copies that box's text into the matching part of Plot: at-risk table labels, legend labels, axis
' labels and reference limits, titles, data limits, and grid or reference line captions. Some
' edits also set _dataLimitsChanged, or rebuild the extra lines and the legend. A background
' redraw starts only when the text differs from _previousText, a single field shared by every box.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sender is cast to ComboBox in several places, so wiring this handler to any other kind of
    ''' control makes the cast throw.
    ''' </summary>
    Private Sub OnEditorTextChanged(ByVal Sender As System.Object, ByVal e As EventArgs)
        Dim SenderString As String

        ' Events that fire before _isLoaded is set, such as while the form fills its controls,
        ' change nothing and start no redraw.
        If _isLoaded Then
            SenderString = CType(Sender, ComboBox).Name
            ' The first Case whose control Name equals the sender's name wins. A name that matches
            ' no Case leaves Plot unchanged but still reaches the redraw check below.
            Select Case SenderString
                Case ComboBoxSlot51.Name
                    Plot.AtRiskTable.Table.Label.Text = ComboBoxSlot51.Text
                Case ComboBox1.Name
                    Plot.AtRiskTable.Table.Label2.Text = ComboBox1.Text
                Case ComboBoxSlot54.Name
                    Plot.AtRiskTable.PrefixStr = ComboBoxSlot54.Text
                ' ComboBoxSlot03() and GetCheckedList1() are calls, evaluated again on each event.
                ' The legend label is chosen through _groupIndexMap using the list's SelectedIndex
                ' plus one, so SelectedIndex 0 looks up key 1.
                Case ComboBoxSlot03().Name
                    Plot.Legend.TextLabels(_groupIndexMap(GetCheckedList1().SelectedIndex + 1)).TxT.Text = ComboBoxSlot03().Text
                Case ComboBox08.Name
                    Plot.Axis(0).Label.Text = ComboBox08.Text
                Case ComboBox22.Name
                    Plot.Axis(1).Label.Text = ComboBox22.Text
                Case ComboBox09.Name
                    Plot.Axis(2).Label.Text = ComboBox09.Text
                Case ComboBox111.Name
                    Plot.Axis(3).Label.Text = ComboBox111.Text
                Case ComboBox07.Name
                    Plot.Labs.Title1(2).Text = ComboBox07.Text
                Case ComboBox06.Name
                    Plot.Labs.Title2(2).Text = ComboBox06.Text
                Case ComboBox05.Name
                    Plot.Labs.Title1(3).Text = ComboBox05.Text
                Case ComboBox04.Name
                    Plot.Labs.Title2(3).Text = ComboBox04.Text
                Case ComboBox63.Name
                    Plot.Labs.Title1(0).Text = ComboBox63.Text
                Case ComboBox52.Name
                    Plot.Labs.Title2(0).Text = ComboBox52.Text
                Case ComboBox42.Name
                    Plot.Labs.Title1(1).Text = ComboBox42.Text
                Case ComboBox33.Name
                    Plot.Labs.Title2(1).Text = ComboBox33.Text
                Case ComboBox03.Name
                    Plot.Legend.Label.Text = ComboBox03.Text
                Case ComboBox36.Name
                    Plot.Legend.Label2.Text = ComboBox36.Text
                ' Axes 0 and 1 share their reference limits: each edit writes axis 0 and then
                ' copies the value to axis 1. Axes 3 and 2 are paired the same way below, so the
                ' two axes of a pair always end up equal.
                Case ComboBox5.Name
                    Plot.Axis(0).Ref.MaxHold = ComboBox5.Text
                    Plot.Axis(1).Ref.MaxHold = Plot.Axis(0).Ref.MaxHold
                Case ComboBox6.Name
                    Plot.Axis(0).Ref.MinHold = ComboBox6.Text
                    Plot.Axis(1).Ref.MinHold = Plot.Axis(0).Ref.MinHold
                Case ComboBox3.Name
                    Plot.Axis(3).Ref.MaxHold = ComboBox3.Text
                    Plot.Axis(2).Ref.MaxHold = Plot.Axis(3).Ref.MaxHold
                Case ComboBox44.Name
                    Plot.Axis(3).Ref.MinHold = ComboBox44.Text
                    Plot.Axis(2).Ref.MinHold = Plot.Axis(3).Ref.MinHold
                Case ComboBox9.Name
                    Plot.Axis(0).Ref.MaxLineStr = ComboBox9.Text
                    Plot.Axis(1).Ref.MaxLineStr = Plot.Axis(0).Ref.MaxLineStr
                Case ComboBox10.Name
                    Plot.Axis(0).Ref.MinLineStr = ComboBox10.Text
                    Plot.Axis(1).Ref.MinLineStr = Plot.Axis(0).Ref.MinLineStr
                Case ComboBox7.Name
                    Plot.Axis(3).Ref.MaxLineStr = ComboBox7.Text
                    Plot.Axis(2).Ref.MaxLineStr = Plot.Axis(3).Ref.MaxLineStr
                Case ComboBox8.Name
                    Plot.Axis(3).Ref.MinLineStr = ComboBox8.Text
                    Plot.Axis(2).Ref.MinLineStr = Plot.Axis(3).Ref.MinLineStr
                Case ComboBox14.Name
                    ' CrossesAxis is set for one axis at a time, with no pairing, unlike the
                    ' reference limits above.
                    Plot.Axis(3).CrossesAxis = ComboBox14.Text
                Case ComboBox132.Name
                    Plot.Axis(2).CrossesAxis = ComboBox132.Text
                Case ComboBox11.Name
                    Plot.Axis(0).CrossesAxis = ComboBox11.Text
                Case ComboBox122.Name
                    Plot.Axis(1).CrossesAxis = ComboBox122.Text
                    'Ex
                Case ComboBoxSlot17.Name
                    _dataLimitsChanged = True
                    Plot.Ex.XMin = SpecialFunctions.ToDouble2(ComboBoxSlot17.Text)
                Case ComboBoxSlot16.Name
                    _dataLimitsChanged = True
                    Plot.Ex.XMax = SpecialFunctions.ToDouble2(ComboBoxSlot16.Text)
                Case ComboBoxSlot11.Name
                    _dataLimitsChanged = True
                    Plot.Ex.YMin = SpecialFunctions.ToDouble2(ComboBoxSlot11.Text)
                Case ComboBoxSlot13.Name
                    _dataLimitsChanged = True
                    Plot.Ex.YMax = SpecialFunctions.ToDouble2(ComboBoxSlot13.Text)
                Case ComboBox18.Name
                    Plot.GridLine1(0).Txt = ComboBox18.Text
                    ' All four grid lines are passed on every call, so a change to one caption
                    ' rebuilds the whole set of extra lines. The legend is then rebuilt.
                    PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))
                    RebuildLegend()
                Case ComboBox15.Name
                    Plot.GridLine2(0).Txt = ComboBox15.Text
                    PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))
                    RebuildLegend()
                Case ComboBox17.Name
                    Plot.GridLine1(1).Txt = ComboBox17.Text
                    PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))
                    RebuildLegend()
                Case ComboBox16.Name
                    Plot.GridLine2(1).Txt = ComboBox16.Text
                    PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))
                    RebuildLegend()
                Case ComboBox242.Name
                    Plot.YRefValsLine.Txt = ComboBox242.Text
                Case ComboBox23.Name
                    Plot.XRefValsLine.Txt = ComboBox23.Text
            End Select
            ' _previousText holds the last text from whichever box changed most recently. For
            ' example, if ComboBox6 last held "5" and ComboBox5 is then set to "5", Plot is
            ' updated but no redraw starts.
            If CType(Sender, ComboBox).Text <> _previousText Then
                StartBackgroundRedraw()
                ' The text is recorded after the redraw starts, and only when it differed from the
                ' previous value.
                _previousText = CType(Sender, ComboBox).Text
            End If

        End If
    End Sub


End Class
End Namespace
