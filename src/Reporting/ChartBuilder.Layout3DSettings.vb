' Converts 3D layout settings to and from one delimited line of text, and declares integer-backed
' enums for chart options. ParseLine splits the text on GlobalSettings.LocalizedTextEightyTwo and
' reads eleven numeric fields. ToDelimitedString writes the same fields in the same order with the
' same delimiter, so the two must change together.
Namespace Reporting
Partial Module ChartBuilder

	Partial Public Structure Layout3DSettings

		Implements ICloneable


		Friend Sub ParseLine(ByVal d As String)

			Dim arList() As String = {"1"}
			Dim nCount As Integer = SeriesModule.SplitByString(d, GlobalSettings.LocalizedTextEightyTwo, arList)
			' With fewer than 11 pieces, ResetDefaults(True) runs and no field is read.
			If (nCount < 11) Then
				ResetDefaults(True)
				Exit Sub
			End If

			' p is raised before each read, so fields come from positions 1 through 11.
			Dim p As Integer = 0
			p += 1
			Me.SampleSize = CInt(NumberParser2.ParseNumericText(arList(p)))
			p += 1
			Me.Minimum = NumberParser2.ParseNumericText(arList(p))
			p += 1
			Me.Maximum = NumberParser2.ParseNumericText(arList(p))
			p += 1
			Me.Mean = NumberParser2.ParseNumericText(arList(p))
			p += 1
			Me.Median = NumberParser2.ParseNumericText(arList(p))
			p += 1
			Me.Height = NumberParser2.ParseNumericText(arList(p))
			p += 1
			' CInt rounds the parsed number to the nearest integer (2.6 becomes 3) before the cast
			' to the enum.
			Me.Decision = CType(CInt(NumberParser2.ParseNumericText(arList(p))), ZENDEZO.Enums._YesNo)
			p += 1
			Me.Scale = NumberParser2.ParseNumericText(arList(p))
			p += 1
			Me.Gap = NumberParser2.ParseNumericText(arList(p))
			p += 1
			Me.Depth = NumberParser2.ParseNumericText(arList(p))
			p += 1
			Me.Display = CType(CInt(NumberParser2.ParseNumericText(arList(p))), ZENDEZO.Enums._Display)

		End Sub

		''' <summary>
		''' The delimiter goes before every field after SampleSize, so eleven fields give ten
		''' delimiters.
		''' </summary>
		Friend Function ToDelimitedString() As String

			Dim d As String = GlobalSettings.LocalizedTextEightyTwo
			Dim s As String = Me.SampleSize.ToString

			s &= d & Me.Minimum.ToString
			s &= d & Me.Maximum.ToString
			s &= d & Me.Mean.ToString
			s &= d & Me.Median.ToString
			s &= d & Me.Height.ToString

			' Enum fields are written as their integer values, which ParseLine casts back.
			s &= d & CInt(Me.Decision).ToString
			s &= d & Me.Scale.ToString
			s &= d & Me.Gap.ToString
			s &= d & Me.Depth.ToString
			s &= d & CInt(Me.Display).ToString

			Return s

		End Function

	End Structure


	''' <summary>
	''' Explicit values keep each member's integer fixed even if members are reordered.
	''' </summary>
	Public Enum AxisPlane As Integer
		Lowest = 0
		Low = 1
		Middle = 2
		High = 3
		Highest = 4
	End Enum
	Public Enum TickLevel As Integer
		Off = 0
		[On] = 1
	End Enum
	Public Enum TitleKind As Integer
		Disabled = 0
		Enabled = 1
	End Enum
	Public Enum LabelTarget As Integer
		Rank0 = 0
		Rank1 = 1
		Rank2 = 2
		Rank3 = 3
		Rank4 = 4
		Rank5 = 5
		Rank6 = 6
		Rank7 = 7
	End Enum
	Public Enum DataLineSlot As Integer
		Off = 0
		Low = 1
		Medium = 2
		High = 3
		Maximum = 4
		Custom2 = 5
	End Enum
	Public Enum LightingSchemeKind As Integer
		Level0 = 0
		Level1 = 1
		Level2 = 2
		Level3 = 3
		Level4 = 4
		Level5 = 5
		Level6 = 6
		Level7 = 7
		Level8 = 8
		Level9 = 9
		Level10 = 10
		Level11 = 11
		Level12 = 12
		Level13 = 13
		Level14 = 14
	End Enum
	Public Enum Grade As Integer
		Poor = 0
		Fair = 1
		Good = 2
	End Enum
	Public Enum Switch As Integer
		Inactive = 0
		Active = 1
	End Enum

End Module
End Namespace
