' Pushes the value of whichever spin box changed into one matching property of SurfacePlot, then
' redraws the plot. The sender's Name picks the target in one Select Case, and the first Case
' whose name matches wins. Some targets are fixed entries, such as legend margins, walls and fill
' strips. Others are the entry picked in a checked list box, found through _sLabIndexMap or
' _vLabIndexMap. The _eventsEnabled field gates the whole method, and two cases also set
' _needsPdRefresh or _numPointsFlag.
Imports RenlevoControls
Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

#Region "PropertiesControls and Functions OnSettingChanged"


    Private Sub OnSettingChanged(ByVal o As Object, ByVal e As System.EventArgs)

        ' While _eventsEnabled is False, the method leaves before RefreshPlot, so setting control
        ' values from code writes nothing to the plot and triggers no redraw.
        If Not _eventsEnabled Then
            Exit Sub
        End If

        ' The sender must be a SpinBoxNC or a type derived from it, or CType throws
        ' InvalidCastException. A name that matches no Case changes nothing but still reaches
        ' RefreshPlot.
        Select Case CType(o, SpinBoxNC).Name


            Case SpinBox09.Name
                SurfacePlot.GradientTransparency = CInt(SpinBox09.Value)

            ' The Get…() calls in Case expressions are evaluated in order at each test until one
            ' matches, so every change calls the getters listed above the matching case.
            Case GetSpinBoxNC().Name
                SurfacePlot.NumZones = CInt(GetSpinBoxNC().Value)

            Case SpinBox10.Name
                SurfacePlot.GradientResolution = CInt(SpinBox10.Value)

            Case GetSpinBoxSlot1().Name
                ' The selected list position plus one picks the comment. Rotation, and ShiftV and
                ' ShiftH below, are indexed by that comment's own LayType, so each layout type
                ' keeps separate values. For example, SelectedIndex 2 writes
                ' Comments(3).Rotation(Comments(3).LayType). With nothing selected, SelectedIndex
                ' is -1 and the index becomes 0.
                SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).Rotation(SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).LayType) = GetSpinBoxSlot1().Value
            Case GetSpinBoxSlot2().Name
                SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).ShiftV(SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).LayType) = GetSpinBoxSlot2().Value

            Case GetSpinBoxSlot3().Name
                SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).ShiftH(SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).LayType) = GetSpinBoxSlot3().Value

            Case Spin13.Name
                ' A change to the data width or height also sets _needsPdRefresh, which no other
                ' case here touches.
                SurfacePlot.PlotData.DataWidth = Spin13.Value
                _needsPdRefresh = True

            Case Spin12.Name
                SurfacePlot.PlotData.DataHeight = Spin12.Value
                _needsPdRefresh = True

            Case Spin07.Name
                ' The controls do not map to MarginInside slots in order: Spin07 fills 0, Spin05
                ' fills 1, Spin06 fills 3 and Spin04 fills 2. Legend.Margin and PlotData.Margin
                ' below follow their own mappings in the same way.
                SurfacePlot.Legend.MarginInside(0) = CInt(Spin07.Value)
            Case Spin05.Name
                SurfacePlot.Legend.MarginInside(1) = CInt(Spin05.Value)
            Case Spin06.Name
                SurfacePlot.Legend.MarginInside(3) = CInt(Spin06.Value)
            Case Spin04.Name
                SurfacePlot.Legend.MarginInside(2) = CInt(Spin04.Value)

            Case Spin08.Name
                SurfacePlot.Legend.MarginInsideBetweenColumns = CInt(Spin08.Value)

            Case Spin09.Name
                SurfacePlot.Legend.MarginInsideBetweenSymText = CInt(Spin09.Value)

            Case Spin02.Name
                SurfacePlot.Legend.Margin(0) = CInt(Spin02.Value)
            Case Spin01.Name
                SurfacePlot.Legend.Margin(1) = CInt(Spin01.Value)
            ' Despite its name, ZoomSpinBox sets slot 3 of the legend's outer margin.
            Case ZoomSpinBox().Name
                SurfacePlot.Legend.Margin(3) = CInt(ZoomSpinBox().Value)
            Case Spin03.Name
                SurfacePlot.Legend.Margin(2) = CInt(Spin03.Value)

            Case SpinBox262.Name
                ' CInt rounds halves to the nearest even value, so 2.5 becomes 2 and 3.5 becomes
                ' 4. The other CInt and CType(…, Integer) conversions round the same way.
                SurfacePlot.Legend.SymbolLabels(0).SymbolSize = CInt(SpinBox262.Value)
            Case GetSpinBox17().Name
                ' _sLabIndexMap turns the list position plus one into an SLab index. SLab(0) is
                ' set directly by SpinBox262, so the list never reaches it.
                SurfacePlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox44().SelectedIndex + 1)).SymbolSize = CType(GetSpinBox17().Value, Integer)

            Case SpinBoxControl06.Name
                SurfacePlot.Legend.GroupLabels(0).SymbolSize = CType(SpinBoxControl06.Value, Integer)

            Case GetSpinBox39().Name
                ' ValueLabels2 entries are reached through _vLabIndexMap with the same list
                ' position plus one. SpinBoxControl40 and SpinBoxControl42 write entry 0 directly.
                SurfacePlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox45().SelectedIndex + 1)).VerticalSpace = CType(GetSpinBox39().Value, Integer)
            Case GetSpinBox42().Name
                SurfacePlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox44().SelectedIndex + 1)).VerticalSpace = CType(GetSpinBox42().Value, Integer)
            Case SpinBoxControl40.Name
                SurfacePlot.Legend.ValueLabels2(0).Width = CType(SpinBoxControl40.Value, Integer)

            Case GetSpinBoxControl27().Name
                SurfacePlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox45().SelectedIndex + 1)).Width = CType(GetSpinBoxControl27().Value, Integer)

            Case SpinBoxControl42.Name
                SurfacePlot.Legend.ValueLabels2(0).Length = CType(SpinBoxControl42.Value, Integer)

            Case GetSpinBoxControl25().Name
                SurfacePlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox45().SelectedIndex + 1)).Length = CType(GetSpinBoxControl25().Value, Integer)
            Case Spin17.Name
                SurfacePlot.PlotData.Margin(3) = CType(Spin17.Value, Integer)
            Case Spin16.Name
                SurfacePlot.PlotData.Margin(2) = CType(Spin16.Value, Integer)

            Case Spin15.Name
                SurfacePlot.PlotData.Margin(0) = CType(Spin15.Value, Integer)

            Case Spin14.Name
                SurfacePlot.PlotData.Margin(1) = CType(Spin14.Value, Integer)
            Case Spin11.Name
                SurfacePlot.PlotData.BackgroundTransparency = CType(Spin11.Value, Integer)

            Case Spin10.Name
                SurfacePlot.PlotData.InteriorTransparency = CType(Spin10.Value, Integer)

            Case SpinBox1.Name
                SurfacePlot.Legend.Transparency = CType(SpinBox1.Value, Integer)
            Case SpinBox012.Name
                ' The flag is set before NumPoints is assigned.
                _numPointsFlag = 1
                SurfacePlot.ContourLimits.NumPoints = CType(SpinBox012.Value, Integer)

            Case SpinBox30.Name
                ' Wall Transparency takes the spin value unconverted. Its FillFormat.Transparency,
                ' further down, goes through CType to Integer.
                SurfacePlot.Wall(0).Transparency = SpinBox30.Value

            Case SpinBox28.Name
                SurfacePlot.Wall(1).Transparency = SpinBox28.Value

            Case SpinBox26.Name
                SurfacePlot.Wall(2).Transparency = SpinBox26.Value

            Case SpinBox24.Name
                SurfacePlot.Wall(3).Transparency = SpinBox24.Value

            Case SpinBox32.Name
                SurfacePlot.Wall(4).Transparency = SpinBox32.Value

            Case SpinBox22.Name
                SurfacePlot.Wall(5).Transparency = SpinBox22.Value

            Case SpinBox043.Name
                SurfacePlot.Wall(0).FillFormat.Transparency = CType(SpinBox043.Value, Integer)

            Case SpinBox03.Name
                SurfacePlot.Wall(1).FillFormat.Transparency = CType(SpinBox03.Value, Integer)

            Case SpinBox022.Name
                SurfacePlot.Wall(2).FillFormat.Transparency = CType(SpinBox022.Value, Integer)

            Case SpinBox01.Name
                SurfacePlot.Wall(3).FillFormat.Transparency = CType(SpinBox01.Value, Integer)

            Case SpinBox05.Name
                SurfacePlot.Wall(4).FillFormat.Transparency = CType(SpinBox05.Value, Integer)

            Case SpinBox04.Name
                SurfacePlot.Wall(5).FillFormat.Transparency = CType(SpinBox04.Value, Integer)

            Case SpinBox58.Name
                SurfacePlot.FillStrip(0).FillFormat.Transparency = CType(SpinBox58.Value, Integer)

            Case SpinBox74.Name
                SurfacePlot.FillStrip(1).FillFormat.Transparency = CType(SpinBox74.Value, Integer)

            Case SpinBox66.Name
                SurfacePlot.FillStrip(2).FillFormat.Transparency = CType(SpinBox66.Value, Integer)
            Case GetSpinBox042().Name
                ' The Layout3D properties take the spin values unconverted.
                SurfacePlot.Layout3D.Minimum = GetSpinBox042().Value

            Case GetSpinBox108().Name
                SurfacePlot.Layout3D.Maximum = GetSpinBox108().Value
            Case GetSpinBox02().Name
                SurfacePlot.Layout3D.Mean = GetSpinBox02().Value
            Case GetSpinBox032().Name
                SurfacePlot.Layout3D.Height = GetSpinBox032().Value
            Case GetSpinBox052().Name
                SurfacePlot.Layout3D.Median = GetSpinBox052().Value
            Case GetSpinBox08().Name
                SurfacePlot.Layout3D.Scale = GetSpinBox08().Value
            Case GetSpinBox06().Name
                SurfacePlot.Layout3D.Gap = GetSpinBox06().Value

            Case GetSpinBox07().Name
                SurfacePlot.Layout3D.Depth = GetSpinBox07().Value

        End Select

        ' Each handled call while events are enabled ends in one redraw with False, whether or not
        ' a Case matched.
        RefreshPlot(False)
    End Sub

#End Region

End Class
End Namespace
