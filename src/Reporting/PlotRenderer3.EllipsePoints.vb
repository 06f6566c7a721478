' Computes line coefficients and confidence-ellipse outlines from sums held in a
' LegendStructures.GroupAccumulator. The accumulator is passed ByRef, so results go back into its
' fields. UpdateStatistics turns raw sums into centered sums, means and several slope/intercept
' pairs, chosen by PageCount. ComputeEllipsePoints reads the centered sums (SpaceAfter, OffsetX,
' OffsetY) and means (Tolerance, Threshold) that UpdateStatistics writes, so it depends on
' UpdateStatistics having run. ComputeFitCoefficients picks one slope (PageHeight) and intercept
' (PageWidth) by the mode in StartPage, optionally from precomputed values in GlobalSettings.
Namespace Reporting
Partial Module PlotRenderer3

#Region " Methods "

    Public Sub ComputeFitCoefficients(ByRef ccc As LegendStructures.GroupAccumulator, ByRef counter As LegendStructures.GroupCounter)
        ' h selects the entry of counter.Items whose six points drive cases 1 and 2.
        Dim h As Integer = counter.Priority
		' Cleared first so that only the branches that compute TabStopWidth leave it nonzero.
		ccc.TabStopWidth = 0.0

		' With fewer than two observations no line can be fitted, so both coefficients are zeroed.
		If ccc.BaselineOffset < 2 Then
			ccc.PageWidth = 0.0
			ccc.PageHeight = 0.0
			Exit Sub
		End If

		Select Case ccc.StartPage
			Case 23
				ccc.PageWidth = 0.0
				ccc.PageHeight = 1.0

			Case 22
				ccc.PageWidth = 0.0
				ccc.PageHeight = 0.0

				' The 1.0E-150 guards skip division by a near-zero sum, leaving the zeros set
				' above. For example, HyphenWidth=6, LeadingValue=3 and SpaceBefore=18 give
				' PageHeight=2 and TabStopWidth=2*6/18≈0.667.
				If ccc.LeadingValue > 1.0E-150 Then
					ccc.PageHeight = ccc.HyphenWidth / ccc.LeadingValue

					If ccc.SpaceBefore > 1.0E-150 Then
						ccc.TabStopWidth = (ccc.HyphenWidth / ccc.LeadingValue) * ccc.HyphenWidth / ccc.SpaceBefore
					End If

					ccc.PageWidth = ccc.MaxScale / ccc.KerningAmount - ccc.PageHeight * ccc.MinScale / ccc.KerningAmount
				End If

			Case 0
				If ccc.KerningAmount > 0.0 Then

					' Each value is a sum minus the product of two totals over KerningAmount,
					' which is a centered sum. For example, LeadingValue=14, MinScale=6 and
					' KerningAmount=3 give z5=14-36/3=2.
					Dim z5 As Double = ccc.LeadingValue - ccc.MinScale * ccc.MinScale / ccc.KerningAmount
					Dim z4 As Double = ccc.HyphenWidth - ccc.MaxScale * ccc.MinScale / ccc.KerningAmount
					Dim z2a As Double = ccc.SpaceBefore - ccc.MaxScale * ccc.MaxScale / ccc.KerningAmount

					' A nonzero Pending means coefficients were already stored in the table. They
					' are copied and Pending is reset, so they are used for one call only.
					If GlobalSettings.DefaultResultTable.Pending = 0 Then
						ccc.PageWidth = 0.0
						ccc.PageHeight = 0.0

						If z5 > 1.0E-150 Then
							ccc.PageHeight = z4 / z5
							If z2a > 1.0E-150 Then ccc.TabStopWidth = (z4 / z5) * z4 / z2a
						End If

						' The intercept is MaxScale/KerningAmount minus the slope times
						' MinScale/KerningAmount.
						ccc.PageWidth = ccc.MaxScale / ccc.KerningAmount - ccc.PageHeight * ccc.MinScale / ccc.KerningAmount

					Else

						ccc.PageWidth = GlobalSettings.DefaultResultTable.PageWidth
						ccc.PageHeight = GlobalSettings.DefaultResultTable.PageHeight

						GlobalSettings.DefaultResultTable.Pending = 0

					End If

				Else
					ccc.PageWidth = 0.0
					ccc.PageHeight = 0.0
				End If

			Case 1
				' Set to -1.7E+308 rather than computed in this point-based mode.
				ccc.TabStopWidth = -1.7E+308
				ccc.PageHeight = counter.Items(h).PointA.X + counter.Items(h).PointB.X - counter.Items(h).PointC.X - counter.Items(h).PointD.X

				' If the X differences cancel to zero, PageHeight stays 0.0 instead of dividing.
				If ccc.PageHeight <> 0.0 Then
					ccc.PageHeight = (counter.Items(h).PointA.Y + counter.Items(h).PointB.Y - counter.Items(h).PointC.Y - counter.Items(h).PointD.Y) / ccc.PageHeight
				End If

				' The line passes through the midpoint of points E and F here, while case 2 uses
				' the midpoint of A and B.
				ccc.PageWidth = (counter.Items(h).PointE.Y + counter.Items(h).PointF.Y) / 2.0 - ccc.PageHeight * (counter.Items(h).PointE.X + counter.Items(h).PointF.X) / 2.0

			Case 2
				ccc.TabStopWidth = -1.7E+308
				ccc.PageHeight = counter.Items(h).PointA.X + counter.Items(h).PointB.X - counter.Items(h).PointC.X - counter.Items(h).PointD.X

				If ccc.PageHeight <> 0.0 Then
					ccc.PageHeight = (counter.Items(h).PointA.Y + counter.Items(h).PointB.Y - counter.Items(h).PointC.Y - counter.Items(h).PointD.Y) / ccc.PageHeight
				End If

				ccc.PageWidth = (counter.Items(h).PointA.Y + counter.Items(h).PointB.Y) / 2.0 - ccc.PageHeight * (counter.Items(h).PointA.X + counter.Items(h).PointB.X) / 2.0

			Case Else
				ccc.PageWidth = 0.0
				ccc.PageHeight = 1.0

		End Select

	End Sub
#End Region

#Region " Ellipse smoothing "

	''' <summary>
	''' Create ellipse vertices in new arrays xValues[1..n], yValues[1..n]
	''' </summary>
    Public Sub ComputeEllipsePoints(ByVal pointCount As Integer, ByVal confidence As Double, ByRef acc As LegendStructures.GroupAccumulator, ByRef xValues() As Double, ByRef yValues() As Double)
		' The arrays are left untouched when there are too few points or observations, since de
		' below must be positive.
		If pointCount < 2 Or acc.BaselineOffset <= 2.0 Then Exit Sub

		' Significance level corresponds to given boundary
		Dim z1 As Double = (1 - confidence)

		Dim df As Double = 2.0
		Dim de As Double = acc.BaselineOffset - 2.0

        ' The F quantile uses 2 and BaselineOffset-2 degrees of freedom at level 1-confidence. It
        ' is scaled by 2(n-1)/(n-2), where n is BaselineOffset.
        Dim fValue As Double = DistributionFunctions.FQuantile(z1, df, de) * 2.0 * (acc.BaselineOffset - 1) / (acc.BaselineOffset - 2)
        Dim p As Double
        Dim q As Double

        Dim s As Double
        Dim t As Double
        Dim t1 As Double
        Dim t2 As Double
        Dim t3 As Double
        Dim t4 As Double

        Dim z8 As Double
        Dim c8 As Double
        Dim z7 As Double
        Dim angle As Double
        Dim r As Double
        Dim sp2 As Double
        Dim cp2 As Double

        Dim Y_0 As Double = acc.Threshold
		Dim X_0 As Double = acc.Tolerance

		' Dividing the centered sums by BaselineOffset-1 gives the 2x2 covariance entries t1, t2
		' and t3.
		t1 = acc.SpaceAfter / (acc.BaselineOffset - 1)
		' Covariance
		t2 = acc.OffsetX / (acc.BaselineOffset - 1)
		t3 = acc.OffsetY / (acc.BaselineOffset - 1)

        ' p is the determinant and q the trace, so the eigenvalues are (q±√(q²-4p))/2. For
        ' example, t1=3, t2=0 and t3=1 give p=3, q=4, s=2, z8=3 and c8=1.
        p = t1 * t3 - t2 * t2
        q = t1 + t3

        s = q ^ 2 - 4.0 * p
        If s >= 0.0 Then
            s = Math.Sqrt(s)
        Else
            ' A slightly negative discriminant from rounding is clamped so Sqrt never receives a
            ' negative value.
            s = 0.0
        End If

        z8 = (q + s) / 2.0
        ' The smaller eigenvalue is found as trace minus the larger one.
        c8 = q - z8

        If z8 < c8 Then
            SpecialFunctions.Swap(z8, c8)
        End If

        ' Half axes of the error ellipse
        t = System.Math.Sqrt(z8 * fValue)
        t4 = System.Math.Sqrt(c8 * fValue)

		' Rotate by azimuth of semi-major axis
		de = t3 - t1 + Math.Sqrt((t3 - t1) ^ 2 + (4.0 * t2 ^ 2))
		' q is reused here to hold the rotation angle of the major axis, taken from ArcTangent2 of
		' de and df.
		df = (2.0 * t2)
        q = CDbl(SpecialFunctions.ArcTangent2(de, df))

		cp2 = System.Math.Cos(q)
		sp2 = System.Math.Sin(q)

		' Angular step in degrees. Points 1 and pointCount both sit at angle 0, so the outline
		' closes. For example, pointCount=5 gives r=90 and angles 0, 90, 180, 270, 0.
		r = 360.0 / (pointCount - 1)

		' Initialize arrays
		ReDim xValues(pointCount)
		' The arrays are redimensioned to pointCount+1 elements and filled from index 1, so index
		' 0 stays 0.
		ReDim yValues(pointCount)


		angle = 0.0

		For i As Integer = 1 To pointCount

			If i = 1 Or i = pointCount Then

				angle = 0

			Else

				angle += r

            End If

            ' Degrees are converted to radians. c8 is reused for the cosine.
            Dim b As Double = angle * 3.14159265358979 / 180.0
            c8 = Math.Cos(b)
            z7 = Math.Sin(b)

            ' Point on the ellipse with semi-axes t and t4, rotated by q around the centre
            ' (Tolerance, Threshold).
            xValues(i) = X_0 + (t * c8 * cp2 - t4 * z7 * sp2)
            yValues(i) = Y_0 + (t * c8 * sp2 + t4 * z7 * cp2)

        Next

        ' Flags that the accumulator's derived data have changed.
        acc.IsDirty = True

	End Sub

    Public Sub UpdateStatistics(ByRef ccc As LegendStructures.GroupAccumulator)
        ' Nothing is computed unless ShowGridLines is set.
        If ccc.ShowGridLines = False Then Exit Sub

        ' Every output is zeroed first, so the early exit below leaves a consistent all-zero
        ' result.
        ccc.PageWidth = 0.0
        ccc.HeaderHeight = 0.0
        ccc.GutterWidth = 0.0
        ccc.MarginRight = 0.0
        ccc.MarginLeft = 0.0
        ccc.PageHeight = 0.0
        ccc.FooterHeight = 0.0
        ccc.LineSpacing = 0.0
        ccc.MarginBottom = 0.0
        ccc.MarginTop = 0.0
        ccc.ScaleFactor = 0.0
        ccc.Zoom = 0.0
        ccc.CharSpacing = 0.0
        ccc.SpaceAfter = 0.0
        ccc.OffsetX = 0.0
        ccc.OffsetY = 0.0
        ccc.Threshold = 0.0
        ccc.Tolerance = 0.0
        ccc.TabStopWidth = 0.0

        If ccc.BaselineOffset < 2.0 Then Exit Sub

		' Centered sums, built in the same way as z5, z4 and z2a in ComputeFitCoefficients, with
		' WordSpacing and TextScale as the totals. Tolerance and Threshold become the two means.
		ccc.SpaceAfter = ccc.LeadingValue - ccc.WordSpacing * ccc.WordSpacing / ccc.KerningAmount
		ccc.OffsetX = ccc.HyphenWidth - ccc.TextScale * ccc.WordSpacing / ccc.KerningAmount
		ccc.OffsetY = ccc.SpaceBefore - ccc.TextScale * ccc.TextScale / ccc.KerningAmount

		ccc.Tolerance = ccc.WordSpacing / ccc.KerningAmount
		ccc.Threshold = ccc.TextScale / ccc.KerningAmount


		Select Case ccc.PageCount
			Case 0
				If ccc.SpaceAfter > 1.0E-150 Then
					ccc.PageHeight = ccc.OffsetX / ccc.SpaceAfter
				End If

				ccc.PageWidth = (ccc.Threshold - ccc.PageHeight * ccc.Tolerance)

				If ccc.BaselineOffset > 2.0 Then
					' Because PageCount is 0 in this branch, ScaleFactor equals BaselineOffset-2.
					' Zoom is the residual variance and CharSpacing its square root, where Abs
					' absorbs negative rounding.
					ccc.ScaleFactor = ccc.BaselineOffset + ccc.PageCount - 2.0
					ccc.Zoom = (ccc.OffsetY - ccc.PageHeight * ccc.OffsetX) / ccc.ScaleFactor
					ccc.CharSpacing = Math.Sqrt(Math.Abs(ccc.Zoom))
				End If

				If ccc.OffsetY > 1.0E-150 Then
					' TabStopWidth is the slope times OffsetX/OffsetY, falling back to 1.0 when
					' OffsetY is near zero.
					ccc.TabStopWidth = (ccc.PageHeight * ccc.OffsetX) / ccc.OffsetY
				Else
					ccc.TabStopWidth = 1.0
				End If

				If Math.Abs(ccc.OffsetX) > 1.0E-150 Then
					Dim t3, t2, t1 As Double
					' Gives the major-axis slope, using the same formula as the ellipse rotation.
					' The guard on OffsetX keeps 2*t2 away from zero.
					t3 = ccc.OffsetY / (ccc.BaselineOffset - 1.0)
					t1 = ccc.SpaceAfter / (ccc.BaselineOffset - 1.0)
                    t2 = ccc.OffsetX / (ccc.BaselineOffset - 1.0)
					ccc.MarginBottom = t3 - t1 + Math.Sqrt(Math.Abs((t3 - t1) ^ 2 + (4.0 * t2 ^ 2)))
					ccc.MarginBottom = (ccc.MarginBottom) / (2.0 * t2)
					ccc.MarginRight = ccc.Threshold - ccc.MarginBottom * ccc.Tolerance
				End If

				If ccc.OffsetY > 1.0E-150 Then
					' Fits the first variable on the second, then inverts that line. For example,
					' a ratio of 0.5 with Tolerance=2 and Threshold=4 gives MarginLeft=0 and
					' MarginTop=2.
					ccc.MarginTop = ccc.OffsetX / ccc.OffsetY
				End If
				ccc.MarginLeft = ccc.Tolerance - ccc.MarginTop * ccc.Threshold
				If ccc.MarginTop <> 0.0 Then
					ccc.MarginLeft = -ccc.MarginLeft / ccc.MarginTop
					ccc.MarginTop = 1.0 / ccc.MarginTop
				End If

				' Same point-based slope and intercept as case 1 of ComputeFitCoefficients, but
				' using the accumulator's own fields.
				If ccc.IsLandscape = True Then

					ccc.FooterHeight = (ccc.Brightness + ccc.ClipInset - ccc.RotationAngle - ccc.Opacity)
					If ccc.FooterHeight <> 0.0 Then
						ccc.FooterHeight = (ccc.Contrast + ccc.ClipRadius - ccc.SkewAngle - ccc.StrokeWidth) / ccc.FooterHeight
					End If
					ccc.LineSpacing = ccc.FooterHeight

					ccc.HeaderHeight = (ccc.DpiY + ccc.GapLength) / 2.0 - ccc.FooterHeight * (ccc.DpiX + ccc.DashLength) / 2.0
					ccc.GutterWidth = (ccc.Contrast + ccc.ClipRadius) / 2.0 - ccc.LineSpacing * (ccc.Brightness + ccc.ClipInset) / 2.0
				End If

			Case 1
				' This branch uses raw sums instead of centered ones, fixes the intercept at 0 and
				' divides by BaselineOffset rather than BaselineOffset-1.
				If ccc.LeadingValue > 1.0E-150 Then
					ccc.PageHeight = ccc.HyphenWidth / ccc.LeadingValue
				End If

				ccc.PageWidth = 0.0
				If ccc.BaselineOffset > 2.0 Then
					ccc.ScaleFactor = ccc.BaselineOffset - 1.0
					ccc.Zoom = (ccc.SpaceBefore - ccc.PageHeight * ccc.HyphenWidth) / ccc.ScaleFactor
					ccc.CharSpacing = Math.Sqrt(Math.Abs(ccc.Zoom))
				End If

				If Math.Abs(ccc.HyphenWidth) > 1.0E-150 Then
					Dim t3, t2, t1 As Double
					t3 = ccc.SpaceBefore / ccc.BaselineOffset
					t1 = ccc.LeadingValue / ccc.BaselineOffset
					t2 = ccc.HyphenWidth / ccc.BaselineOffset
					ccc.MarginBottom = t3 - t1 + Math.Sqrt(Math.Abs((t3 - t1) ^ 2 + (4.0 * t2 ^ 2)))
					ccc.MarginBottom = (ccc.MarginBottom) / (2.0 * t2)
					ccc.MarginRight = 0.0
				End If

				If ccc.SpaceBefore > 1.0E-150 Then
					ccc.MarginTop = ccc.HyphenWidth / ccc.SpaceBefore
				End If

				ccc.MarginLeft = 0.0
				If ccc.MarginTop <> 0.0 Then
					ccc.MarginTop = 1.0 / ccc.MarginTop
				End If

				If ccc.IsLandscape = True Then

					ccc.FooterHeight = (ccc.Brightness + ccc.ClipInset - ccc.RotationAngle - ccc.Opacity)
					If ccc.FooterHeight <> 0.0 Then
						ccc.FooterHeight = (ccc.Contrast + ccc.ClipRadius - ccc.SkewAngle - ccc.StrokeWidth) / ccc.FooterHeight
					End If
					ccc.LineSpacing = ccc.FooterHeight

					ccc.HeaderHeight = (ccc.DpiY + ccc.GapLength) / 2.0 - ccc.FooterHeight * (ccc.DpiX + ccc.DashLength) / 2.0
					ccc.GutterWidth = (ccc.Contrast + ccc.ClipRadius) / 2.0 - ccc.LineSpacing * (ccc.Brightness + ccc.ClipInset) / 2.0
				End If

		End Select

	End Sub

#End Region

End Module
End Namespace
