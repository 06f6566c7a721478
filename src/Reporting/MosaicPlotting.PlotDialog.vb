' Adds a mosaic plot to the report output when plotting is active. It numbers the new graph, gives
' it a metafile name and loads the plot parameters into MosaicInStructure. When asked, it first
' shows a modal editing form that works on copies of those parameters. Only the settings string
' comes back from the form; StartMosaicPlotWorker deserializes it into a MosaicPlotStructure and
' passes that to DispatchByFactorCount. Both structures provide Clone methods that rebuild every
' array member element by element, so copies do not share those arrays with the source.
Option Strict Off
Option Explicit On

Imports ZENDEZO
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting

Partial Module MosaicPlotting
	'******************************************************************************************
	'* This routine adds a mosaic plot to the output, letting the user edit it first when     *
	'* requested.                                                                             *
	'******************************************************************************************
	Friend Sub ShowMosaicPlotDialog(ByVal TypeOfOutput As Enums._FormType, ByVal DimensionType As BarChartRenderer.PlotKind, ByVal PlotActive As Integer, ByRef MIS As MosaicInStructure, ByRef record_number As Integer, ByRef graph_names As String(), ByRef InString As String, ByVal EditInteractive As Integer, ByRef frm As PanelFrm, Optional ByVal ShowForm As Boolean = True)
		' MPF is assigned from AppHost.Forms.MosaicPlotFrm and then used alongside that property
		' to fill and read the same dialog.
		Dim MPF As ZENDEZO.MosaicPlotFrm
		
		' With PlotActive zero or negative the routine does nothing: record_number, graph_names,
		' MIS and InString are all left unchanged and no plot is started.
		If (PlotActive > 0) Then
			' The counter is raised before the array grows, so the new name goes at the new top
			' index. For example, record_number 3 becomes 4 and graph_names is resized to indices
			' 0..4 with the earlier entries kept; this routine never writes index 0.
			record_number = record_number + 1
			ReDim Preserve graph_names(record_number)
            StyleMapper.AppendLine(frm.RichTextBox_Notes, StringTable.ReadString(569830) & CStr(record_number))
            ' The same generated name is stored in graph_names and, next, in MIS.SPL.MetaFileName,
            ' so the caller's list and the plot refer to one file.
            graph_names(record_number) = PathHelper.GetNextMetafileName(StringTable.ReadString(569873), StringTable.ReadString(565155))
            MIS.SPL.EditInteractive = EditInteractive
            MIS.SPL.MetaFileName = graph_names(record_number)
            MIS.SPL.Formtype = TypeOfOutput
            MIS.SPL.GraphicsInitType = 2
            ' The dialog appears only when ShowForm is True, GlobalSettings.IsSaved is False and
            ' EditInteractive is nonzero. In every other case InString passes through unchanged.
            If (ShowForm And Not GlobalSettings.IsSaved) Then
                If (MIS.SPL.EditInteractive <> 0) Then
                    MPF = AppHost.Forms.MosaicPlotFrm
                    AppHost.Forms.MosaicPlotFrm.FormKind = TypeOfOutput
                    AppHost.Forms.MosaicPlotFrm.MosaicPlot.PlotType = DimensionType
                    ' The form gets cloned SPL, XYData and YMinMax, so changes made inside the
                    ' dialog are not written back into MIS.
                    MPF.InStructure.SPL = CType(MIS.SPL.Clone(), SpInParmsType)
                    MPF.InStructure.InString = InString
                    MPF.InStructure.XYData = CType(MIS.XYData.Clone(), PlotArrayType())
                    MPF.InStructure.YMinMax = CType(MIS.YMinMax.Clone(), LogLinearModels.MinMaxType)
                    ' ShowDialog blocks until the form closes, so the checks below see the form's
                    ' final state.
                    Dim Answer As System.Windows.Forms.DialogResult = AppHost.Forms.MosaicPlotFrm.ShowDialog()
                    ' InString is replaced by the form's string only when IsModified reads False;
                    ' otherwise the caller's string is kept.
                    If (Not AppHost.Forms.MosaicPlotFrm.IsModified) Then
                        InString = MPF.InStructure.InString
                    End If
                    ' The form is disposed after each showing.
                    AppHost.Forms.MosaicPlotFrm.Dispose()
                End If
            End If
            ' MIS.InString must be set before the worker starts, because that string is the only
            ' settings source StartMosaicPlotWorker deserializes.
            MIS.InString = InString
            StartMosaicPlotWorker(TypeOfOutput, DimensionType, MIS)
        End If
    End Sub

    ''' <summary>
    ''' Builds a new MosaicPlotStructure for one plot, fills it from the settings string and hands
    ''' it to DispatchByFactorCount with the input structure and a fresh BackgroundWorker.
    ''' </summary>
    Private Sub StartMosaicPlotWorker(ByVal RequestedForm As Enums._FormType, ByVal Dimension As BarChartRenderer.PlotKind, ByRef MIS As MosaicInStructure)
        Dim CPD As MosaicPlotStructure
        Dim MakeGraphs As New System.ComponentModel.BackgroundWorker

        ' PlotType is set before Deserialize, so it holds Dimension unless Deserialize assigns it.
        CPD.PlotType = Dimension

        CPD.Deserialize(RequestedForm, MIS.InString)
        DispatchByFactorCount(MIS, CPD, MakeGraphs)

    End Sub

    ''' <summary>
    ''' Input bundle for one mosaic plot: version, settings string, plot parameters, data points and
    ''' Y range. Clone copies the strings and integers directly and calls Clone on SPL and YMinMax.
    ''' It rebuilds XYData element by element; a Nothing XYData stays Nothing in the copy.
    ''' </summary>
    <System.Serializable()> Public Structure MosaicInStructure
		Implements System.ICloneable
		Dim Version As Integer
        Dim InString As String
        Dim SPL As SpInParmsType
        Dim XYData As PlotArrayType()
        Dim YMinMax As LogLinearModels.MinMaxType
        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Dim result As MosaicInStructure
            Dim i, j As Integer

            result.Version = Version
            result.InString = InString

            result.SPL = CType(SPL.Clone, SpInParmsType)

            If Not (XYData Is Nothing) Then
                ' GetUpperBound(0) is the last index, so ReDim to j keeps the length. For example,
                ' five points give j = 4 and a copy with indices 0..4.
                j = XYData.GetUpperBound(0)
                ReDim result.XYData(j)
                For i = 0 To j
                    result.XYData(i) = CType(XYData(i).Clone, PlotArrayType)
                Next
            End If
            result.YMinMax = CType(YMinMax.Clone, LogLinearModels.MinMaxType)

            Return result
        End Function
    End Structure
	
	<System.Serializable()> Partial Public Structure MosaicPlotStructure
		Implements System.ICloneable
		
		Dim Version As Integer
		Dim Axis() As AxisParmsType
		Dim AxisScale As _ParetoScale
		Dim BarExtendLine As Line1Type
		Dim CustomExtendLine As _YesNo
		Dim BarS As LegendDrawing.BarStructure
		Dim MPD As MosaicDataType
		Dim CumLine As Line1Type
		Dim DataLabel As TextLineStructure
		Dim DataLabelPct As TextLineStructure
		Dim DataLabelFormat As NumberFormatStructure
		Dim DataLabelFormatPct As NumberFormatStructure
		Dim DataLabelPosition As Integer
		Dim Ex As DataLimitsMosaicType
		Dim ExtraLines() As ExtraLineStructure
		Dim ExtraLineAddEnds() As LineAddEndsType
		Dim ExtraSymbols As SymbolGroupsStructure
		Dim Formtype As _FormType
		Dim Gap1 As Integer
		Dim Gap2 As Integer
		Dim Gap3 As Integer
		Dim Gap4 As Integer
		Dim GridLine1() As Line1Type
		Dim GridLine2() As Line1Type
		Dim Line() As ActiveLineStructure
		Dim Labs As TitlesStructure
		Dim Legend As LegendType
		Dim Meta As MetaType
		''' <summary>
		''' MF holds a reference to a Metafile object, and Clone copies that reference rather than
		''' the image.
		''' </summary>
		Dim MF As System.Drawing.Imaging.Metafile
		Dim MFName As String
		Dim NumExtraLines As Integer
		Dim NumFactors As Integer
		Dim NumItems As Integer
		Dim NumLines As Integer
		Dim NumOrder As Integer
		Dim NumSyms As Integer
		Dim NumSymRefs As Integer
		Dim Order() As Integer
		Dim OtherActive As Integer
		Dim OtherLabel As String
		Dim OtherValue As String
		Dim PD As PlotDataType
		Dim SortOrder As _SortOrder
		Dim NumExtensionLines As Integer
		Dim ExtensionLines() As ExtraLineStructure
		Dim ExtensionLineAddEnds() As LineAddEndsType
		Dim NumObjects As Integer
		Dim ObjOrder() As Integer
		Dim Xfactor As Double
		Dim Yfactor As Double
		Dim BarFillToValue As Double
		Dim BarFillDirection As _BarFillDirection
		Dim PlotType As BarChartRenderer.PlotKind
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			' Each array member is rebuilt at the source's upper bound with every element cloned,
			' and arrays that are Nothing stay Nothing. Scalars, enums and strings are assigned
			' directly, and structure members are copied through their own Clone.
			Dim result As MosaicPlotStructure
			' SINCE THIS STRUCTURE HAS A REFERENCE MEMBER (AN ARRAY), THIS CLONE
			'  METHOD MUST BE PROVIDED.
			Dim i, N, M As Integer
			
			result.Version = Version
			If Not (Axis Is Nothing) Then
                M = Axis.GetUpperBound(0)
                ReDim result.Axis(M)
                For i = 0 To M
                    result.Axis(i) = CType(Axis(i).Clone, AxisParmsType)
                Next
            End If
            result.AxisScale = AxisScale
            result.BarExtendLine = CType(BarExtendLine.Clone, Line1Type)
            result.CustomExtendLine = CustomExtendLine
            result.BarS = CType(BarS.Clone, LegendDrawing.BarStructure)
            result.MPD = CType(MPD.Clone, MosaicDataType)
            result.CumLine = CType(CumLine.Clone, Line1Type)
            result.DataLabel = CType(DataLabel.Clone, TextLineStructure)
            result.DataLabelPct = CType(DataLabelPct.Clone, TextLineStructure)
            result.DataLabelFormat = CType(DataLabelFormat.Clone, NumberFormatStructure)
            result.DataLabelFormatPct = CType(DataLabelFormatPct.Clone, NumberFormatStructure)
            result.DataLabelPosition = DataLabelPosition

            result.Ex = CType(Ex.Clone, DataLimitsMosaicType)
            If Not (ExtraLines Is Nothing) Then
                N = ExtraLines.GetUpperBound(0)
                ReDim result.ExtraLines(N)
                For i = 0 To N
                    result.ExtraLines(i) = CType(ExtraLines(i).Clone, ExtraLineStructure)
                Next
            End If

            If Not (ExtraLineAddEnds Is Nothing) Then
                N = ExtraLineAddEnds.GetUpperBound(0)
                ReDim result.ExtraLineAddEnds(N)
                For i = 0 To N
                    result.ExtraLineAddEnds(i) = CType(ExtraLineAddEnds(i).Clone, LineAddEndsType)
                Next
            End If

            result.ExtraSymbols = CType(ExtraSymbols.Clone, SymbolGroupsStructure)
            result.Formtype = Formtype
            result.Gap1 = Gap1
            result.Gap2 = Gap2
            result.Gap3 = Gap3
            result.Gap4 = Gap4
            If Not (GridLine1 Is Nothing) Then
                N = GridLine1.GetUpperBound(0)
                ReDim result.GridLine1(N)
                For i = 0 To N
                    result.GridLine1(i) = CType(GridLine1(i).Clone, Line1Type)
                Next
            End If
            If Not (GridLine2 Is Nothing) Then
                N = GridLine2.GetUpperBound(0)
                ReDim result.GridLine2(N)
                For i = 0 To N
                    result.GridLine2(i) = CType(GridLine2(i).Clone, Line1Type)
                Next
            End If
            If Not (Line Is Nothing) Then
                N = Line.GetUpperBound(0)
                ReDim result.Line(N)
                For i = 0 To N
                    result.Line(i) = CType(Line(i).Clone, ActiveLineStructure)
                Next
            End If
            result.Labs = CType(Labs.Clone, TitlesStructure)
            result.Legend = CType(Legend.Clone, LegendType)
            result.Meta = CType(Meta.Clone, MetaType)
            ' Both structures share this Metafile object, so disposing or changing it through one
            ' also affects the other.
            result.MF = MF
            result.MFName = MFName
            result.NumExtraLines = NumExtraLines
            ' The Num counters are copied as stored; they are not recomputed from the lengths of
            ' the copied arrays.
            result.NumFactors = NumFactors
            result.NumItems = NumItems
            result.NumLines = NumLines
            result.NumOrder = NumOrder
            result.NumSyms = NumSyms
            result.NumSymRefs = NumSymRefs
            ' Order holds only Integers, so Array.Clone already gives a fully independent copy;
            ' ObjOrder below is handled the same way.
            If Not (Order Is Nothing) Then
                result.Order = CType(Order.Clone, Integer())
            End If
            result.OtherActive = OtherActive
            result.OtherLabel = OtherLabel
            result.OtherValue = OtherValue
            result.PD = CType(PD.Clone, PlotDataType)
            result.SortOrder = SortOrder

            ' NumExtensionLines is copied separately from ExtensionLines, so any mismatch between
            ' the count and the array length carries into the copy.
            result.NumExtensionLines = NumExtensionLines
            If Not (ExtensionLines Is Nothing) Then
                N = ExtensionLines.GetUpperBound(0)
                ReDim result.ExtensionLines(N)
                For i = 0 To N
                    result.ExtensionLines(i) = CType(ExtensionLines(i).Clone, ExtraLineStructure)
                Next
            End If

            If Not (ExtensionLineAddEnds Is Nothing) Then
                N = ExtensionLineAddEnds.GetUpperBound(0)
                ReDim result.ExtensionLineAddEnds(N)
                For i = 0 To N
                    result.ExtensionLineAddEnds(i) = CType(ExtensionLineAddEnds(i).Clone, LineAddEndsType)
                Next
            End If
            result.NumObjects = NumObjects
            If Not (ObjOrder Is Nothing) Then
                result.ObjOrder = CType(ObjOrder.Clone, Integer())
            End If

            result.Xfactor = Xfactor
            result.Yfactor = Yfactor
            result.BarFillToValue = BarFillToValue
            result.BarFillDirection = BarFillDirection
            ' PlotType is copied so the clone keeps the plot kind that StartMosaicPlotWorker
            ' assigned.
            result.PlotType = PlotType

            Return result
        End Function
    End Structure
End Module
End Namespace
