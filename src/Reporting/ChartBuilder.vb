' Turns legend axis parameter structures into styled Nevron chart axes. ConfigureScaleAxis and
' ConfigureOrdinalAxis each create a scale configurator and pass its ruler, title, tick, label and
' grid styles through the shared Apply and Build helpers. They then attach the configurator to the
' caller's axis and make the axis visible. The axis plane changes two of those helpers: title
' alignment mirrors for the low planes, and each plane shows grids on its own set of chart walls.
' AddScaleStrip separately appends a colored, interlaced strip for a visible wall to a strip
' collection.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Imports Nevron
Imports Nevron.Chart
Imports Nevron.GraphicsCore
Imports ZENDEZO.Enums


Namespace Reporting
Partial Module ChartBuilder

   ''' <summary>
   ''' A Scale of 1 selects a linear configurator and any other value selects a logarithmic one. In
   ''' the logarithmic branch, Ref.Minimum and Ref.Maximum are read as exponents rather than axis
   ''' values. The view is then fixed to the resulting range, and the axis clips with the given
   ''' mode, which defaults to Continue.
   ''' </summary>
   Sub ConfigureScaleAxis(plane As AxisPlane, axisParms As LegendStructures.AxisParmsType, ByRef axis As NAxis, Optional clipMode As AxisClipMode = AxisClipMode.Continue)
      Dim maxValue As Double
      Dim minValue As Double

      'Set constants for this subroutine
      Dim isLinear As Boolean = axisParms.Scale = 1 '1=linear, 0=log

      'Set the values
      If isLinear Then
         Dim linearScale As NLinearScaleConfigurator = New NLinearScaleConfigurator
         BuildRulerStyle(axisParms.Line, linearScale.RulerStyle)
         ApplyTitleStyle(plane, axisParms.Label, linearScale.Title)
         With linearScale
            ' Major ticks pass TickLevel.Off and minor ticks pass TickLevel.On, because
            ' ApplyTickStyles maps Off to TickMajor and On to TickMinor.
            ApplyTickStyles(TickLevel.Off, axisParms, .OuterMajorTickStyle, .InnerMajorTickStyle)
            ApplyLabelStyle(axisParms.Ref.Label, .LabelStyle)
            ApplyTickStyles(TickLevel.On, axisParms, .OuterMinorTickStyle, .InnerMinorTickStyle)
            ApplyGridStyle(plane, axisParms.GridMajor, .MajorGridStyle)
            ApplyGridStyle(plane, axisParms.GridMinor, .MinorGridStyle)
         End With
         ConfigureLinearScale(axisParms, linearScale)
         axis.ScaleConfigurator = linearScale
         minValue = axisParms.Ref.Minimum
         maxValue = axisParms.Ref.Maximum
      Else
         Dim logScale As NLogarithmicScaleConfigurator = New NLogarithmicScaleConfigurator
         BuildRulerStyle(axisParms.Line, logScale.RulerStyle)
         ApplyTitleStyle(plane, axisParms.Label, logScale.Title)
         With logScale
            ApplyTickStyles(TickLevel.Off, axisParms, .OuterMajorTickStyle, .InnerMajorTickStyle)
            ApplyLabelStyle(axisParms.Ref.Label, .LabelStyle)
            ApplyTickStyles(TickLevel.On, axisParms, .OuterMinorTickStyle, .InnerMinorTickStyle)
            ApplyGridStyle(plane, axisParms.GridMajor, .MajorGridStyle)
            ApplyGridStyle(plane, axisParms.GridMinor, .MinorGridStyle)
         End With
         ConfigureLogarithmicScale(axisParms, logScale)
         axis.ScaleConfigurator = logScale
         ' For example, if LogarithmBase is 10 with Minimum 0 and Maximum 3, the view spans 1 to
         ' 1000.
         minValue = logScale.LogarithmBase ^ axisParms.Ref.Minimum
         maxValue = logScale.LogarithmBase ^ axisParms.Ref.Maximum
      End If
      axis.View = New NRangeAxisView(New NRange1DD(minValue, maxValue), True, True)
      axis.ClipMode = clipMode
      axis.Visible = True
   End Sub

   ''' <summary>
   ''' AutoLabels is turned off, so the only labels are the RefLab entries added below. When
   ''' Ref.Label is inactive, no labels are added and the label style is left untouched. Clip mode
   ''' is always Continue here.
   ''' </summary>
   Sub ConfigureOrdinalAxis(plane As AxisPlane, axisParms As LegendStructures.AxisParmsType, ByRef axis As NAxis)
      Dim labelIndex As Integer

      Dim ordinalScale As NOrdinalScaleConfigurator = New NOrdinalScaleConfigurator
      ordinalScale.AutoLabels = False
      With ordinalScale
         BuildRulerStyle(axisParms.Line, .RulerStyle)
         ApplyTitleStyle(plane, axisParms.Label, .Title)
         ApplyTickStyles(TickLevel.Off, axisParms, .OuterMajorTickStyle, .InnerMajorTickStyle)
      End With
      If axisParms.Ref.Label.Active <> 0 Then
         ' RefLab is read from index 1, not 0. For example, MajorCount 3 adds RefLab(1), RefLab(2)
         ' and RefLab(3) in that order, and MajorCount 0 adds nothing.
         For labelIndex = 1 To axisParms.Ref.MajorCount
            Dim labelPosition As Integer = ordinalScale.Labels.Add(axisParms.Ref.RefLab(labelIndex))
         Next
         ApplyLabelStyle(axisParms.Ref.Label, ordinalScale.LabelStyle)
      End If
      With ordinalScale
         ApplyTickStyles(TickLevel.On, axisParms, .OuterMinorTickStyle, .InnerMinorTickStyle)
         ApplyGridStyle(plane, axisParms.GridMajor, .MajorGridStyle)
         ApplyGridStyle(plane, axisParms.GridMinor, .MinorGridStyle)
      End With
      axis.ScaleConfigurator = ordinalScale
      axis.ClipMode = AxisClipMode.Continue
      axis.Visible = True
   End Sub

   ''' <summary>
   ''' The line group chosen by lineGroups.Grp supplies the stroke, the fill color and the width.
   ''' When Active is nonzero the ruler is drawn as a bar at the group's width. Otherwise it is
   ''' drawn as a line of width 1. The group's Transparency percentage becomes the fill's alpha.
   ''' </summary>
   Sub BuildRulerStyle(lineGroups As LegendStructures.LineGroupsStructure, ByRef rulerStyle As NRulerStyle)
      Dim fillColor As Color
      'Set constants for this subroutine
      Dim shape As ScaleLevelShape = If(lineGroups.Active <> 0, ScaleLevelShape.Bar, ScaleLevelShape.Line)

      'Set the values
      Dim strokeStyle As NStrokeStyle = Nothing
      CreateStrokeStyle(lineGroups.Group(lineGroups.Grp), strokeStyle)
      fillColor = Color.FromArgb(PlotFormFactory.PercentToAlpha(lineGroups.Group(lineGroups.Grp).Transparency), lineGroups.Group(lineGroups.Grp).Fill.SolidColor)
      Dim fillStyle As NColorFillStyle = New NColorFillStyle(fillColor)
      Dim rulerWidth As NLength
      rulerWidth = ToLength(If(lineGroups.Active <> 0, lineGroups.Group(lineGroups.Grp).Style.Width, 1.0F))

      'Return the requested values
      rulerStyle = New NRulerStyle(shape, fillStyle, strokeStyle, rulerWidth)
   End Sub

   ''' <summary>
   ''' Returns without changing the title when the text line is inactive or its text is empty or
   ''' whitespace only. Only element 0 of the HortAlign, ShiftH and MarginAbove arrays is read.
   ''' </summary>
   Sub ApplyTitleStyle(plane As AxisPlane, textLine As LegendStructures.TextLineStructure, ByRef titleStyle As NScaleTitleStyle)
      'Set constants for this subroutine

      'Set the values
      If textLine.Active = 0 Then Exit Sub
      If Trim(textLine.Text) = "" Then Exit Sub
      titleStyle.Text = textLine.Text
      With titleStyle
         ApplyTextLineStyle(textLine, .TextStyle)
      End With
      titleStyle.ContentAlignment = ContentAlignment.TopCenter
      Select Case plane
         Case AxisPlane.Lowest, AxisPlane.Low
            ' On the Lowest and Low planes, left and right are swapped: 0 maps to Right and 2 maps
            ' to Left. Any HortAlign value other than 0, 1 or 2 leaves RulerAlignment as it was.
            Select Case textLine.HortAlign(0)
               Case 0 'Left
                  titleStyle.RulerAlignment = HorzAlign.Right
               Case 1 'Center
                  titleStyle.RulerAlignment = HorzAlign.Center
               Case 2 'Right
                  titleStyle.RulerAlignment = HorzAlign.Left
            End Select
         Case AxisPlane.Middle, AxisPlane.High, AxisPlane.Highest
            Select Case textLine.HortAlign(0)
               Case 0 'Left
                  titleStyle.RulerAlignment = HorzAlign.Left
               Case 1 'Center
                  titleStyle.RulerAlignment = HorzAlign.Center
               Case 2 'Right
                  titleStyle.RulerAlignment = HorzAlign.Right
            End Select
      End Select
      ' ShiftH shifts the title along the ruler, and MarginAbove sets its offset from the axis.
      titleStyle.RulerOffset = New NLength(textLine.ShiftH(0))
      titleStyle.Offset = New NLength(textLine.MarginAbove(0))
      With titleStyle
         ApplyLabelAngle(textLine, .Angle)
      End With
   End Sub

   ''' <summary>
   ''' The level picks the major or minor tickmark. Tick color comes from the axis line group when
   ''' FillSource is Axis, and from the tickmark's own fill when it is SingleBase. With any other
   ''' source, tickColor keeps its default Color value. Both sides share the same color, width and
   ''' length.
   ''' </summary>
   Sub ApplyTickStyles(level As TickLevel, axisParms As LegendStructures.AxisParmsType, ByRef outerStyle As NScaleTickStyle, ByRef innerStyle As NScaleTickStyle)
      Dim tickColor As Color

      'Set constants for this subroutine
      Dim tickmark As LegendStructures.TickmarkStructure
      Select Case level
         Case TickLevel.Off 'Major
            tickmark = axisParms.TickMajor
         Case TickLevel.On 'Minor
            tickmark = axisParms.TickMinor
      End Select

      'Set the values
      Select Case tickmark.FillSource
         Case _ObjectFormatSource.Axis
            tickColor = Color.FromArgb(PlotFormFactory.PercentToAlpha(axisParms.Line.Group(axisParms.Line.Grp).Transparency), axisParms.Line.Group(axisParms.Line.Grp).Fill.SolidColor)
         Case _ObjectFormatSource.SingleBase
            tickColor = Color.FromArgb(PlotFormFactory.PercentToAlpha(tickmark.Transparency), tickmark.TickFill.SolidColor)
      End Select
      ' Position 0 shows only the outer ticks, 1 shows only the inner ticks, and any other value
      ' shows both, as long as Active is nonzero.
      outerStyle.Visible = (tickmark.Active <> 0) And (tickmark.Position <> 1) 'Outer side
      outerStyle.Length = New NLength(tickmark.Length)
      CreateStrokeStyle(tickColor, tickmark.Transparency, tickmark.Width, _3DPatternChoice.Solid, outerStyle.LineStyle)
      innerStyle.Visible = (tickmark.Active <> 0) And (tickmark.Position <> 0) 'Inner side
      innerStyle.Length = New NLength(tickmark.Length)
      CreateStrokeStyle(tickColor, tickmark.Transparency, tickmark.Width, _3DPatternChoice.Solid, innerStyle.LineStyle)
   End Sub

   Sub ApplyLabelStyle(textLine As LegendStructures.TextLineStructure, ByRef labelStyle As NScaleLabelStyle)
      'Set constants for this subroutine

      'Set the values
      With labelStyle
         ApplyTextLineStyle(textLine, .TextStyle)
      End With
      With labelStyle
         ApplyLabelAngle(textLine, .Angle)
      End With
      ' Horizontal alignment is mapped onto vertical content alignment: 0 gives bottom, 1 gives
      ' middle and 2 gives top. Other values keep the current alignment.
      Select Case textLine.HortAlign(0)
         Case 0 'Left
            labelStyle.ContentAlignment = ContentAlignment.BottomCenter
         Case 1 'Center
            labelStyle.ContentAlignment = ContentAlignment.MiddleCenter
         Case 2 'Right
            labelStyle.ContentAlignment = ContentAlignment.TopCenter
      End Select
      labelStyle.Offset = New NLength(textLine.MarginAbove(0))
   End Sub

   ''' <summary>
   ''' The grid's stroke comes from the line group chosen by Grp. Each plane turns the grid on or
   ''' off at exactly four walls, and walls not listed keep their previous setting. Lowest and Low
   ''' use left, back, right and front. Middle and High use floor, back, top and front. Highest uses
   ''' floor, left, top and right.
   ''' </summary>
   Sub ApplyGridStyle(plane As AxisPlane, gridParms As LegendStructures.GridParmsType, ByRef gridStyle As NScaleGridStyle)
      Dim showGrid As Boolean

      'Set constants for this subroutine

      'Set the values
      CreateStrokeStyle(gridParms.Line.Group(gridParms.Line.Grp), gridStyle.LineStyle)
      showGrid = gridParms.Active <> 0
      Select Case plane
         Case AxisPlane.Lowest, AxisPlane.Low
            gridStyle.SetShowAtWall(ChartWallType.Left, showGrid)
            gridStyle.SetShowAtWall(ChartWallType.Back, showGrid)
            gridStyle.SetShowAtWall(ChartWallType.Right, showGrid)
            gridStyle.SetShowAtWall(ChartWallType.Front, showGrid)
         Case AxisPlane.Middle, AxisPlane.High
            gridStyle.SetShowAtWall(ChartWallType.Floor, showGrid)
            gridStyle.SetShowAtWall(ChartWallType.Back, showGrid)
            gridStyle.SetShowAtWall(ChartWallType.Top, showGrid)
            gridStyle.SetShowAtWall(ChartWallType.Front, showGrid)
         Case AxisPlane.Highest
            gridStyle.SetShowAtWall(ChartWallType.Floor, showGrid)
            gridStyle.SetShowAtWall(ChartWallType.Left, showGrid)
            gridStyle.SetShowAtWall(ChartWallType.Top, showGrid)
            gridStyle.SetShowAtWall(ChartWallType.Right, showGrid)
      End Select
   End Sub

   ''' <summary>
   ''' Does nothing unless wall.Visible is Yes. The strip fill's alpha comes from the wall's
   ''' Transparency percentage through PercentToAlpha.
   ''' </summary>
   Sub AddScaleStrip(axisKind As _Axis, wall As WallStyle, ByRef strips As NScaleStripStyleCollection)
      'Set constants for this subroutine
      If wall.Visible <> _YesNo.Yes Then Exit Sub

      'Set the information
      Dim stripStyle As NScaleStripStyle = New NScaleStripStyle(New NColorFillStyle(Color.FromArgb(PlotFormFactory.PercentToAlpha(wall.FillFormat.Transparency), wall.FillFormat.Fill.SolidColor)), Nothing, True, 0, 0, 1, 1)
      ' Each axis kind sets Interlaced and shows the strip on four walls. X uses back, floor, top
      ' and front. Y uses back, left, right and front. Z uses left, floor, top and right. Any
      ' other axis value keeps the constructor's settings and adds no wall visibility.
      Select Case axisKind
         Case _Axis.X
            stripStyle.Interlaced = True
            stripStyle.SetShowAtWall(ChartWallType.Back, True)
            stripStyle.SetShowAtWall(ChartWallType.Floor, True)
            stripStyle.SetShowAtWall(ChartWallType.Top, True)
            stripStyle.SetShowAtWall(ChartWallType.Front, True)
         Case _Axis.Y
            stripStyle.Interlaced = True
            stripStyle.SetShowAtWall(ChartWallType.Back, True)
            stripStyle.SetShowAtWall(ChartWallType.Left, True)
            stripStyle.SetShowAtWall(ChartWallType.Right, True)
            stripStyle.SetShowAtWall(ChartWallType.Front, True)
         Case _Axis.Z
            stripStyle.Interlaced = True
            stripStyle.SetShowAtWall(ChartWallType.Left, True)
            stripStyle.SetShowAtWall(ChartWallType.Floor, True)
            stripStyle.SetShowAtWall(ChartWallType.Top, True)
            stripStyle.SetShowAtWall(ChartWallType.Right, True)
      End Select
      Dim stripPosition As Integer = strips.Add(stripStyle)
   End Sub

End Module
End Namespace
