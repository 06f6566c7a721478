' Opens report plot forms from My.Forms and loads them with values, removes one entry from legend
' arrays, and draws legend symbols into images, picture boxes and metafiles. CreatePlotForm maps a
' form type to one shared form instance, copies its five numeric arguments into that form's fields
' and then calls the form's own reset or apply routine. The RemoveArrayItem overloads share one
' pattern: the caller passes the array's upper bound by reference, and the method updates it along
' with the array. The symbol helpers hand their drawing to PlotRenderer3. The remaining helpers
' build a symbol file path, create a metafile on the grid form's device context, and pick a random
' value in a range.
Imports ZENDEZO
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module PlotFormFactory

    ''' <summary>
    ''' Does nothing unless Cascading is True, and also does nothing for any FormType not named in a
    ''' Case. Each branch uses the My.Forms default instance, which Visual Basic creates on first
    ''' access. The branch resets _ghostLinePart to 0 and copies the five arguments, in order, into
    ''' fields whose names differ from form to form and do not follow the parameter names. Only then
    ''' does it call the form's reset routine, so that routine sees the new values.
    ''' </summary>
    Sub CreatePlotForm(ByVal Cascading As Boolean, ByVal FormType As _FormType, ByVal nReportID As Integer, ByVal nAnalysisNumber As Integer, ByVal nProjectID As Integer, ByVal nMacroID As Integer, ByVal nScriptFileID As Double)

        If Cascading = True Then

            Select Case FormType

                Case _FormType.ParetoFrm
                    Dim frm As ParetoFrm = My.Forms.ParetoFrm

                    frm._ghostLinePart = 0
                    frm._intValue1 = nReportID
                    frm._intValue2 = nAnalysisNumber
                    frm._intValue3 = nProjectID
                    frm._intValue4 = nMacroID
                    frm._doubleValue = nScriptFileID
                    frm.GhostReset()

                    ' Clearing the local variable releases only this reference. The default
                    ' instance stays alive in My.Forms with the values just set.
                    frm = Nothing

                Case _FormType.MosaicPlotFrm
                    Dim frm As MosaicPlotFrm = My.Forms.MosaicPlotFrm

                    frm._ghostLinePart = 0
                    frm.MarginLeft = nReportID
                    frm.MarginRight = nAnalysisNumber
                    frm.MarginTop = nProjectID
                    frm.MarginBottom = nMacroID
                    frm.AxisScale = nScriptFileID
                    frm.GhostReset()

                    frm = Nothing

                ' Both bar chart types drive the same BarChartFrm instance, so they share its
                ' fields.
                Case _FormType.BarChartFrm2, _FormType.BarChartFrm1
                    Dim frm As BarChartFrm = My.Forms.BarChartFrm

                    frm._ghostLinePart = 0
                    frm._pageCountA = nReportID
                    frm._pageCountB = nAnalysisNumber
                    frm._pageCountC = nProjectID
                    frm._pageCountD = nMacroID
                    frm._barWidthFactor = nScriptFileID
                    frm.GhostReset()

                    frm = Nothing

                ' Fourteen type values, covering percentile, box, combo, numbered histogram, dot,
                ' error bar and density plots, all load the single BoxPlotFrm instance. The
                ' unnumbered HistogramFrm type has its own branch below.
                Case _FormType.PercentileFrm1, _FormType.PercentileFrm2, _FormType.BoxPlotFrm1, _FormType.BoxPlotFrm2, _FormType.ComboFrm1, _FormType.ComboFrm2, _FormType.HistogramFrm1, _FormType.HistogramFrm2, _FormType.DotPlotFrm1, _FormType.DotPlotFrm2, _FormType.ErrorBarFrm1, _FormType.ErrorBarFrm2, _FormType.DensityPlotFrm1, _FormType.DensityPlotFrm2
                    Dim frm As BoxPlotFrm = My.Forms.BoxPlotFrm

                    frm._ghostLinePart = 0
                    frm._plotCountA = nReportID
                    frm._plotCountB = nAnalysisNumber
                    frm._plotCountC = nProjectID
                    frm._plotCountD = nMacroID
                    frm._scaleFactor = nScriptFileID
                    frm.GhostReset()

                    frm = Nothing

                ' The double-dendrogram type is routed to ViolinPlotFrm here, not to DendroFrm.
                Case _FormType.DblDendroFrm, _FormType.ViolinPlotFrm2
                    Dim frm As ViolinPlotFrm = My.Forms.ViolinPlotFrm

                    frm._ghostLinePart = 0
                    frm._dataRowCount = nReportID
                    frm._dataColumnCount = nAnalysisNumber
                    frm._dataGroupCount = nProjectID
                    frm._dataSegmentCount = nMacroID
                    frm._jitterWidth = nScriptFileID
                    frm.GhostReset()

                    frm = Nothing

                Case _FormType.DendroFrm
                    Dim frm As DendroFrm = My.Forms.DendroFrm

                    frm._ghostLinePart = 0
                    frm.ValueCount = nReportID
                    frm.RowCount = nAnalysisNumber
                    frm.ColumnCount = nProjectID
                    frm.GroupCount = nMacroID
                    frm.Scale = nScriptFileID
                    frm.GhostReset()

                    frm = Nothing

                Case _FormType.HistogramFrm
                    Dim frm As HistogramFrm = My.Forms.HistogramFrm

                    frm._ghostLinePart = 0
                    frm._binBndSkipCount = nReportID
                    frm._binBndSkipType = nAnalysisNumber
                    frm._binMidSkipCount = nProjectID
                    frm._binMidSkipType = nMacroID
                    frm._doubleSetting1 = nScriptFileID
                    frm.GhostReset()

                    frm = Nothing
                Case _FormType.ProbPlotFrm
                    Dim frm As ProbPlotFrm = My.Forms.ProbPlotFrm

                    frm._ghostLinePart = 0
                    frm._counter1 = nReportID
                    frm._counter2 = nAnalysisNumber
                    frm._counter3 = nProjectID
                    frm._counter4 = nMacroID
                    frm._scaleFactor = nScriptFileID
                    frm.GhostReset()

                    frm = Nothing

                Case _FormType.ScatPlotFrm1
                    Dim frm As ScatterPlotFrm1 = My.Forms.ScatterPlotFrm1

                    frm._ghostLinePart = 0
                    frm._intFieldF = nReportID
                    frm._intFieldG = nAnalysisNumber
                    frm._intFieldH = nProjectID
                    frm._intFieldI = nMacroID
                    frm._doubleFieldA = nScriptFileID
                    frm.GhostReset()

                    frm = Nothing

                Case _FormType.ScatPlotErrorFrm
                    Dim frm As ScatterPlotErrorFrm = My.Forms.ScatterPlotErrorFrm

                    frm._ghostLinePart = 0
                    frm._xBinCount = nReportID
                    frm._yBinCount = nAnalysisNumber
                    frm._zBinCount = nProjectID
                    frm._maxPetals = nMacroID
                    frm._scaleFactor = nScriptFileID
                    frm.GhostReset()

                    frm = Nothing

                Case _FormType.BAPlotFrm
                    Dim frm As BAPlotFrm = My.Forms.BAPlotFrm

                    frm._ghostLinePart = 0
                    frm._plotDataCount = nReportID
                    frm._plotLineCount = nAnalysisNumber
                    frm._plotSymbolCount = nProjectID
                    frm._plotTextCount = nMacroID
                    frm._plotScale = nScriptFileID
                    frm.GhostReset()

                    frm = Nothing

                Case _FormType.DemingRegPlotFrm
                    Dim frm As DemingRegPlotFrm = My.Forms.DemingRegPlotFrm

                    frm._ghostLinePart = 0
                    frm._valueA = nReportID
                    frm._valueB = nAnalysisNumber
                    frm._valueC = nProjectID
                    frm._valueD = nMacroID
                    frm._scaleFactor = nScriptFileID
                    frm.GhostReset()

                    frm = Nothing

                Case _FormType.CFPlotFrm
                    Dim frm As CFPlotFrm = My.Forms.CFPlotFrm

                    frm._ghostLinePart = 0
                    frm._barCount = nReportID
                    frm._symbolCount = nAnalysisNumber
                    frm._lineCount = nProjectID
                    frm._textCount = nMacroID
                    frm._scaleFactor = nScriptFileID
                    frm.GhostReset()

                    frm = Nothing


                Case _FormType.PieChartFrm
                    Dim frm As PieChartFrm = My.Forms.PieChartFrm

                    frm._ghostLinePart = 0
                    frm._rowCount = nReportID
                    frm._columnCount = nAnalysisNumber
                    frm._pointCount = nProjectID
                    frm._seriesCount = nMacroID
                    frm._sliceScale = nScriptFileID
                    frm.GhostReset()

                    frm = Nothing
                Case _FormType.RosePlotFrm
                    Dim frm As RosePlotFrm = My.Forms.RosePlotFrm

                    frm._ghostLinePart = 0
                    frm.RosePlotCount1 = nReportID
                    frm.RosePlotCount2 = nAnalysisNumber
                    frm.RosePlotCount3 = nProjectID
                    frm.RosePlotCount4 = nMacroID
                    frm.RosePlotScale = nScriptFileID
                    frm.GhostReset()

                    frm = Nothing

                ' The contour, KM and QC branches ignore all five numeric arguments and only reset
                ' a form field before calling the form's apply method.
                Case _FormType.ContourPlotFrm
                    Dim frm As ContourPlotFrm = My.Forms.ContourPlotFrm
                    frm._ghostLinePart = 0
                    frm.ApplyContourPlotSetting()

                    frm = Nothing

                ' Unlike the other branches, this one leaves _ghostLinePart untouched and resets
                ' the selected plot index instead.
                Case _FormType.KMPlotFrm
                    Dim frm As KMPlotFrm = My.Forms.KMPlotFrm
                    frm._selectedPlotIndex = 0
                    frm.ApplyPlotOptions()

                    frm = Nothing

                Case _FormType.QCPlotFrm
                    Dim frm As QCPlotFrm = My.Forms.QCPlotFrm
                    frm._currentPlotIndex = 0
                    frm.ApplyPlotSettings()

                    frm = Nothing

            End Select

        End If

    End Sub

    ' Deletes an array element
    Public Sub RemoveArrayItem(ByRef upper As Integer, ByVal entethruhere As Integer, ByRef MyArr() As LegendStructures.ActiveLineStructure)
        ' upper is the caller's current highest index and must match the array's bound, because
        ' the loop and the ReDim rely on it and never read UBound. Elements after entethruhere
        ' move down one slot, then the last slot is cut off and upper shrinks by one. For example,
        ' with upper 4 and entethruhere 1, slots 1 to 3 take the clones of slots 2 to 4, upper
        ' becomes 3, and four elements remain.
        Dim i As Integer

        ' An array whose only index is 0 is never shrunk, so removing its one element has no
        ' effect.
        If upper <= 0 Then Exit Sub

        If entethruhere < 0 Then Exit Sub
        ' When entethruhere equals upper, the loop below runs zero times and only the truncation
        ' happens.
        If entethruhere > upper Then Exit Sub

        For i = entethruhere To upper - 1
            ' Each slot receives the object returned by Clone on its neighbour, cast back to the
            ' element type. Unlike the String overload, this one makes no Nothing check before
            ' calling Clone.
            MyArr(i) = DirectCast(MyArr(i + 1).Clone, LegendStructures.ActiveLineStructure)
        Next
        upper = upper - 1
        ReDim Preserve MyArr(upper)
    End Sub

    ''' <summary>
    ''' Same shift-and-truncate removal as the ActiveLineStructure overload, for legend group
    ''' entries.
    ''' </summary>
    Public Sub RemoveArrayItem(ByRef upper As Integer, ByVal entethruhere As Integer, ByRef MyArr() As LegendStructures.LegendGroupType)
        Dim i As Integer

        If upper <= 0 Then Exit Sub

        If entethruhere < 0 Then Exit Sub
        If entethruhere > upper Then Exit Sub

        For i = entethruhere To upper - 1
            MyArr(i) = DirectCast(MyArr(i + 1).Clone, LegendStructures.LegendGroupType)
        Next
        upper = upper - 1
        ReDim Preserve MyArr(upper)
    End Sub

    ''' <summary>
    ''' Same removal for symbol entries.
    ''' </summary>
    Public Sub RemoveArrayItem(ByRef upper As Integer, ByVal entethruhere As Integer, ByRef MyArr() As LegendStructures.SymbolStructure)
        Dim i As Integer

        If upper <= 0 Then Exit Sub

        If entethruhere < 0 Then Exit Sub
        If entethruhere > upper Then Exit Sub

        For i = entethruhere To upper - 1
            MyArr(i) = DirectCast(MyArr(i + 1).Clone, LegendStructures.SymbolStructure)
        Next
        upper = upper - 1
        ReDim Preserve MyArr(upper)
    End Sub

    ''' <summary>
    ''' Same removal for slice entries.
    ''' </summary>
    Public Sub RemoveArrayItem(ByRef upper As Integer, ByVal entethruhere As Integer, ByRef MyArr() As LegendStructures.SliceStructure)
        Dim i As Integer

        If upper <= 0 Then Exit Sub

        If entethruhere < 0 Then Exit Sub
        If entethruhere > upper Then Exit Sub

        For i = entethruhere To upper - 1
            MyArr(i) = DirectCast(MyArr(i + 1).Clone, LegendStructures.SliceStructure)
        Next
        upper = upper - 1
        ReDim Preserve MyArr(upper)
    End Sub

    ''' <summary>
    ''' Same removal for symbol reference entries.
    ''' </summary>
    Public Sub RemoveArrayItem(ByRef upper As Integer, ByVal entethruhere As Integer, ByRef MyArr() As LegendStructures.SymbolRefStructure)
        Dim i As Integer

        If upper <= 0 Then Exit Sub

        If entethruhere < 0 Then Exit Sub
        If entethruhere > upper Then Exit Sub

        For i = entethruhere To upper - 1
            MyArr(i) = DirectCast(MyArr(i + 1).Clone, LegendStructures.SymbolRefStructure)
        Next
        upper = upper - 1
        ReDim Preserve MyArr(upper)
    End Sub

    ''' <summary>
    ''' Same removal for slice reference entries.
    ''' </summary>
    Public Sub RemoveArrayItem(ByRef upper As Integer, ByVal entethruhere As Integer, ByRef MyArr() As LegendStructures.SliceRefStructure)
        Dim i As Integer

        If upper <= 0 Then Exit Sub

        If entethruhere < 0 Then Exit Sub
        If entethruhere > upper Then Exit Sub

        For i = entethruhere To upper - 1
            MyArr(i) = DirectCast(MyArr(i + 1).Clone, LegendStructures.SliceRefStructure)
        Next
        upper = upper - 1
        ReDim Preserve MyArr(upper)
    End Sub

    ''' <summary>
    ''' Same removal for strings, which are assigned directly rather than cloned.
    ''' </summary>
    Public Sub RemoveArrayItem(ByRef upper As Integer, ByVal entethruhere As Integer, ByRef MyArr() As String)
        Dim i As Integer

        If upper <= 0 Then Exit Sub

        If entethruhere < 0 Then Exit Sub
        If entethruhere > upper Then Exit Sub

        For i = entethruhere To upper - 1
            ' A Nothing neighbour is stored as an empty string, so the shifted part of the array
            ' never holds Nothing.
            If Not (IsNothing(MyArr(i + 1))) Then
                MyArr(i) = MyArr(i + 1)
            Else
                MyArr(i) = ""
            End If
        Next
        upper = upper - 1
        ReDim Preserve MyArr(upper)
    End Sub

    ''' <summary>
    ''' Same removal for text line entries.
    ''' </summary>
    Public Sub RemoveArrayItem(ByRef upper As Integer, ByVal entethruhere As Integer, ByRef MyArr() As LegendStructures.TextLineStructure)
        Dim i As Integer

        If upper <= 0 Then Exit Sub

        If entethruhere < 0 Then Exit Sub
        If entethruhere > upper Then Exit Sub

        For i = entethruhere To upper - 1
            MyArr(i) = DirectCast(MyArr(i + 1).Clone, LegendStructures.TextLineStructure)
        Next
        upper = upper - 1
        ReDim Preserve MyArr(upper)
    End Sub

    ''' <summary>
    ''' Each supported symbol number selects a fixed set of four integers to pass to the renderer
    ''' with the caller's Symbol and image. Numbers other than 0 to 3 draw nothing. Sets 0 and 2
    ''' differ only in their second value.
    ''' </summary>
    Public Sub DrawSymbolImage(ByVal isymbolnumber As Integer, ByRef Symbol As LegendStructures.SymbolStructure, ByRef objImage As System.Drawing.Image)
        Select Case isymbolnumber
            Case 0

                PlotRenderer3.RenderSymbolImage(Symbol, 17, 17, 36, 36, objImage)

            Case 1

                PlotRenderer3.RenderSymbolImage(Symbol, 8, 18, 36, 16, objImage)

            Case 2

                PlotRenderer3.RenderSymbolImage(Symbol, 17, 18, 36, 36, objImage)

            Case 3

                PlotRenderer3.RenderSymbolImage(Symbol, 14, 13, 28, 30, objImage)

        End Select
    End Sub

    ''' <summary>
    ''' Uses the same four argument sets as DrawSymbolImage, so the two tables must be changed
    ''' together. The renderer is given a clone, so the caller's Symbol instance is not the object
    ''' passed to it.
    ''' </summary>
    Public Sub DrawClonedSymbol(ByVal isymbolnumber As Integer, ByRef Symbol As LegendStructures.SymbolStructure, ByRef objImage As System.Drawing.Image)
        Dim SymbolC As LegendStructures.SymbolStructure
        SymbolC = DirectCast(Symbol.Clone, LegendStructures.SymbolStructure)
        Select Case isymbolnumber
            Case 0

                PlotRenderer3.RenderSymbolImage(SymbolC, 17, 17, 36, 36, objImage)

            Case 1

                PlotRenderer3.RenderSymbolImage(SymbolC, 8, 18, 36, 16, objImage)

            Case 2

                PlotRenderer3.RenderSymbolImage(SymbolC, 17, 18, 36, 36, objImage)

            Case 3

                PlotRenderer3.RenderSymbolImage(SymbolC, 14, 13, 28, 30, objImage)

        End Select
    End Sub

    ''' <summary>
    ''' Draws onto a new bitmap the size of the picture box and then makes that bitmap the box's
    ''' image. A zero width or height makes the Bitmap constructor throw.
    ''' </summary>
    Public Sub DrawSymbolToPictureBox(ByRef Symbol As LegendStructures.SymbolStructure, ByRef Picture1 As System.Windows.Forms.PictureBox)
        Dim gr As System.Drawing.Graphics
        Dim bm As System.Drawing.Bitmap
        Dim SymbolSize As System.Drawing.Point
        Dim PicBoxHeight As Integer
        Dim PicBoxWidth As Integer

        PicBoxHeight = Picture1.Height
        PicBoxWidth = Picture1.Width
        bm = New System.Drawing.Bitmap(PicBoxWidth, PicBoxHeight)
        gr = Graphics.FromImage(bm)

        'Center symbol in the picturebox
        SymbolSize.X = CType((PicBoxWidth / 2) - 2, Integer)
        ' The division gives a Double, and CType rounds it to the nearest even integer on ties. A
        ' 50 by 30 box gives the point (23, 13); a width of 45 gives 20.5, which rounds to 20.
        SymbolSize.Y = CType((PicBoxHeight / 2) - 2, Integer)

        PlotRenderer3.DrawSymbolPoint(SymbolSize, Symbol, gr)

        Picture1.Image = bm

        ' Only the Graphics is disposed. The bitmap must stay alive because the picture box now
        ' shows it.
        gr.Dispose()

    End Sub

    ''' <summary>
    ''' No separator is inserted, so the folder held in GlobalSettings.YAxisLabel must already end
    ''' with a backslash. For example, "base\" with "dot.emf" gives "base\Symbols\dot.emf".
    ''' </summary>
    Public Function BuildResourcePath(ByVal pname As String) As String

        Dim folderpath As String

        folderpath = GlobalSettings.YAxisLabel
        Return folderpath + "Symbols\" + pname

    End Function

    ''' <summary>
    ''' The grid form's device context serves as the reference for a new metafile recorded to
    ''' imagefilename. The handle is released and the Graphics is disposed before returning. The
    ''' returned Metafile belongs to the caller, who must dispose it. Touching My.Forms.GrdFrm
    ''' creates that form's default instance if it does not exist yet.
    ''' </summary>
    Public Function CreateMetafile(ByVal imagefilename As String) As System.Drawing.Imaging.Metafile

        Dim ret As System.Drawing.Graphics
        Dim hgraphics As System.IntPtr
        Dim mf As System.Drawing.Imaging.Metafile

        ret = My.Forms.GrdFrm.CreateGraphics
        hgraphics = ret.GetHdc
        mf = New System.Drawing.Imaging.Metafile(imagefilename, hgraphics)
        ret.ReleaseHdc(hgraphics)
        ret.Dispose()

        Return mf
    End Function

    Public Function GenerateRandomValue(ByVal MinValue As Double, ByVal MaxValue As Double, ByVal integrals As Boolean) As Object

        'Purpose:This routine sets a reasonable spread based on userdefined values
        Dim ibegin As Double
        Dim thespread, lowervaluetouse As Double
        ' The spread is taken as an absolute value, so with MaxValue below MinValue the fractional
        ' branch still moves upward from MinValue. For example, MinValue 10 and MaxValue 4 give a
        ' spread of 6 and results between 10 and 16, depending on GetRandomNumber.
        thespread = System.Math.Abs(MaxValue - MinValue)
        If integrals = True Then
            ' CInt rounds the bounds to the nearest even integer on ties, so the value returned
            ' can fall outside the original Double range. The two checks below move it back by one
            ' step. For example, a MinValue of 2.5 becomes 2, and a result of 2 is raised to 3.
            lowervaluetouse = TextBuilder.GetRandomIntegers(CInt(MinValue), CInt(MaxValue))
            ibegin = lowervaluetouse
            If ibegin < MinValue Then ibegin = ibegin + 1
            If ibegin > MaxValue Then ibegin = ibegin - 1
        Else
            ' MinValue plus the spread scaled by GetRandomNumber, which gives MinValue itself when
            ' that number is 0.
            ibegin = (MinValue + (thespread * TextBuilder.GetRandomNumber))
        End If
        ' The Double is returned boxed as Object, so callers must convert it back.
        Return ibegin

    End Function

End Module
End Namespace
