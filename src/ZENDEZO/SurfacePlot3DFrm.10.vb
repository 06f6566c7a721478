Imports RenlevoControls
Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

#Region "PropertiesControls and Functions OnSettingChanged"


    ''' <summary>
    ''' Shared handler for every spin box on the form. It picks the setting by the sender's Name, so
    ''' each control needs a unique Name, and a sender that is not a SpinBoxNC fails the cast.
    ''' </summary>
    Private Sub OnSettingChanged(ByVal o As Object, ByVal e As System.EventArgs)

        ' While this flag is off, value changes write nothing and skip the redraw. Setting it off
        ' stops a programmatic update of a control from writing back into the chart.
        If Not _eventsEnabled Then
            Exit Sub
        End If

        Select Case CType(o, SpinBoxNC).Name


            Case GetSpinBox09().Name
                ' CInt rounds halves to even, so 2.5 gives 2 and 3.5 gives 4.
                SurfacePlot.GradientTransparency = CInt(GetSpinBox09().Value)

            Case GetSpinBoxNC().Name
                SurfacePlot.NumZones = CInt(GetSpinBoxNC().Value)

            Case GetSpinBox10().Name
                SurfacePlot.GradientResolution = CInt(GetSpinBox10().Value)

            Case GetSpinBoxSlot1().Name
                ' List position 0 maps to Comments(1). With nothing selected, SelectedIndex is -1
                ' and Comments(0) is written. Rotation, ShiftV and ShiftH are indexed by the
                ' comment's LayType, so the value applies only to its current layout type.
                SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).Rotation(SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).LayType) = GetSpinBoxSlot1().Value
            Case GetSpinBoxSlot2().Name
                SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).ShiftV(SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).LayType) = GetSpinBoxSlot2().Value

            Case GetSpinBoxSlot3().Name
                SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).ShiftH(SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).LayType) = GetSpinBoxSlot3().Value

            Case GetSpin13().Name
                SurfacePlot.PlotData.DataWidth = GetSpin13().Value
                ' Only the width and height cases set this flag, and it is never cleared here.
                _needsPdRefresh = True

            Case GetSpin12().Name
                SurfacePlot.PlotData.DataHeight = GetSpin12().Value
                _needsPdRefresh = True

            Case GetSpin07().Name
                ' Control order does not follow index order: 07, 05, 06 and 04 map to 0, 1, 3 and
                ' 2. Keep this pairing when adding controls.
                SurfacePlot.Legend.MarginInside(0) = CInt(GetSpin07().Value)
            Case GetSpin05().Name
                SurfacePlot.Legend.MarginInside(1) = CInt(GetSpin05().Value)
            Case GetSpin06().Name
                SurfacePlot.Legend.MarginInside(3) = CInt(GetSpin06().Value)
            Case GetSpin04().Name
                SurfacePlot.Legend.MarginInside(2) = CInt(GetSpin04().Value)

            Case GetSpin08().Name
                SurfacePlot.Legend.MarginInsideBetweenColumns = CInt(GetSpin08().Value)

            Case GetSpin09().Name
                SurfacePlot.Legend.MarginInsideBetweenSymText = CInt(GetSpin09().Value)

            Case GetSpin02().Name
                SurfacePlot.Legend.Margin(0) = CInt(GetSpin02().Value)
            Case GetSpin01().Name
                SurfacePlot.Legend.Margin(1) = CInt(GetSpin01().Value)
            ' Despite its name, this control sets legend Margin(3).
            Case ZoomSpinBox().Name
                SurfacePlot.Legend.Margin(3) = CInt(ZoomSpinBox().Value)
            Case GetSpin03().Name
                SurfacePlot.Legend.Margin(2) = CInt(GetSpin03().Value)

            Case GetSpinBox262().Name
                SurfacePlot.Legend.SymbolLabels(0).SymbolSize = CInt(GetSpinBox262().Value)
            Case GetSpinBox17().Name
                ' _sLabIndexMap turns the list position plus one into an SLab index. SLab(0) is
                ' set directly by GetSpinBox262, so the list never reaches it.
                SurfacePlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox44().SelectedIndex + 1)).SymbolSize = CType(GetSpinBox17().Value, Integer)

            Case GetSpinBoxControl06().Name
                SurfacePlot.Legend.GroupLabels(0).SymbolSize = CType(GetSpinBoxControl06().Value, Integer)

            Case GetSpinBox39().Name
                ' Same scheme as SLab: _vLabIndexMap plus one selects the VLab entry, and VLab(0)
                ' has its own controls.
                SurfacePlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox45().SelectedIndex + 1)).VerticalSpace = CType(GetSpinBox39().Value, Integer)
            Case GetSpinBox42().Name
                SurfacePlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox44().SelectedIndex + 1)).VerticalSpace = CType(GetSpinBox42().Value, Integer)
            Case GetSpinBoxControl40().Name
                SurfacePlot.Legend.ValueLabels2(0).Width = CType(GetSpinBoxControl40().Value, Integer)

            Case GetSpinBoxControl27().Name
                SurfacePlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox45().SelectedIndex + 1)).Width = CType(GetSpinBoxControl27().Value, Integer)

            Case GetSpinBoxControl42().Name
                SurfacePlot.Legend.ValueLabels2(0).Length = CType(GetSpinBoxControl42().Value, Integer)

            Case GetSpinBoxControl25().Name
                SurfacePlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox45().SelectedIndex + 1)).Length = CType(GetSpinBoxControl25().Value, Integer)
            Case GetSpin17().Name
                SurfacePlot.PlotData.Margin(3) = CType(GetSpin17().Value, Integer)
            Case GetSpin16().Name
                SurfacePlot.PlotData.Margin(2) = CType(GetSpin16().Value, Integer)

            Case GetSpin15().Name
                SurfacePlot.PlotData.Margin(0) = CType(GetSpin15().Value, Integer)

            Case GetSpin14().Name
                SurfacePlot.PlotData.Margin(1) = CType(GetSpin14().Value, Integer)
            Case GetSpin11().Name
                SurfacePlot.PlotData.BackgroundTransparency = CType(GetSpin11().Value, Integer)

            Case GetSpin10().Name
                SurfacePlot.PlotData.InteriorTransparency = CType(GetSpin10().Value, Integer)

            Case GetSpinBox1().Name
                SurfacePlot.Legend.Transparency = CType(GetSpinBox1().Value, Integer)
            Case GetSpinBox012().Name
                ' The flag is set before NumPoints changes and is never reset here, so it records
                ' that the point count has been edited at least once.
                _numPointsFlag = 1
                SurfacePlot.ContourLimits.NumPoints = CType(GetSpinBox012().Value, Integer)

            Case GetSpinBox30().Name
                ' Wall(i).Transparency and Wall(i).FillFormat.Transparency are separate settings,
                ' each covering walls 0 to 5.
                SurfacePlot.Wall(0).Transparency = GetSpinBox30().Value

            Case GetSpinBox28().Name
                SurfacePlot.Wall(1).Transparency = GetSpinBox28().Value

            Case GetSpinBox26().Name
                SurfacePlot.Wall(2).Transparency = GetSpinBox26().Value

            Case GetSpinBox24().Name
                SurfacePlot.Wall(3).Transparency = GetSpinBox24().Value

            Case GetSpinBox32().Name
                SurfacePlot.Wall(4).Transparency = GetSpinBox32().Value

            Case GetSpinBox22().Name
                SurfacePlot.Wall(5).Transparency = GetSpinBox22().Value

            Case GetSpinBox043().Name
                SurfacePlot.Wall(0).FillFormat.Transparency = CType(GetSpinBox043().Value, Integer)

            Case GetSpinBox03().Name
                SurfacePlot.Wall(1).FillFormat.Transparency = CType(GetSpinBox03().Value, Integer)

            Case GetSpinBox022().Name
                SurfacePlot.Wall(2).FillFormat.Transparency = CType(GetSpinBox022().Value, Integer)

            Case GetSpinBox01().Name
                SurfacePlot.Wall(3).FillFormat.Transparency = CType(GetSpinBox01().Value, Integer)

            Case GetSpinBox05().Name
                SurfacePlot.Wall(4).FillFormat.Transparency = CType(GetSpinBox05().Value, Integer)

            Case GetSpinBox04().Name
                SurfacePlot.Wall(5).FillFormat.Transparency = CType(GetSpinBox04().Value, Integer)

            Case GetSpinBox58().Name
                SurfacePlot.FillStrip(0).FillFormat.Transparency = CType(GetSpinBox58().Value, Integer)

            Case GetSpinBox74().Name
                SurfacePlot.FillStrip(1).FillFormat.Transparency = CType(GetSpinBox74().Value, Integer)

            Case GetSpinBox66().Name
                SurfacePlot.FillStrip(2).FillFormat.Transparency = CType(GetSpinBox66().Value, Integer)
            Case GetSpinBox042().Name
                SurfacePlot.Layout3D.Xangle = GetSpinBox042().Value

            Case GetSpinBox108().Name
                SurfacePlot.Layout3D.Yangle = GetSpinBox108().Value
            Case GetSpinBox02().Name
                SurfacePlot.Layout3D.Zangle = GetSpinBox02().Value
            Case GetSpinBox032().Name
                SurfacePlot.Layout3D.Perspective = GetSpinBox032().Value
            Case GetSpinBox052().Name
                SurfacePlot.Layout3D.PerspectiveScale = GetSpinBox052().Value
            Case GetSpinBox08().Name
                SurfacePlot.Layout3D.DepthOffset = GetSpinBox08().Value
            Case GetSpinBox06().Name
                SurfacePlot.Layout3D.StripsBetweenWallsRotation = GetSpinBox06().Value

            Case GetSpinBox07().Name
                SurfacePlot.Layout3D.MinimumWallSeparation = GetSpinBox07().Value

        End Select

        ' Runs on every enabled event, even when the sender matched no Case.
        RefreshPlot(False)
    End Sub

#End Region

End Class
End Namespace
