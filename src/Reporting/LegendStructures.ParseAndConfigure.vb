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


    Partial Public Structure PlotDataType
        Implements ICloneable

        Public NumGroupsCalc As Integer
        Public BackgroundFrameAddEnds As LineAddEndsType

        ''' <summary>
        ''' Arrays and the nested line and fill settings are cloned, so the copy shares nothing
        ''' with this one. An array that is Nothing stays Nothing.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim copy As PlotDataType = Me
            If Margin IsNot Nothing Then copy.Margin = CType(Margin.Clone(), Integer())
            If LogScale IsNot Nothing Then copy.LogScale = CType(LogScale.Clone(), Integer())
            If iGridLine1 IsNot Nothing Then copy.iGridLine1 = CType(iGridLine1.Clone(), Integer())
            If iGridLine2 IsNot Nothing Then copy.iGridLine2 = CType(iGridLine2.Clone(), Integer())
            If GroupVars IsNot Nothing Then copy.GroupVars = CType(GroupVars.Clone(), Integer())
            copy.BackgroundFrame = CType(BackgroundFrame.Clone(), LineGroupsStructure)
            copy.BackgroundFill = CType(BackgroundFill.Clone(), FillStructure)
            copy.InteriorFill = CType(InteriorFill.Clone(), FillStructure)
            Return copy
        End Function

        ''' <summary>
        ''' Reads back what ToDelimitedString writes, field by field in the same order.
        ''' </summary>
        Friend Sub Parse(ByVal text As String)
            Dim parts() As String
            Dim i As Integer
            Dim g As Integer

            ReDim parts(0)
            SeriesModule.SplitByString(text, GlobalSettings.LocalizedTextThirtyNine, parts)
            AllocateArrays()
            i = 0
            i += 1 : Version = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : Margin(2) = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : Margin(3) = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : Margin(0) = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : Margin(1) = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : DataHeight = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : DataWidth = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : PlotType = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : Orientation = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : Overlay = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : Alpha = NumberParser2.ParseNumericText(parts(i))
            i += 1 : PointCount = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : ShowBackgroundFill = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : ShowBackgroundFrame = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : ShowInteriorFill = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : BackgroundFrame.Parse(parts(i))
            i += 1 : BackgroundFill.Parse(parts(i))
            i += 1 : BackgroundTransparency = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : InteriorTransparency = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : InteriorFill.Parse(parts(i))
            i += 1 : NumPolys = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : NumConfLimits = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : NumSplines = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : SmoothSize = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : XMin = NumberParser2.ParseNumericText(parts(i))
            i += 1 : XMax = NumberParser2.ParseNumericText(parts(i))
            i += 1 : YMin = NumberParser2.ParseNumericText(parts(i))
            i += 1 : YMax = NumberParser2.ParseNumericText(parts(i))
            i += 1 : ZMin = NumberParser2.ParseNumericText(parts(i))
            i += 1 : ZMax = NumberParser2.ParseNumericText(parts(i))
            i += 1 : XAxisSet = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : YAxisSet = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : ZAxisSet = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : iGridLine1(1) = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : iGridLine2(1) = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : iGridLine1(0) = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : iGridLine2(0) = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : NumGroups = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : NumGroupVars = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : MaxGroupVars = CInt(NumberParser2.ParseNumericText(parts(i)))
            ReDim GroupVars(System.Math.Max(NumGroupVars, MaxGroupVars))
            For g = 1 To NumGroupVars
                i += 1 : GroupVars(g) = CInt(NumberParser2.ParseNumericText(parts(i)))
            Next g
            i += 1 : DataLabelVar = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : RadiusVar = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : RadiusPctMin = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : RadiusPctMax = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : Xadd = NumberParser2.ParseNumericText(parts(i))
            i += 1 : Yadd = NumberParser2.ParseNumericText(parts(i))
            i += 1 : Xpower = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : Ypower = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : Xprobscale = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : Yprobscale = CInt(NumberParser2.ParseNumericText(parts(i)))
            i += 1 : YProbshape = NumberParser2.ParseNumericText(parts(i))
            i += 1 : XProbShape = NumberParser2.ParseNumericText(parts(i))
            InitializeOrientation()
        End Sub

    End Structure


    Partial Public Structure LineGroupsStructure
        ''' <summary>The eight-argument form that many callers use under the name Configure.</summary>
        Friend Sub Configure(ByVal NumType As ZENDEZO.Enums._ObjectNumType, ByVal FormatSource As ZENDEZO.Enums._ObjectFormatSource, ByVal DisplayOrientation As Integer, ByVal Option1 As Integer, ByVal Option2 As Integer, ByVal Option3 As Integer, ByVal Direction As Integer, ByVal Color As System.Drawing.Color)
            ConfigureDetailed(NumType, FormatSource, DisplayOrientation, Option1, Option2, Option3, Direction, Color)
        End Sub
    End Structure

    Partial Public Structure TickmarkStructure
        ''' <summary>The five-argument form, without a fill source, that callers use under the name Configure.</summary>
        Friend Sub Configure(ByVal Active As Integer, ByVal Width As Integer, ByVal Length As Integer, ByVal Position As Integer, ByVal TickColor As System.Drawing.Color)
            ConfigureDefault(Active, Width, Length, Position, TickColor)
        End Sub
    End Structure


    Partial Public Structure LabelSubstitutesType
        Dim XC, YC, OtherC As Integer
    End Structure


    Partial Public Structure PenType
        ''' <summary>The number of the pen made from these settings (AxisScaling.CreatePen); Clone leaves it out.</summary>
        Public Pen As Integer
    End Structure

End Module
End Namespace
