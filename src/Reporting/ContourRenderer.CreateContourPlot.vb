' Builds a contour plot from parallel X, Y and Z arrays. CreateContourPlot logs a line to a
' rich-text box on the caller's form and copies the points into a plot-point array. It registers a
' metafile name and can open the ContourPlotFrm dialog so the user can edit the settings string
' held in EditObjs(edittype).V(0); it then hands off to MakeContourPlot. MakeContourPlot clones
' the parameters and points, parses the settings string into a ContourPlotType, and passes both
' with a new BackgroundWorker to DrawContourPlot. ContourPlotType is a serializable structure
' whose Clone deep-copies each array element.
Imports ZENDEZO

Namespace Reporting
Partial Module ContourRenderer
    ''' <summary>
    ''' Most parameters are ByRef, so the caller sees three changes made here: the incremented
    ''' NumNames, the enlarged Names array and any edited settings string in
    ''' EditObjs(edittype).V(0).
    ''' </summary>
    Public Sub CreateContourPlot(ByRef SubType As Enums._ContourSubType, ByRef NumRows As Integer, ByRef X() As Double, _
                                      ByRef Y() As Double, ByRef Z() As Double, ByRef Labels As LegendStructures.LabelSubstitutesType, _
                                      ByRef NumNames As Integer, ByRef Names() As String, ByRef row_selected As Integer, _
                                      ByRef edittype As Integer, ByRef EditObjs() As Reporting2.PanelObjType, ByRef appform As Object)

        Dim SPIN As LegendStructures.SpInParmsType
        Dim TempData() As LegendStructures.PlotArrayType
        Dim i As Integer
        Dim TempLabels As RichTextBox = CType(CallByName(appform, StringTable.ReadString(44044), CallType.Get), RichTextBox)

        StyleMapper.AppendLine(TempLabels, StringTable.ReadString(566383))
        CallByName(appform, StringTable.ReadString(44044), CallType.Set, TempLabels)
        ' With zero or negative NumRows only the log line is written, and Names, NumNames and
        ' EditObjs stay unchanged.
        If NumRows > 0 Then
            SPIN.Labels = CType(Labels.Clone, LegendStructures.LabelSubstitutesType)
            SPIN.NumRows = NumRows
            ReDim SPIN.GroupName(SPIN.NumGroups)
            ' The input arrays are read from index 1; for NumRows = 3, TempData gets bounds 0 to 3
            ' and the loop fills elements 1, 2 and 3.
            ReDim TempData(NumRows)
            For i = 1 To NumRows
                TempData(i).X = X(i)
                TempData(i).Y = Y(i)
                TempData(i).Z = Z(i)
            Next i
            ' Grows the name list by one and stores the new entry last; for NumNames = 2, it
            ' becomes 3, Names is resized to 0 to 3 keeping the old entries, and Names(3) receives
            ' the combined path, which also becomes SPIN.MetaFileName.
            NumNames += 1
            ReDim Preserve Names(NumNames)
            Names(NumNames) = PathHelper.CombinePath(StringTable.ReadString(566422), StringTable.ReadString(565155))
            SPIN.MetaFileName = Names(NumNames)

            ' The interactive flag comes from the selected row's first value, while the settings
            ' string comes from the edittype row, so both indexes must be valid in EditObjs.
            SPIN.EditInteractive = CInt((EditObjs(row_selected).V(0)))
            SPIN.Formtype = Enums._FormType.ContourPlotFrm

            ' The dialog opens only when that flag is nonzero and GlobalSettings.IsSaved is False;
            ' otherwise the stored settings string is used as it stands.
            If SPIN.EditInteractive <> 0 And Not GlobalSettings.IsSaved Then
                My.Forms.ContourPlotFrm.ContourPlot.PlotSubType = SubType
                ' The form receives a clone of SPIN, so setting GraphicsInitType on the form's
                ' copy leaves SPIN, which is later passed to MakeContourPlot, unchanged.
                My.Forms.ContourPlotFrm.PlotInput.SPL = CType(SPIN.Clone, LegendStructures.SpInParmsType)
                My.Forms.ContourPlotFrm.PlotInput.SPL.GraphicsInitType = 2
                My.Forms.ContourPlotFrm.PlotInput.InString = CStr(EditObjs(edittype).V(0))
                My.Forms.ContourPlotFrm.PlotInput.XYZData = CType(TempData.Clone, LegendStructures.PlotArrayType())
                Dim DoGraph As DialogResult
                DoGraph = My.Forms.ContourPlotFrm.ShowDialog

                ' The edited string is written back only when the dialog was not cancelled, so a
                ' cancelled dialog keeps the previous settings.
                If Not My.Forms.ContourPlotFrm.Cancelled Then
                    EditObjs(edittype).V(0) = My.Forms.ContourPlotFrm.PlotInput.InString
                End If
                ' Disposing the default form instance means the next use of
                ' My.Forms.ContourPlotFrm gets a new form, not one holding this plot's state.
                My.Forms.ContourPlotFrm.Dispose()
            End If
            ' Runs after the dialog block, so it draws with the settings string the user may just
            ' have edited.
            MakeContourPlot(SubType, SPIN, TempData, EditObjs(edittype).V(0))
        End If

    End Sub

    Public Sub MakeContourPlot(ByRef SubType As Enums._ContourSubType, ByRef SPL As LegendStructures.SpInParmsType, ByRef PlotData() As LegendStructures.PlotArrayType, ByRef InString As String)
        ' Works on copies of the parameters and points, so nothing done later by DrawContourPlot
        ' alters the caller's SPL or PlotData.
        Dim SPLCopy As LegendStructures.SpInParmsType = CType(SPL.Clone, LegendStructures.SpInParmsType)
        Dim ContourM = New ContourPlotType

        Dim InP = New ContourPlotInType
        Dim BW As System.ComponentModel.BackgroundWorker

        InP.SPL = SPLCopy
        InP.XYZData = CType(PlotData.Clone, LegendStructures.PlotArrayType())
        InP.InString = InString
        ContourM.PlotSubType = SubType
        ' The plot subtype is set before the settings string is parsed, so ContourM holds both
        ' when it is passed on.
        ContourM.ParseFromString(InString)
        BW = New System.ComponentModel.BackgroundWorker

        ' A new BackgroundWorker is created on each call and handed to DrawContourPlot together
        ' with the input and the parsed plot settings.
        DrawContourPlot(InP, ContourM, BW)
    End Sub


    <Serializable>
    Partial Public Structure ContourPlotType
        Implements ICloneable
        Public Version As Integer ' version number of program or DOC file, etc.

        Public Axis() As LegendStructures.AxisParmsType

        Public DataLimits As ContourDataLimitsType ' holds max and min of plot data
        Public GridLine1() As LegendStructures.Line1Type
        Public GridLine2() As LegendStructures.Line1Type
        Public Line() As LegendStructures.ActiveLineStructure
        Public Labs As LegendStructures.TitlesStructure
        Public Legend As LegendStructures.LegendType
        Public LegendValueFormat As LegendStructures.NumberFormatStructure
        Public Meta As LegendStructures.MetaType
        Public MetaFile As System.Drawing.Imaging.Metafile
        Public MFName As String
        Public NumItems As Integer
        Public NumLines As Integer
        Public NumOrder As Integer
        Public NumSyms As Integer
        Public NumSymRefs As Integer
        Public Order() As Integer
        Public PlotData As ContourPlotDataType
        Public NumExtraLines As Integer
        Public ExtraLines() As LegendStructures.ExtraLineStructure
        Public ExtraLineAddEnds() As LegendStructures.LineAddEndsType
        Public ExtraSymbols As LegendStructures.SymbolGroupsStructure
        Public ZAxis As LegendStructures.AxisParmsType
        Public ContourLines As LegendStructures.LineType
        Public ObsPerGridPt As Integer
        Public SmoothFactor As Double
        Public ShowDataSymbol As Integer
        Public DataSymbol As LegendStructures.SymbolStructure
        Public CustomContourVals As String
        Public ContourValLabs As LegendStructures.RefValsStructure
        Public ShowGradientFill As Integer
        Public GradientFill As LegendStructures.GradientStructure
        Public GradientTransparency As Integer
        Public GradientResolution As Integer
        Public GradientRangeType As Integer
        Public GradientRangeCustomMin As Double
        Public GradientRangeCustomMax As Double
        Public GradientLegend As GradientLegendStructure
        Public ContourStyle As ContourPolylineSet
        Public PlotSubType As Enums._ContourSubType
        ''' <summary>
        ''' Makes a copy that is independent for every array and nested structure: each array is
        ''' resized to the same upper bound and filled with clones of its elements, while arrays
        ''' that are Nothing stay Nothing in the copy.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim NewC As New ContourPlotType
            Dim i As Integer

            NewC.Version = Version

            If Axis IsNot Nothing Then
                i = Axis.GetUpperBound(0)
                ReDim NewC.Axis(i)
                For var_num = 0 To i
                    NewC.Axis(var_num) = CType(Axis(var_num).Clone, LegendStructures.AxisParmsType)
                Next
            End If

            NewC.DataLimits = CType(DataLimits.Clone, ContourDataLimitsType)

            If GridLine1 IsNot Nothing Then
                i = GridLine1.GetUpperBound(0)
                ReDim NewC.GridLine1(i)
                For j As Integer = 0 To i
                    NewC.GridLine1(j) = CType(GridLine1(j).Clone, LegendStructures.Line1Type)
                Next
            End If

            If GridLine2 IsNot Nothing Then
                i = GridLine2.GetUpperBound(0)
                ReDim NewC.GridLine2(i)
                For j As Integer = 0 To i
                    NewC.GridLine2(j) = CType(GridLine2(j).Clone, LegendStructures.Line1Type)
                Next
            End If

            If Line IsNot Nothing Then
                i = Line.GetUpperBound(0)
                ReDim NewC.Line(i)
                For var_num = 0 To i
                    NewC.Line(var_num) = CType(Line(var_num).Clone, LegendStructures.ActiveLineStructure)
                Next
            End If

            NewC.Labs = CType(Labs.Clone, LegendStructures.TitlesStructure)
            NewC.Legend = CType(Legend.Clone, LegendStructures.LegendType)
            NewC.LegendValueFormat = CType(LegendValueFormat.Clone, LegendStructures.NumberFormatStructure)
            NewC.Meta = CType(Meta.Clone, LegendStructures.MetaType)
            ' The Metafile is a class instance, so the copy and the original share one object;
            ' changes made through one are seen by the other.
            NewC.MetaFile = MetaFile
            NewC.MFName = MFName
            NewC.NumItems = NumItems
            NewC.NumLines = NumLines
            NewC.NumOrder = NumOrder
            NewC.NumSyms = NumSyms
            NewC.NumSymRefs = NumSymRefs
            ' Order holds plain integers, so Array.Clone alone gives an independent copy.
            If Order IsNot Nothing Then
                NewC.Order = CType(Order.Clone, Integer())
            End If
            NewC.PlotData = CType(PlotData.Clone, ContourPlotDataType)
            NewC.NumExtraLines = NumExtraLines
            If ExtraLines IsNot Nothing Then
                i = ExtraLines.GetUpperBound(0)
                ReDim NewC.ExtraLines(i)
                For var_num = 0 To i
                    NewC.ExtraLines(var_num) = CType(ExtraLines(var_num).Clone, LegendStructures.ExtraLineStructure)
                Next
            End If
            If ExtraLineAddEnds IsNot Nothing Then
                i = ExtraLineAddEnds.GetUpperBound(0)
                ReDim NewC.ExtraLineAddEnds(i)
                For var_num = 0 To i
                    NewC.ExtraLineAddEnds(var_num) = CType(ExtraLineAddEnds(var_num).Clone, LegendStructures.LineAddEndsType)
                Next
            End If

            NewC.ExtraSymbols = CType(ExtraSymbols.Clone, LegendStructures.SymbolGroupsStructure)
            NewC.ZAxis = CType(ZAxis.Clone, LegendStructures.AxisParmsType)
            NewC.ContourLines = CType(ContourLines.Clone, LegendStructures.LineType)
            NewC.ObsPerGridPt = ObsPerGridPt

            NewC.SmoothFactor = SmoothFactor

            NewC.ShowDataSymbol = ShowDataSymbol

            NewC.DataSymbol = CType(DataSymbol.Clone, LegendStructures.SymbolStructure)
            NewC.CustomContourVals = CustomContourVals
            NewC.ContourValLabs = CType(ContourValLabs.Clone, LegendStructures.RefValsStructure)

            NewC.ShowGradientFill = ShowGradientFill
            NewC.GradientFill = CType(GradientFill.Clone, LegendStructures.GradientStructure)
            NewC.GradientTransparency = GradientTransparency
            NewC.GradientResolution = GradientResolution
            NewC.GradientRangeType = GradientRangeType
            NewC.GradientRangeCustomMin = GradientRangeCustomMin
            NewC.GradientRangeCustomMax = GradientRangeCustomMax
            NewC.GradientLegend = CType(GradientLegend.Clone, GradientLegendStructure)
            NewC.ContourStyle = CType(ContourStyle.Clone, ContourPolylineSet)

            NewC.PlotSubType = PlotSubType


            Return NewC
        End Function
    End Structure


End Module
End Namespace
