' Provides the plot renderer with helpers that compare gradients, resolve a group's fill or
' transparency from its type code, and build GDI+ ColorBlend stops from a fill's 1-based gradient
' arrays. It also maps style flags to FontStyle, copies fill and line presets out of
' GlobalSettings, and reads per-row argument values. The general ColorBlend builders put the
' gradient stops in the order returned by ArraySorter.ArgSortSingles in slots 1..N, then pad slot
' 0 at position 0 and slot N+1 at position 1. The caller's ColorBlend therefore needs N+2 entries.
' The argument readers use a default when VarNo is not positive, and otherwise take the row value.
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module PlotRenderer3
	''' <summary>
	''' Unequal counts return False at once. Otherwise stops 1..N are compared by position, then by
	''' ARGB, so Color.Red and Color.FromArgb(255, 255, 0, 0) count as equal.
	''' </summary>
	Public Function GradientsEqual(ByRef d As GradientStructure, ByRef e As GradientStructure) As Boolean
		Dim i, j As Integer

		Dim g As Boolean = True

		If d.N <> e.N Then
			g = False
		Else
			For i = 1 To d.N
				If d.Position(i) <> e.Position(i) Then
					g = False
					Exit For
				End If
			Next i
			For j = 1 To d.N
				If d.Color(j).ToArgb <> e.Color(j).ToArgb Then
					g = False
					Exit For
				End If
			Next j
		End If
		Return g
	End Function
	''' <summary>
	''' FillType 0 or 2 returns a clone of group d's own fill, and 1 returns a clone of group 0's
	''' fill. Any other type returns a new, empty FillStructure. Cloning keeps caller edits out of
	''' the groups.
	''' </summary>
	Public Function GetGroupFill(ByVal d As Integer, ByVal e As FillGroupsStructure) As FillStructure
		Dim g As New FillStructure, i As New FillStructure
		Select Case e.Group(d).FillType
			Case 0, 2
				g = CType(e.Group(d).Fill.Clone, FillStructure)
			Case 1
				g = CType(e.Group(0).Fill.Clone, FillStructure)
		End Select
		Return g
	End Function
	''' <summary>
	''' Type 2 defers to the two-argument overload on g with the same index d. There, type 2
	''' resolves to g's own fill, so the lookup goes at most one level deep.
	''' </summary>
	Public Function GetGroupFill(ByVal d As Integer, ByVal e As FillGroupsStructure, ByVal g As FillGroupsStructure) As FillStructure
		Dim i As New FillStructure, j As New FillStructure
		Select Case e.Group(d).FillType
			Case 0
				i = CType(e.Group(d).Fill.Clone, FillStructure)
			Case 1
				i = CType(e.Group(0).Fill.Clone, FillStructure)
			Case 2
				i = CType(CType(GetGroupFill(d, g).Clone, FillStructure), FillStructure)
		End Select
		Return i
	End Function
	''' <summary>
	''' d is first turned into a group number by AxisHelper.GroupNum. TransparencyType 1 takes group
	''' 0's value, 0 takes the group's own value, and any other type returns 0.
	''' </summary>
	Public Function GetGroupTransparency(ByVal d As Integer, ByVal e As FillGroupsStructure) As Object
		Dim g As Integer
		Dim i As Integer
		g = AxisHelper.GroupNum(d, e.NumGroups)
		Select Case e.Group(g).TransparencyType
			Case 1
				i = e.Group(0).Transparency
			Case 0
				i = e.Group(g).Transparency
		End Select
		Return i
	End Function
	''' <summary>
	''' d is the alpha given to every stop. N=0 yields two white stops, and N=1 repeats its single
	''' color at 0, 0.5 and 1. If the order lists stop 2 (0.2) before stop 1 (0.7), the blend
	''' becomes 0→color2, 0.2→color2, 0.7→color1, 1→color1.
	''' </summary>
	Public Sub SetColorBlend(ByVal d As Integer, ByRef e As ColorBlend, ByRef g As FillStructure)
		Dim j, i As Integer
		Dim m As Integer()
		Select Case g.Gradient.N
			Case 0
				e.Colors(0) = Color.FromArgb(d, Color.White)
				e.Positions(0) = 0
				e.Colors(1) = Color.FromArgb(d, Color.White)
				e.Positions(1) = 1
			Case 1
				e.Colors(0) = Color.FromArgb(d, g.Gradient.Color(1))
				e.Positions(0) = 0
				e.Colors(1) = Color.FromArgb(d, g.Gradient.Color(1))
				e.Positions(1) = 0.5!
				e.Colors(2) = Color.FromArgb(d, g.Gradient.Color(1))
				e.Positions(2) = 1
			Case Else
				' Sized N+1 so the 1-based positions fit; index 0 stays unused.
				Dim k(g.Gradient.N) As Single
				For j = 1 To g.Gradient.N
					k(j) = g.Gradient.Position(j)
				Next
				ArraySorter.ArgSortSingles(g.Gradient.N, k, m)
				For i = 1 To g.Gradient.N
					e.Colors(i) = Color.FromArgb(d, g.Gradient.Color(m(i)))
					e.Positions(i) = g.Gradient.Position(m(i))
				Next
				e.Colors(0) = Color.FromArgb(d, g.Gradient.Color(m(1)))
				e.Positions(0) = 0
				e.Colors(g.Gradient.N + 1) = Color.FromArgb(d, g.Gradient.Color(m(g.Gradient.N)))
				e.Positions(g.Gradient.N + 1) = 1
		End Select
	End Sub
	''' <summary>
	''' Uses the same stop layout as the alpha overload, but keeps each color's stored alpha and has
	''' no special case for N of 0 or 1.
	''' </summary>
	Public Sub SetColorBlend(ByRef d As ColorBlend, ByRef e As FillStructure)
		Dim g As Integer
		Dim j(e.Gradient.N) As Single
		For g = 1 To e.Gradient.N
			j(g) = e.Gradient.Position(g)
		Next

		Dim i() As Integer
		ArraySorter.ArgSortSingles(e.Gradient.N, j, i)
		For g = 1 To e.Gradient.N
			d.Colors(g) = e.Gradient.Color(i(g))
			d.Positions(g) = e.Gradient.Position(i(g))
		Next
		d.Colors(0) = e.Gradient.Color(i(1))
		d.Positions(0) = 0
		d.Colors(e.Gradient.N + 1) = e.Gradient.Color(i(e.Gradient.N))
		d.Positions(e.Gradient.N + 1) = 1
	End Sub
	''' <summary>
	''' Same as the overload above, but reads a GradientStructure directly instead of a fill's
	''' Gradient.
	''' </summary>
	Public Sub SetColorBlendFromGradient(ByRef d As ColorBlend, ByRef e As GradientStructure)
		Dim g As Integer
		Dim j(e.N) As Single
		For g = 1 To e.N
			j(g) = e.Position(g)
		Next

		Dim i() As Integer
		ArraySorter.ArgSortSingles(e.N, j, i)
		For g = 1 To e.N
			d.Colors(g) = e.Color(i(g))
			d.Positions(g) = e.Position(i(g))
		Next
		d.Colors(0) = e.Color(i(1))
		d.Positions(0) = 0
		d.Colors(e.N + 1) = e.Color(i(e.N))
		d.Positions(e.N + 1) = 1
	End Sub
	''' <summary>
	''' For gradients this returns the first stored color, not the lowest-positioned one.
	''' </summary>
	Public Function GetFillColor(ByRef d As FillStructure) As Color
		Select Case d.BrushType
			Case 1
				Return d.SolidColor
			Case 2
				If d.Gradient.N > 0 Then
					Return d.Gradient.Color(1)
				Else
					Return Color.Empty
				End If
			Case Else
				Return Color.Empty
		End Select
	End Function
	''' <summary>
	''' A value above zero in d, e or g turns on Bold, Italic or Underline respectively, combined
	''' with Or.
	''' </summary>
	Public Function GetFontStyle(ByVal d As Integer, ByVal e As Integer, ByVal g As Integer) As FontStyle
		If d > 0 Then
			If e > 0 Then
				If g > 0 Then
					Return FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline
				Else
					Return FontStyle.Bold Or FontStyle.Italic
				End If
			ElseIf g > 0 Then
				Return FontStyle.Bold Or FontStyle.Underline
			Else
				Return FontStyle.Bold
			End If
		ElseIf e > 0 Then
			If g > 0 Then
				Return FontStyle.Italic Or FontStyle.Underline
			Else
				Return FontStyle.Italic
			End If
		ElseIf g > 0 Then
			Return FontStyle.Underline
		Else
			Return FontStyle.Regular
		End If
	End Function
	''' <summary>
	''' Preset numbers 1–70, 71–90 and 91–110 index three lists, each rebased to start at 1. Any
	''' other number leaves e unchanged.
	''' </summary>
	Public Sub LoadFillPreset(ByVal d As Integer, ByRef e As FillStructure)
		Select Case d
			Case 1 To 70
				e = CType(GlobalSettings.DefaultGraphicsStyle.PrimaryItems(d).Clone, FillStructure)
				NumberParser2.MoveFillToFront(e)
			Case 71 To 90
				e = CType(GlobalSettings.DefaultGraphicsStyle.SecondaryItems(d - 70).Clone, FillStructure)
				NumberParser2.MoveFillToFront(e)
			Case 91 To 110
				e = CType(GlobalSettings.DefaultGraphicsStyle.TertiaryItems(d - 90).Clone, FillStructure)
				NumberParser2.MoveFillToFront(e)
		End Select
	End Sub
	''' <summary>
	''' The secondary and tertiary ranges are rebased by subtracting PrimaryCount and then
	''' SecondaryCount, not fixed offsets. Numbers outside 1–160 leave e unchanged.
	''' </summary>
	Public Sub LoadLinePreset(ByVal d As Integer, ByRef e As LineStructure)
		Select Case d
			Case 1 To 120
				With GlobalSettings.XAxisOptions.PrimaryItems(d)
					ApplyLineStyle(e, .Fill, .Style, .Transparency)
				End With
			Case 121 To 140
				With GlobalSettings.XAxisOptions.SecondaryLines(d - GlobalSettings.XAxisOptions.PrimaryCount)
					ApplyLineStyle(e, .Fill, .Style, .Transparency)
				End With
			Case 141 To 160
				With GlobalSettings.XAxisOptions.TertiaryLines(d - GlobalSettings.XAxisOptions.PrimaryCount - GlobalSettings.XAxisOptions.SecondaryCount)
					ApplyLineStyle(e, .Fill, .Style, .Transparency)
				End With
		End Select
	End Sub
	''' <summary>
	''' Only numbers 1–130 from the Y-axis primary list are accepted; any other number leaves e
	''' untouched.
	''' </summary>
	Public Sub LoadLinePresetLimited(ByVal d As Integer, ByRef e As LineStructure)
		Select Case d
			Case 1 To 130
				With GlobalSettings.YAxisOptions.PrimaryItems(d)
					ApplyLineStyle(e, .Fill, .Style, .Transparency)
				End With
		End Select
	End Sub
	''' <summary>
	''' A positive VarNo reads row d of that variable. Otherwise the constant e is used and the
	''' value is marked present.
	''' </summary>
	Public Sub GetValueOrObject(ByVal d As Integer, ByVal e As Object, ByRef g As Values.ValueType, ByRef i As Object)
		If g.VarNo > 0 Then
			i = ProcDataHelpers.GetRowValue(d, g)
		Else
			i = e
			g.IsMissing = False
		End If
	End Sub
	''' <summary>
	''' VB.Int rounds down, so 2.7 becomes 2 while -0.5 becomes -1, which is then clamped to 0 and
	''' flagged missing. When there is no variable, the default is 1.
	''' </summary>
	Public Sub GetIntegerArgument(ByVal d As Integer, ByRef e As Values.ValueType, ByRef g As Double)
		If e.VarNo > 0 Then
			g = CDbl(ProcDataHelpers.GetRowValue(d, e))
			If Not e.IsMissing Then
				g = VB.Int(g)
				If g < 0 Then
					g = 0
					e.IsMissing = True
				End If
			End If
		Else
			g = 1
			e.IsMissing = False
		End If
	End Sub
	''' <summary>
	''' Works like GetIntegerArgument but without truncation, so 2.7 stays 2.7.
	''' </summary>
	Public Sub GetNonNegativeArgument(ByVal d As Integer, ByRef e As Values.ValueType, ByRef g As Double)
		If e.VarNo > 0 Then
			g = CDbl(ProcDataHelpers.GetRowValue(d, e))
			If Not e.IsMissing Then
				If g < 0 Then
					g = 0
					e.IsMissing = True
				End If
			End If
		Else
			g = 1
			e.IsMissing = False
		End If
	End Sub
	''' <summary>
	''' Present row values are formatted through FormatValue with the variable number, while a
	''' constant string is used exactly as passed.
	''' </summary>
	Public Sub GetStringArgument(ByVal d As Integer, ByVal e As String, ByRef g As Values.ValueType, ByRef i As String)
		If g.VarNo > 0 Then
			i = CStr(ProcDataHelpers.GetRowValue(d, g))
			If Not g.IsMissing Then
				i = ProcDataHelpers.FormatValue(i, g.VarNo)
			End If
		Else
			i = e
			g.IsMissing = False
		End If
	End Sub
End Module
End Namespace
