' Fills chart areas and opens text-layout and text-format dialogs. The fill routines take 1-based
' X/Y arrays, replace any bound equal to the -1.7E+308 sentinel with the axis range in meta (index
' 0 for X, 1 for Y), clip the outline with ClipDoubleSeries and fill only the first clipped series
' through FillPolygonPoints. FillToAxis and FillBetweenCurves only build a closed outline and hand
' it to the same clip-and-fill path. The editing routines share one pattern: keep a snapshot of
' the incoming structure, load the dialog, show it modally, choose between the snapshot and the
' dialog's copy, then dispose the dialog.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Math

Namespace Reporting
Partial Module AxisHelper

	''' <summary>
	''' Fills the outline given by points 1..pointCount, clipped to the plot bounds; a single point
	''' or none draws nothing.
	''' </summary>
	Friend Sub DrawPolygonSet(ByVal pointCount As Integer, ByVal xValues() As Double, ByVal yValues() As Double, ByVal xMin As Double, ByVal xMax As Double, ByVal yMin As Double, ByVal yMax As Double, ByVal fill As LegendStructures.FillFormatStructure, ByVal meta As LegendStructures.MetaType, ByRef gr As Graphics)
		If pointCount <= 1 Then Exit Sub

		If xMin = -1.7E+308 Then xMin = meta.Min(0)
		If xMax = -1.7E+308 Then xMax = meta.Max(0)
		If yMin = -1.7E+308 Then yMin = meta.Min(1)
		If yMax = -1.7E+308 Then yMax = meta.Max(1)

		Dim clip As ClipResult
		' Only Series(1) is filled below, so any further pieces the clip produces are not drawn.
		ClipDoubleSeries(pointCount, xValues, yValues, xMin, xMax, yMin, yMax, meta, clip)

		If clip.SeriesCount > 0 Then
			With clip.Series(1)
				' Trims Points to exactly PointCount entries (indices 0..PointCount-1) so the fill
				' sees no trailing slots; the last index is passed as PointCount - 1.
				ReDim Preserve .Points(.PointCount - 1)
				FillPolygonPoints(0, fill.Transparency, fill.Fill, .PointCount - 1, .Points, .Bounds, gr)
			End With
		End If
	End Sub
	''' <summary>
	''' Passes the sentinel for all four bounds, so the full overload clips to the axis ranges in
	''' meta.
	''' </summary>
	Friend Sub DrawPolygonSet(ByVal pointCount As Integer, ByVal xValues() As Double, ByVal yValues() As Double, ByVal fill As LegendStructures.FillFormatStructure, ByVal meta As LegendStructures.MetaType, ByRef gr As Graphics)
		DrawPolygonSet(pointCount, xValues, yValues, -1.7E+308, -1.7E+308, -1.7E+308, -1.7E+308, fill, meta, gr)
	End Sub


	''' <summary>
	''' Closes the curve against one axis edge by adding a point projected onto that edge before the
	''' first point and after the last one, then clips and fills like DrawPolygonSet.
	''' </summary>
	Friend Sub FillToAxis(ByVal side As ZENDEZO.Enums.AxisSide, ByVal pointCount As Integer, ByVal xValues() As Double, ByVal yValues() As Double, ByVal xMin As Double, ByVal xMax As Double, ByVal yMin As Double, ByVal yMax As Double, ByVal fill As LegendStructures.FillFormatStructure, ByVal meta As LegendStructures.MetaType, ByRef gr As Graphics)
		If pointCount <= 1 Then Exit Sub

		If xMin = -1.7E+308 Then xMin = meta.Min(0)
		If xMax = -1.7E+308 Then xMax = meta.Max(0)
		If yMin = -1.7E+308 Then yMin = meta.Min(1)
		If yMax = -1.7E+308 Then yMax = meta.Max(1)

		Dim count As Integer
		Dim clip As ClipResult
		' Index 0 is never used, and at most two points are added, so pointCount + 2 is the
		' largest index needed.
		Dim xs(pointCount + 2) As Double
		Dim ys(pointCount + 2) As Double

		count = 0
		Select Case side
			' Example with yMin = 0 and points (1,5),(2,7),(3,4): the outline becomes
			' (1,0),(1,5),(2,7),(3,4),(3,0), so count = 5. An end point that already lies on the
			' edge gets no extra point.
			Case ZENDEZO.Enums.AxisSide.B
				If yValues(1) > yMin Then count = count + 1 : xs(count) = xValues(1) : ys(count) = yMin
				For k As Integer = 1 To pointCount
					count = count + 1 : xs(count) = xValues(k) : ys(count) = yValues(k)
				Next
				If yValues(pointCount) > yMin Then count = count + 1 : xs(count) = xValues(pointCount) : ys(count) = yMin
				' Shrinks both arrays to the points actually written, so the clip routine sees no
				' unused slots.
				ReDim Preserve xs(count), ys(count)
			' Top edge: an end point below yMax gets a partner at yMax with the same X.
			Case ZENDEZO.Enums.AxisSide.T
				If yValues(1) < yMax Then count = count + 1 : xs(count) = xValues(1) : ys(count) = yMax
				For k As Integer = 1 To pointCount
					count = count + 1 : xs(count) = xValues(k) : ys(count) = yValues(k)
				Next
				If yValues(pointCount) < yMax Then count = count + 1 : xs(count) = xValues(pointCount) : ys(count) = yMax
				ReDim Preserve xs(count), ys(count)
			' Left and right edges mirror this, projecting horizontally onto xMin or xMax and
			' keeping the end point's Y.
			Case ZENDEZO.Enums.AxisSide.L
				If xValues(1) > xMin Then count = count + 1 : xs(count) = xMin : ys(count) = yValues(1)
				For k As Integer = 1 To pointCount
					count = count + 1 : xs(count) = xValues(k) : ys(count) = yValues(k)
				Next
				If xValues(pointCount) > xMin Then count = count + 1 : xs(count) = xMin : ys(count) = yValues(pointCount)
				ReDim Preserve xs(count), ys(count)
			Case ZENDEZO.Enums.AxisSide.R
				If xValues(1) < xMax Then count = count + 1 : xs(count) = xMax : ys(count) = yValues(1)
				For k As Integer = 1 To pointCount
					count = count + 1 : xs(count) = xValues(k) : ys(count) = yValues(k)
				Next
				If xValues(pointCount) < xMax Then count = count + 1 : xs(count) = xMax : ys(count) = yValues(pointCount)
				ReDim Preserve xs(count), ys(count)
		End Select

		' If side matches none of the four cases, count is still zero here.
		ClipDoubleSeries(count, xs, ys, xMin, xMax, yMin, yMax, meta, clip)

		If clip.SeriesCount > 0 Then
			With clip.Series(1)
				ReDim Preserve .Points(.PointCount - 1)
				FillPolygonPoints(0, fill.Transparency, fill.Fill, .PointCount - 1, .Points, .Bounds, gr)
			End With
		End If
	End Sub
	Friend Sub FillToAxis(ByVal side As ZENDEZO.Enums.AxisSide, ByVal pointCount As Integer, ByVal xValues() As Double, ByVal yValues() As Double, ByVal fill As LegendStructures.FillFormatStructure, ByVal meta As LegendStructures.MetaType, ByRef gr As Graphics)
		FillToAxis(side, pointCount, xValues, yValues, -1.7E+308, -1.7E+308, -1.7E+308, -1.7E+308, fill, meta, gr)
	End Sub

	''' <summary>
	''' Builds one closed outline that runs along curve 1 forward and then curve 2 backward, and
	''' fills it. The routine returns early only when both curves have at most one point.
	''' </summary>
	Friend Sub FillBetweenCurves(ByVal count1 As Integer, ByVal count2 As Integer, ByVal x1() As Double, ByVal y1() As Double, ByVal x2() As Double, ByVal y2() As Double, ByVal xMin As Double, ByVal xMax As Double, ByVal yMin As Double, ByVal yMax As Double, ByVal fill As LegendStructures.FillFormatStructure, ByVal meta As LegendStructures.MetaType, ByRef gr As Graphics)
		If count1 <= 1 And count2 <= 1 Then Exit Sub

		If xMin = -1.7E+308 Then xMin = meta.Min(0)
		If xMax = -1.7E+308 Then xMax = meta.Max(0)
		If yMin = -1.7E+308 Then yMin = meta.Min(1)
		If yMax = -1.7E+308 Then yMax = meta.Max(1)

		Dim k As Integer
		Dim total As Integer, offset As Integer
		total = count1 + count2
		' ReDim Preserve allocates new arrays for these ByVal parameters, so the caller's arrays
		' keep their size. Each array is first cut to its own count.
		ReDim Preserve x1(count1), x2(count2)
		ReDim Preserve y1(count1), y2(count2)

		' Example with count1 = 3 and count2 = 2: x1 grows to index 5, and the loop sets x1(4) =
		' x2(2) and x1(5) = x2(1). Reversing the second curve keeps the outline from crossing
		' itself at the join.
		ReDim Preserve y1(total), x1(total)
		offset = 0
		For k = count2 To 1 Step -1
			offset = offset + 1
			y1(count1 + offset) = y2(k)
			x1(count1 + offset) = x2(k)
		Next

		DrawPolygonSet(total, x1, y1, xMin, xMax, yMin, yMax, fill, meta, gr)
	End Sub
	Friend Sub FillBetweenCurves(ByVal count1 As Integer, ByVal count2 As Integer, ByVal x1() As Double, ByVal y1() As Double, ByVal x2() As Double, ByVal y2() As Double, ByVal fill As LegendStructures.FillFormatStructure, ByVal meta As LegendStructures.MetaType, ByRef gr As Graphics)
		FillBetweenCurves(count1, count2, x1, y1, x2, y2, -1.7E+308, -1.7E+308, -1.7E+308, -1.7E+308, fill, meta, gr)
	End Sub

	''' <summary>
	''' Both curves use the same X values, for example a band between lower and upper Y series.
	''' </summary>
	Friend Sub FillBetweenCurves(ByVal pointCount As Integer, ByVal xValues() As Double, ByVal y1() As Double, ByVal y2() As Double, ByVal fill As LegendStructures.FillFormatStructure, ByVal meta As LegendStructures.MetaType, ByRef gr As Graphics)
		FillBetweenCurves(pointCount, pointCount, xValues, y1, xValues, y2, -1.7E+308, -1.7E+308, -1.7E+308, -1.7E+308, fill, meta, gr)
	End Sub


	''' <summary>
	''' Stores each setting in the slot indexed by layType and makes layType the current layout. The
	''' two location values are kept as strings.
	''' </summary>
	Friend Sub SetTextLineLayout(ByVal layType As Integer, ByRef textLine As LegendStructures.TextLineStructure, ByVal rotation As Integer, ByVal hortAlign As Integer, ByVal vertAlign As Integer, ByVal marginAbove As Integer, ByVal marginBelow As Integer, ByVal shiftH As Integer, ByVal shiftV As Integer, ByVal locationH As Integer, ByVal locationV As Integer)
		textLine.LayType = layType
		textLine.Rotation(layType) = rotation
		textLine.HortAlign(layType) = hortAlign
		textLine.VertAlign(layType) = vertAlign
		textLine.MarginAbove(layType) = marginAbove
		textLine.MarginBelow(layType) = marginBelow
		textLine.ShiftH(layType) = shiftH
		textLine.ShiftV(layType) = shiftV
		textLine.LocationH(layType) = CStr(locationH)
		textLine.LocationV(layType) = CStr(locationV)
	End Sub

	Friend Sub EditTextLine(ByVal itemType As Integer, ByVal layoutIndex As Integer, ByVal caption As String, ByRef textLine As LegendStructures.TextLineStructure, ByVal formType As Integer)
		' Snapshot of the line as it was on entry, used when the dialog result is set aside.
		Dim original As LegendStructures.TextLineStructure = textLine.Clone

		Dim frm As ZENDEZO.TextLayoutFrm = AppHost.Forms.GetTextLayoutForm()
		frm._formType = formType
		' Layout index 55 is passed to the form as index -1 with layout kind 55. Any other index
		' is passed through with kind 0.
		Select Case layoutIndex
			Case 55
				frm._layoutIndex = -1
				frm._layoutKind = 55
			Case Else
				frm._layoutIndex = layoutIndex
				frm._layoutKind = 0
		End Select
		frm.UpdateFormHeight()
		Dim factory As AppHost.FormFactory = AppHost.Forms
		' The factory's text layout form is fetched again, given the shared form settings and
		' stored back through SetTextLayoutForm.
		Dim layoutForm As Form = factory.GetTextLayoutForm()
		ImageFactory.ApplyFormSettings(layoutForm, False)
		factory.SetTextLayoutForm(CType(layoutForm, ZENDEZO.TextLayoutFrm))

		frm._textLine = textLine.Clone
		frm._caption = caption

		' Item types 18 and 19 are remapped to 0 (scope 2) and 1 (scope 0). Types 30–33 and 40–43
		' keep their value with scope 2. Any other type keeps its value and leaves _editScope as
		' the form already had it.
		Select Case itemType
			Case 18
				frm._itemType = 0
				frm._editScope = 2
			Case 19
				frm._itemType = 1
				frm._editScope = 0

			Case 30, 40
				frm._itemType = itemType
				frm._editScope = 2

			Case 31, 41
				frm._itemType = itemType
				frm._editScope = 2
			Case 32, 42
				frm._itemType = itemType
				frm._editScope = 2
			Case 33, 43
				frm._itemType = itemType
				frm._editScope = 2
			Case Else
				frm._itemType = itemType
		End Select

		frm.ShowDialog()

		' When _isAccepted is set, the caller gets the entry snapshot back; otherwise the form's
		' edited copy is written to textLine.
		If frm._isAccepted Then
			textLine = original.Clone
		Else
			textLine = frm._textLine.Clone
		End If

		' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
		frm.Dispose()
		frm = Nothing
	End Sub
	''' <summary>
	''' Same flow as EditTextLine, but for the 3D layout dialog. The target is passed as the layout
	''' mode and layoutIndex is used unchanged.
	''' </summary>
	Friend Sub EditLayout3D(ByVal target As ChartBuilder.LabelTarget, ByVal layoutIndex As Integer, ByVal caption As String, ByRef textLine As LegendStructures.TextLineStructure, ByVal formType As ZENDEZO.Enums._FormType)
		Dim original As LegendStructures.TextLineStructure = textLine.Clone

		Dim frm As ZENDEZO.TextLayout3DFrm = AppHost.Forms.GetTextLayout3DForm()
		frm._formType = formType

		frm._layoutMode = target
		frm._layoutIndex = layoutIndex
		frm.UpdateFormHeight()
		Dim factory As AppHost.FormFactory = AppHost.Forms
		Dim layoutForm As Form = factory.GetTextLayout3DForm()
		ImageFactory.ApplyFormSettings(layoutForm, False)
		factory.SetTextLayout3DForm(CType(layoutForm, ZENDEZO.TextLayout3DFrm))

		frm._textLine = textLine.Clone
		frm._caption = caption

		frm.ShowDialog()

		If frm._isAccepted Then
			textLine = original.Clone
		Else
			textLine = frm._textLine.Clone
		End If

		frm.Dispose()
		frm = Nothing
	End Sub

	''' <summary>
	''' Same flow as EditTextLine for a pie label line, except the index and item type reach the
	''' form unchanged.
	''' </summary>
	Friend Sub EditPieLine(ByVal itemType As Integer, ByVal layoutIndex As Integer, ByVal caption As String, ByRef pieLine As LegendStructures.TextPieLineStructure, ByVal formType As Integer)
		Dim original As LegendStructures.TextLineStructure = pieLine.Clone

		Dim frm As ZENDEZO.TextLayoutFrm = AppHost.Forms.GetTextLayoutForm()
		frm._formType = formType
		frm._layoutIndex = layoutIndex
		frm.UpdateFormHeight()
		Dim factory As AppHost.FormFactory = AppHost.Forms
		Dim layoutForm As Form = factory.GetTextLayoutForm()
		ImageFactory.ApplyFormSettings(layoutForm, False)
		factory.SetTextLayoutForm(CType(layoutForm, ZENDEZO.TextLayoutFrm))

		frm._textLine = pieLine.Clone
		frm._caption = caption
		frm._itemType = itemType

		frm.ShowDialog()

		If frm._isAccepted Then
			pieLine = original.Clone
		Else
			pieLine = frm._textLine.Clone
		End If

		frm.Dispose()
		frm = Nothing
	End Sub

	''' <summary>
	''' Works on serialized text: formatText is parsed into a structure, edited in format mode 1
	''' with form type 0, and serialized back only when the dialog is not cancelled. After a cancel,
	''' formatText keeps its original value.
	''' </summary>
	Friend Sub EditTextFormat(ByRef sourceButton As Button, ByRef formatText As String, ByVal caption As String, Optional ByVal optionFlag As Boolean = False)
		Dim textLine As LegendStructures.TextLineStructure
		textLine.Parse(formatText)

		Dim original As LegendStructures.TextLineStructure = textLine.Clone

		Dim frm As ZENDEZO.TextFormatFrm = AppHost.Forms.GetTextFormatForm()
		frm._formatMode = 1
		frm._caption = caption

		frm._textLine = textLine.Clone
		frm._formType = 0
		frm._optionFlag = optionFlag
		frm.ShowDialog()

		If frm.Cancelled Then
		Else
			formatText = frm._textLine.Serialize
		End If

		frm.Dispose()
		frm = Nothing
	End Sub

	''' <summary>
	''' Structure variant in format mode 0. A cancel restores the entry snapshot; otherwise the
	''' dialog's copy replaces textLine.
	''' </summary>
	Friend Sub EditTextFormat(ByRef sourceButton As Button, ByRef textLine As LegendStructures.TextLineStructure, ByVal caption As String, ByVal formType As Integer)
		Dim original As LegendStructures.TextLineStructure = textLine.Clone

		Dim frm As ZENDEZO.TextFormatFrm = AppHost.Forms.GetTextFormatForm()
		frm._formatMode = 0
		frm._caption = caption

		frm._textLine = textLine.Clone
		frm._formType = formType
		frm.ShowDialog()

		If frm.Cancelled Then
			textLine = original.Clone
		Else
			textLine = frm._textLine.Clone
		End If

		frm.Dispose()
		frm = Nothing
	End Sub

	''' <summary>
	''' Same cancel and accept handling as the structure variant of EditTextFormat, but uses the
	''' label format dialog for pie label lines.
	''' </summary>
	Friend Sub EditPieLabel(ByRef sourceButton As Button, ByRef pieLine As LegendStructures.TextPieLineStructure, ByVal caption As String, ByVal formType As Integer)
		Dim original As LegendStructures.TextPieLineStructure = pieLine.Clone

		Dim frm As ZENDEZO.TextLabelFormatFrm = AppHost.Forms.GetTextLabelFormatForm()
		frm._formatMode = 0
		frm._caption = caption

		frm._textLine = pieLine.Clone
		frm._formType = formType
		frm.ShowDialog()

		If frm.Cancelled Then
			pieLine = original.Clone
		Else
			pieLine = frm._textLine.Clone
		End If

		frm.Dispose()
		frm = Nothing
	End Sub
End Module
End Namespace
