Option Strict Off
Option Explicit On

Imports System.Math
Namespace Reporting
Partial Module ContourRenderer

	
	''' <summary>
	''' Replaces e's labels, row count and point array with d.NumPoints random points drawn within
	''' d's axis ranges.
	''' </summary>
	Friend Sub FillRandomContourData(ByRef d As ContourDataLimitsType, ByRef e As ContourPlotInType)

		Dim i As Double
		Dim j As Double
		Dim x As Double
		Dim y As Double
		Dim z As Double
		Dim L As Double
		Dim Labels As LabelSubstitutesType
		Dim Index As Integer
		
		'UPGRADE_WARNING: Couldn't resolve default property of object Labels.Let. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Labels.LoadLabels()
        'UPGRADE_WARNING: Couldn't resolve default property of object e.SPL.Labels. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        e.SPL.Labels = Labels.Clone()
        e.SPL.NumRows = d.NumPoints
        ' ReDim gives indexes 0 through NumRows, and the loop fills only 1 through NumPoints, so
        ' slot 0 keeps default values. With zero points, that slot is the only one.
        ReDim e.XYZData(e.SPL.NumRows)
        'UPGRADE_WARNING: Couldn't resolve default property of object d.ZMin. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        'UPGRADE_WARNING: Couldn't resolve default property of object d.XMin. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        'UPGRADE_WARNING: Couldn't resolve default property of object d.YMin. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        'UPGRADE_WARNING: Couldn't resolve default property of object d.XMax. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        'UPGRADE_WARNING: Couldn't resolve default property of object d.YMax. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        'UPGRADE_WARNING: Couldn't resolve default property of object d.ZMax. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        'UPGRADE_WARNING: Couldn't resolve default property of object d.YIntsOnly. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        'UPGRADE_WARNING: Couldn't resolve default property of object d.ZIntsOnly. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        'UPGRADE_WARNING: Couldn't resolve default property of object d.XIntsOnly. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        j = Abs((d.XMax - d.XMin))
        ' Spans are absolute widths, and each sample is offset from the axis minimum.
        i = Abs((d.YMax - d.YMin))
        L = Abs((d.ZMax - d.ZMin))
        ' Each point draws its samples in X, Y, Z order. Reordering the draws changes which axis
        ' gets which value from the same random sequence.
        For Index = 1 To d.NumPoints
            ' For example, XMin 2, XMax 10 and a sample of 0.25 give x = 0.25 * 8 + 2 = 4. When
            ' rounding, CInt rounds halves to even (2.5 becomes 2, 3.5 becomes 4) and throws
            ' OverflowException outside the Integer range.
            x = SampleUniform() * j + d.XMin
            'UPGRADE_WARNING: Couldn't resolve default property of object d.XIntsOnly. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If d.XIntsOnly <> 0 Then x = CInt(x)
            'UPGRADE_WARNING: Couldn't resolve default property of object e.XYZData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            e.XYZData(Index).X = x
            y = SampleUniform() * i + d.YMin
            'UPGRADE_WARNING: Couldn't resolve default property of object d.YIntsOnly. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If d.YIntsOnly <> 0 Then y = CInt(y)
            'UPGRADE_WARNING: Couldn't resolve default property of object e.XYZData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            e.XYZData(Index).Y = y
            z = SampleUniform() * L + d.ZMin
            'UPGRADE_WARNING: Couldn't resolve default property of object d.ZIntsOnly. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If d.ZIntsOnly <> 0 Then z = CInt(z)
            'UPGRADE_WARNING: Couldn't resolve default property of object e.XYZData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            e.XYZData(Index).Z = z
        Next Index

	End Sub 

End Module
End Namespace
