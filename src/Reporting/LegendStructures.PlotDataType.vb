Namespace Reporting
Partial Module LegendStructures
	Partial Public Structure PlotDataType
        '////////////////////////////////////////////////////////////////////////////
        'Purpose: To define the PlotDataType data structure for plotting
        '////////////////////////////////////////////////////////////////////////////
        '////////////////////////////////////////////////////////////////////////////
        'Version Number of this structure should be updated when modified
        '////////////////////////////////////////////////////////////////////////////
        'Version 1     03/01/2013  Original
        '////////////////////////////////////////////////////////////////////////////
        Public Version As Integer

        'Note: NOT in Version 1
        Public Margin() As Integer  'See NOTE in program above
        Public DataHeight As Integer
        Public DataWidth As Integer
		Public PlotType As Integer
		Public Orientation As Integer
		Public Overlay As Integer
		Public Alpha As Double
		Public PointCount As Integer
		Public ShowBackgroundFill As Integer
		Public ShowInteriorFill As Integer
		Public ShowBackgroundFrame As Integer
		Public BackgroundFrame As LineGroupsStructure
		Public BackgroundFill As FillStructure
        Public BackgroundTransparency As Integer
        Public InteriorTransparency As Integer
        Public InteriorFill As FillStructure
		Public NumPolys As Integer
		Public NumConfLimits As Integer
		Public NumSplines As Integer
		Public SmoothSize As Integer

        'Note: NOT in Version 1
        Public LogScale() As Integer 'See NOTE in program above
        Public IndexX As Integer 'See NOTE in program above
        Public IndexY As Integer 'See NOTE in program above


        'Note: moved down here from above from Version 0
        Public XMin As Double
		Public XMax As Double
		Public YMin As Double
		Public YMax As Double
        Public ZMin As Double 'NOTE: not used until Version 2, but changed later to Double
        Public ZMax As Double 'NOTE: not used until Version 2, but changed later to Double


        'Note: NOT in Version 1
        Public XAxisSet As Integer
        Public YAxisSet As Integer
        Public ZAxisSet As Integer
        Public iGridLine1() As Integer 'Grid line counter, Version 12/06
        Public iGridLine2() As Integer 'Grid line counter, Version 12/06


        '////////////////////////////////////////////////////////////////////////////
        'Added for group information (version 2)
        '////////////////////////////////////////////////////////////////////////////
        Public NumGroups As Integer    'Number of levels of grouping (can be 0)
        Public NumGroupVars As Integer 'Number of grouping variables
        Public MaxGroupVars As Integer
        Public GroupVars() As Integer 'All of the numbers of the grouping variables (from 1 to NumGroupVars). Note that the numbers of these can go from 1 to maxnvar. Note that if there are more than one level of grouping (NumGroups > 1), then the variables listed here should be the variables used to define the innermost level of grouping. The outer levels should be obtained from the GroupStructureType structure in the SPDEsignType structure. These can then be transferred to the lower levels from this structures found in NCSSDATASET above. (In this case because there are no groups if NumGroups=0 then NumGroupVars and GroupVars are not needed).

        '////////////////////////////////////////////////////////////////////////////
        'Data label variable (add in version 6)
        '////////////////////////////////////////////////////////////////////////////
        Public DataLabelVar As Integer 'variable which gives data labels for each point (if = 0, then observation numbers are used)


        'Version 30 additions begin here
        'add in version 30 (08/04)
        Public RadiusVar As Integer 'variable which gives the size (radius) of the bubbles in a bubbleplot (only used when plot type = Modifier)
        Public RadiusPctMin As Integer 'the percent of the maximum of the range of this variable to be set at the minimum radius
        Public RadiusPctMax As Integer 'the percent of the maximum of the range of this variable to be set at the maximum radius

        '////////////////////////////////////////////////////////////////////////////
        'Added for additive constant (version 42)
        '////////////////////////////////////////////////////////////////////////////
        Public Xadd As Double ' amount to add to the X data in order = and define probability axis
        Public Yadd As Double ' amount to add to the Y data in order = and define probability axis

        '////////////////////////////////////////////////////////////////////////////
        'Added for power (version 43)
        '////////////////////////////////////////////////////////////////////////////
        Public Xpower As Integer 'number for power with which to transform the X data to define probability axis 0: None 1: Square
        Public Ypower As Integer 'number for power with which to transform the Y data to define probability axis 0: None 1: Square

		Public Xprobscale As Integer 'number to define probability scaling for the X data 0: None 3: Ox Distribution
		Public Yprobscale As Integer 'number to define probability scaling for the Y data 0: None 3: O Distribution


        '////////////////////////////////////////////////////////////////////////////
        'Version 46 additions begin here
        '////////////////////////////////////////////////////////////////////////////
        'Added for defining the shapes of probability axes (version 46)
        '////////////////////////////////////////////////////////////////////////////
        Public YProbshape As Double 'Number to define Y probability shape 0.0 gives z% 0.17 gives log scale, 1 gives square root, 2 gives cube root, 3 gives fourth root, 4 gives fifth root etc. (number will be greater than 0.17) Negative numbers give powers greater than 2 (2.1 gives square, 3.1 gives cube etc.)
        Public XProbShape As Double 'Number to define X probability shape 0.0 gives z% 0.17 gives log scale, 1 gives square root, 2 gives cube root, 3 gives fourth root, 4 gives fifth root etc. (number will be greater than 0.17) Negative numbers give powers greater than 2 (2.1 gives square, 3.1 gives cube etc.)


		''' <summary>
		''' Writes the settings as one delimited line. The fields go out in a fixed order that
		''' differs from the declaration order, so a reader must take them in exactly this sequence.
		''' Inserting or moving a field shifts every value after it. AllocateArrays must have run
		''' first, because Margin, iGridLine1 and iGridLine2 are indexed directly and a Nothing
		''' array throws here. LogScale, IndexX and IndexY are not written.
		''' </summary>
		Friend Function ToDelimitedString() As String
			Dim delimiter As String = GlobalSettings.LocalizedTextThirtyNine
			Dim result As String
			result = Version.ToString
			' Margin is written as element 2, 3, 0, then 1, not in index order, and a reader has
			' to put the values back in that same order.
			result = result & delimiter & Margin(2).ToString
			result = result & delimiter & Margin(3).ToString
			result = result & delimiter & Margin(0).ToString
			result = result & delimiter & Margin(1).ToString
			result = result & delimiter & DataHeight.ToString
			result = result & delimiter & DataWidth.ToString
			result = result & delimiter & PlotType.ToString
			result = result & delimiter & Orientation.ToString
			result = result & delimiter & Overlay.ToString
			result = result & delimiter & Alpha.ToString
			result = result & delimiter & PointCount.ToString
			result = result & delimiter & ShowBackgroundFill.ToString
			' ShowBackgroundFrame is written before ShowInteriorFill, the reverse of their
			' declared order.
			result = result & delimiter & ShowBackgroundFrame.ToString
			result = result & delimiter & ShowInteriorFill.ToString
			result = result & delimiter & BackgroundFrame.Serialize()
			result = result & delimiter & BackgroundFill.Serialize()
			result = result & delimiter & BackgroundTransparency.ToString
			result = result & delimiter & InteriorTransparency.ToString
			result = result & delimiter & InteriorFill.Serialize()
			result = result & delimiter & NumPolys.ToString
			result = result & delimiter & NumConfLimits.ToString
			result = result & delimiter & NumSplines.ToString
			result = result & delimiter & SmoothSize.ToString

			' Doubles are formatted with ToString, which uses the current culture, so the decimal
			' separator in the line follows the machine's regional settings and a reader must
			' parse with the same culture.
			result = result & delimiter & XMin.ToString
			result = result & delimiter & XMax.ToString
			result = result & delimiter & YMin.ToString
			result = result & delimiter & YMax.ToString
			result = result & delimiter & ZMin.ToString
			result = result & delimiter & ZMax.ToString
			result = result & delimiter & XAxisSet.ToString
			result = result & delimiter & YAxisSet.ToString
			result = result & delimiter & ZAxisSet.ToString

            ' The grid line counters are written as element 1 of each array before element 0.
            result = result & delimiter & iGridLine1(1).ToString
            result = result & delimiter & iGridLine2(1).ToString
            result = result & delimiter & iGridLine1(0).ToString
            result = result & delimiter & iGridLine2(0).ToString

            ' NumGroupVars is written before the group variables so a reader knows how many of
            ' them follow. The line therefore has a variable number of fields. With NumGroupVars =
            ' 3 there are three extra values here, and with 0 or less there are none.
            result = result & delimiter & NumGroups.ToString
            result = result & delimiter & NumGroupVars.ToString
            result = result & delimiter & MaxGroupVars.ToString
            ' GroupVars is read from index 1, not 0, so it needs an upper bound of at least
            ' NumGroupVars. MaxGroupVars is written but does not bound this loop.
            For i As Integer = 1 To NumGroupVars
                result = result & delimiter & GroupVars(i).ToString
            Next i

            result = result & delimiter & DataLabelVar.ToString
            result = result & delimiter & RadiusVar.ToString
            result = result & delimiter & RadiusPctMin.ToString
            result = result & delimiter & RadiusPctMax.ToString

            result = result & delimiter & Xadd.ToString
            result = result & delimiter & Yadd.ToString
            result = result & delimiter & Xpower.ToString
            result = result & delimiter & Ypower.ToString

            result = result & delimiter & Xprobscale.ToString
            result = result & delimiter & Yprobscale.ToString
            result = result & delimiter & YProbshape.ToString
            result = result & delimiter & XProbShape.ToString

            Return result
		End Function

        ''' <summary>
        ''' Sizes the arrays that ToDelimitedString indexes: Margin gets four elements (0 to 3) and
        ''' each grid line counter gets two (0 and 1). ReDim without Preserve discards existing
        ''' values, so calling this again resets them to zero. Because this is a structure, calling
        ''' it on a copy, such as a value returned from a property, leaves the original unchanged.
        ''' </summary>
        Friend Sub AllocateArrays()
            ReDim Margin(3)
            ReDim iGridLine1(1)
            ReDim iGridLine2(1)
        End Sub

        Friend Sub InitializeOrientation()
            ' LogScale is recreated with two zero elements on every call, so earlier log scale
            ' settings are lost.
            ReDim LogScale(1)
            ' Orientation 0 maps X to index 0 and Y to index 1, and orientation 1 swaps them. Any
            ' other value leaves IndexX and IndexY as they were, which is 0 and 0 on a fresh
            ' structure.
            Select Case Orientation
                Case 0
                    IndexX = 0
                    IndexY = 1
                Case 1
                    IndexX = 1
                    IndexY = 0
            End Select
        End Sub
		''' <summary>PointCount, under the name most callers use.</summary>
		Public Property N As Integer
		    Get
		        Return PointCount
		    End Get
		    Set(value As Integer)
		        PointCount = value
		    End Set
		End Property
		''' <summary>IndexX, under the name most callers use.</summary>
		Public Property iX As Integer
		    Get
		        Return IndexX
		    End Get
		    Set(value As Integer)
		        IndexX = value
		    End Set
		End Property
		''' <summary>IndexY, under the name most callers use.</summary>
		Public Property iY As Integer
		    Get
		        Return IndexY
		    End Get
		    Set(value As Integer)
		        IndexY = value
		    End Set
		End Property
    End Structure

	<Serializable>
	Public Structure PieChartInType
		Implements ICloneable
        '///////////////////////////////////////////////////////////////////////////
        'Purpose:  Pie chart input structure
        '///////////////////////////////////////////////////////////////////////////
        '///////////////////////////////////////////////////////////////////////////
        '  Version 1 03/15/2016 - update data structures to version 49
        '///////////////////////////////////////////////////////////////////////////
        Public Version As Integer 'Version number

        'Command Line Input
        Public InString As String 'Command line input

        'Spreadsheet input parameters
        'Version 1 update
        Public SpInParms As SpInParmsType 'Plot spreadsheet input parameters

        'Data Arrays
        Public XYData() As PieArrayType 'Data arrays

        ''' <summary>
        ''' Returns a boxed copy whose XYData array and entries are separate from this one. Plain
        ''' assignment of a structure would share the same XYData array between both values.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim copy As PieChartInType
            copy.Version = Version
            copy.InString = InString
            copy.SpInParms = CType(SpInParms.Clone(), SpInParmsType)
            ' A Nothing XYData stays Nothing in the copy. An empty array has upper bound -1, so
            ' ReDim still makes an empty array and the loop does not run.
            If XYData IsNot Nothing Then
                Dim upper As Integer = XYData.GetUpperBound(0)
                ReDim copy.XYData(upper)
                For i As Integer = 0 To upper
                    copy.XYData(i) = CType(XYData(i).Clone(), PieArrayType)
                Next i
            End If
            Return copy
        End Function
    End Structure


    <Serializable>
    Partial Public Structure PieChartType
        Implements ICloneable
        '/////////////////////////////////////////////////////////////////////////
        'Purpose:  Pie chart main structure type
        '/////////////////////////////////////////////////////////////////////////
        '/////////////////////////////////////////////////////////////////////////
        '  Version 1 03/15/2016 - update data structures to version 49
        '/////////////////////////////////////////////////////////////////////////

        '/////////////////////////////////////////////////////////////////////////
        ' Structure Version Number
        '/////////////////////////////////////////////////////////////////////////
        Public Version As Integer

        ' Data value parameters
        Public Axis() As AxisParmsType
        Public DataLimits As DataLimitsType

        ' Gridlines
        Public GridLine1() As Line1Type
        Public GridLine2() As Line1Type

        ' Symbols and Lines
        Public Line() As ActiveLineStructure

        ' Font Sizes
        Public Labs As TitlesStructure
        Public Legend As LegendType
        Public LegendLabelsOut As LegendPieLabelType
        Public LegendLabelsValues As LegendPieLabelType
        Public LegendLabelsPercents As LegendPieLabelType
        Public ConnectingLines As ConnectingLinesType

        ' Metafile parameters
        Public Meta As MetaType
        Public MetafileImage As System.Drawing.Imaging.Metafile
        Public MFName As String

        ' Miscellaneous
		Public NumItems As Integer ' Number of items
		Public NumLines As Integer ' Number of lines on legen
		Public NumOrder As Integer ' Number of plots on plot loops
		Public NumSyms As Integer  ' Number of symbols for one point
		Public NumSymRefs As Integer 'Number of refrence symbols
		Public Order() As Integer
		Public PlotData As PiePlotDataType ' New plot data array for nominal variable
        Public NumExtraLines As Integer
        Public ExtraLines() As ExtraLineStructure
        Public ExtraLineAddEnds() As LineAddEndsType
        Public SliceText() As String
        Public ExtraSymbols As SymbolGroupsStructure
        Public Xfactor As Double
        Public Yfactor As Double

        'Version 38 has introduced two new fields to the slice defined grouped characteristics
        Public SliceBorder As LineType
        Public SliceFill As FillGroupsStructure

        Public SliceOffset As ValueGroupsStructure
		Public SliceSize As ValueGroupsStructure

        ''' <summary>
        ''' Builds a deep copy field by field. A field added to this structure must also be added
        ''' here, or the copy keeps that field's default value.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim copy As PieChartType
            copy.Version = Version
            ' Each array stays Nothing when the source is Nothing, and an empty array gives an
            ' empty copy because its upper bound is -1.
            If Axis IsNot Nothing Then
                Dim upper As Integer = Axis.GetUpperBound(0)
                ReDim copy.Axis(upper)
                For i As Integer = 0 To upper
                    copy.Axis(i) = CType(Axis(i).Clone(), AxisParmsType)
                Next i
            End If
            copy.DataLimits = CType(DataLimits.Clone(), DataLimitsType)
            If GridLine1 IsNot Nothing Then
                Dim upper As Integer = GridLine1.GetUpperBound(0)
                ReDim copy.GridLine1(upper)
                For i As Integer = 0 To upper
                    copy.GridLine1(i) = CType(GridLine1(i).Clone(), Line1Type)
                Next i
            End If
            If GridLine2 IsNot Nothing Then
                Dim upper As Integer = GridLine2.GetUpperBound(0)
                ReDim copy.GridLine2(upper)
                For i As Integer = 0 To upper
                    copy.GridLine2(i) = CType(GridLine2(i).Clone(), Line1Type)
                Next i
            End If
            If Line IsNot Nothing Then
                Dim upper As Integer = Line.GetUpperBound(0)
                ReDim copy.Line(upper)
                For i As Integer = 0 To upper
                    copy.Line(i) = CType(Line(i).Clone(), ActiveLineStructure)
                Next i
            End If
            copy.Labs = CType(Labs.Clone(), TitlesStructure)
            copy.Legend = CType(Legend.Clone(), LegendType)
            copy.LegendLabelsOut = CType(LegendLabelsOut.Clone(), LegendPieLabelType)
            copy.LegendLabelsValues = CType(LegendLabelsValues.Clone(), LegendPieLabelType)
            copy.LegendLabelsPercents = CType(LegendLabelsPercents.Clone(), LegendPieLabelType)
            copy.ConnectingLines = CType(ConnectingLines.Clone(), ConnectingLinesType)
            copy.Meta = CType(Meta.Clone(), MetaType)
            ' Metafile is a reference type and is not copied, so both values point at the same
            ' image and disposing it through one affects the other.
            copy.MetafileImage = MetafileImage
            copy.MFName = MFName
            copy.NumItems = NumItems
            copy.NumLines = NumLines
            copy.NumOrder = NumOrder
            copy.NumSyms = NumSyms
            copy.NumSymRefs = NumSymRefs
            If Order IsNot Nothing Then
                ' Array.Clone makes a shallow copy, which is a full copy here because the elements
                ' are Integers.
                copy.Order = CType(Order.Clone(), Integer())
            End If
            copy.PlotData = CType(PlotData.Clone(), PiePlotDataType)
            copy.NumExtraLines = NumExtraLines
            If ExtraLines IsNot Nothing Then
                Dim upper As Integer = ExtraLines.GetUpperBound(0)
                ReDim copy.ExtraLines(upper)
                For i As Integer = 0 To upper
                    copy.ExtraLines(i) = CType(ExtraLines(i).Clone(), ExtraLineStructure)
                Next i
            End If
            If ExtraLineAddEnds IsNot Nothing Then
                Dim upper As Integer = ExtraLineAddEnds.GetUpperBound(0)
                ReDim copy.ExtraLineAddEnds(upper)
                For i As Integer = 0 To upper
                    copy.ExtraLineAddEnds(i) = CType(ExtraLineAddEnds(i).Clone(), LineAddEndsType)
                Next i
            End If
            If SliceText IsNot Nothing Then
                ' Array.Clone copies only the references to the strings. Strings cannot be changed
                ' in place, so replacing an element in either array does not reach the other.
                copy.SliceText = CType(SliceText.Clone(), String())
            End If
            copy.ExtraSymbols = CType(ExtraSymbols.Clone(), SymbolGroupsStructure)
            copy.Xfactor = Xfactor
            copy.Yfactor = Yfactor
            copy.SliceBorder = CType(SliceBorder.Clone(), LineType)
            copy.SliceFill = CType(SliceFill.Clone(), FillGroupsStructure)
            copy.SliceOffset = CType(SliceOffset.Clone(), ValueGroupsStructure)
            copy.SliceSize = CType(SliceSize.Clone(), ValueGroupsStructure)
            Return copy
        End Function
	End Structure
	End Module
End Namespace
