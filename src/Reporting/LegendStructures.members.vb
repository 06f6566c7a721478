Namespace Reporting
Partial Module LegendStructures

    Partial Public Structure FillStructure

        ''' <summary>
        ''' Reads back what Serialize writes: Version, BrushType, GradientType, Angle, Center.X,
        ''' Center.Y, SolidColor as ARGB, then the gradient text. A record too short to hold the
        ''' seven fixed fields gives the defaults of Reset.
        ''' </summary>
        Friend Sub Parse(ByVal text As String)
            Dim parts() As String
            Dim count As Integer
            Dim i As Integer

            ReDim parts(0)
            count = SeriesModule.SplitByString(text, GlobalSettings.LocalizedTextFortyOne, parts)
            If count <= 7 Then
                Reset()
            Else
                i = 0
                i += 1 : Version = CInt(NumberParser2.ParseNumericText(parts(i)))
                i += 1 : BrushType = CInt(NumberParser2.ParseNumericText(parts(i)))
                i += 1 : GradientType = CInt(NumberParser2.ParseNumericText(parts(i)))
                i += 1 : Angle = CSng(NumberParser2.ParseNumericText(parts(i)))
                i += 1 : Center.X = CSng(NumberParser2.ParseNumericText(parts(i)))
                i += 1 : Center.Y = CSng(NumberParser2.ParseNumericText(parts(i)))
                i += 1 : SolidColor = System.Drawing.Color.FromArgb(CInt(NumberParser2.ParseNumericText(parts(i))))
                CenterLast = Center
                Initialized = True
                Gradient.LoadFromString(parts(8))
            End If
        End Sub

    End Structure

End Module
End Namespace
