' Defines serializable value-type records for box, mosaic, border dot plot, brush and
' connecting-line chart settings, each of which can produce an independent copy through
' ICloneable.Clone. Because these are structures holding arrays and nested structures, plain
' assignment would leave two copies sharing the same arrays, so each Clone copies every array and
' clones every nested structure. BorderDotPlotType, BrushType and ConnectingLinesType also
' round-trip through a delimited string. ToSerializedString joins the fields with a separator
' taken from GlobalSettings, and LoadFromString splits on that same separator, reads the fields
' back in the same order, and falls back to defaults when too few pieces arrive. Each type uses
' its own separator, so a type's writer and reader must stay paired.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module LegendStructures

#Region " BoxPlot "

  ' BorderDotPlotType
  ' BoxDataType
  ' BrushType
  ' ConnectingLineGroupType
  ' ConnectingLinesType
  ' MosaicDataType

  <Serializable()> _
  Public Structure MosaicDataType
    Implements System.ICloneable                   
    Public Version As Integer 
    Public LegendFactorNo As Integer 
    Public NumFactors As Integer 
    Public NumGroups As Integer 
    Public NumGrp1s As Integer 
    Public NumGrp2s As Integer 
    Public NumGrp3s As Integer 
    Public NumGrp4s As Integer 
    Public NumRows As Integer 
    Public GroupName() As String 
    Public Grp1Name() As String 
    Public Grp2Name() As String 
    Public Grp3Name() As String 
    Public Grp4Name() As String 
    Public iGrp1() As Integer 
    Public iGrp2() As Integer 
    Public iGrp3() As Integer 
    Public iGrp4() As Integer 
    Public iGroup(,,,) As Integer 
    Public Count(,,,) As Double 
    ''' <summary>
    ''' Copies the scalar counts directly, then clones each array that is not Nothing, so the copy's
    ''' arrays can be resized or edited without touching this instance. An array that is Nothing
    ''' here stays Nothing in the copy.
    ''' </summary>
    Friend Function Clone() As Object Implements System.ICloneable.Clone 
      Dim NewCopy As New MosaicDataType 
      NewCopy.Version = Version 
      NewCopy.LegendFactorNo = LegendFactorNo 
      NewCopy.NumFactors = NumFactors 
      NewCopy.NumGroups = NumGroups 
      NewCopy.NumGrp1s = NumGrp1s 
      NewCopy.NumGrp2s = NumGrp2s 
      NewCopy.NumGrp3s = NumGrp3s 
      NewCopy.NumGrp4s = NumGrp4s 
      NewCopy.NumRows = NumRows 
      ' Array.Clone copies the elements one level deep. For String, Integer and Double elements
      ' this gives a fully separate array.
      If Not (GroupName Is Nothing) Then NewCopy.GroupName = CType(GroupName.Clone(), String()) 
      If Not (Grp1Name Is Nothing) Then NewCopy.Grp1Name = CType(Grp1Name.Clone(), String()) 
      If Not (Grp2Name Is Nothing) Then NewCopy.Grp2Name = CType(Grp2Name.Clone(), String()) 
      If Not (Grp3Name Is Nothing) Then NewCopy.Grp3Name = CType(Grp3Name.Clone(), String()) 
      If Not (Grp4Name Is Nothing) Then NewCopy.Grp4Name = CType(Grp4Name.Clone(), String()) 
      If Not (iGrp1 Is Nothing) Then NewCopy.iGrp1 = CType(iGrp1.Clone(), Integer()) 
      If Not (iGrp2 Is Nothing) Then NewCopy.iGrp2 = CType(iGrp2.Clone(), Integer()) 
      If Not (iGrp3 Is Nothing) Then NewCopy.iGrp3 = CType(iGrp3.Clone(), Integer()) 
      If Not (iGrp4 Is Nothing) Then NewCopy.iGrp4 = CType(iGrp4.Clone(), Integer()) 
      ' Cloning a multi-dimensional array keeps its rank and bounds, so the cast back to
      ' Integer(,,,) and Double(,,,) always matches.
      If Not (iGroup Is Nothing) Then NewCopy.iGroup = CType(iGroup.Clone(), Integer(,,,)) 
      If Not (Count Is Nothing) Then NewCopy.Count = CType(Count.Clone(), Double(,,,)) 
      Return NewCopy 
    End Function 
  End Structure 

  <Serializable()> _
  Public Structure BoxDataType
    Implements System.ICloneable                   
    Public Version As Integer 
    Public NumGroups As Integer 
    Public NumGrp1s As Integer 
    Public NumGrp2s As Integer 
    Public NumRows As Integer 
    Public GroupName() As String 
    Public Grp1Name() As String 
    Public Grp2Name() As String 
    Public iGrp1() As Integer 
    Public iGrp2() As Integer 
    Public iGroup(,) As Integer 
    Public Sum(,) As Double 
    Public NegSum(,) As Double 
    Public NumParetoBars As Integer 
    ''' <summary>
    ''' Follows the same pattern as the mosaic record. Scalars are assigned, and each non-Nothing
    ''' array, including the two-dimensional Sum and NegSum tables, is cloned into the new instance.
    ''' </summary>
    Friend Function Clone() As Object Implements System.ICloneable.Clone 
      Dim NewCopy As New BoxDataType 
      NewCopy.Version = Version 
      NewCopy.NumGroups = NumGroups 
      NewCopy.NumGrp1s = NumGrp1s 
      NewCopy.NumGrp2s = NumGrp2s 
      NewCopy.NumRows = NumRows 
      If Not (GroupName Is Nothing) Then NewCopy.GroupName = CType(GroupName.Clone(), String()) 
      If Not (Grp1Name Is Nothing) Then NewCopy.Grp1Name = CType(Grp1Name.Clone(), String()) 
      If Not (Grp2Name Is Nothing) Then NewCopy.Grp2Name = CType(Grp2Name.Clone(), String()) 
      If Not (iGrp1 Is Nothing) Then NewCopy.iGrp1 = CType(iGrp1.Clone(), Integer()) 
      If Not (iGrp2 Is Nothing) Then NewCopy.iGrp2 = CType(iGrp2.Clone(), Integer()) 
      If Not (iGroup Is Nothing) Then NewCopy.iGroup = CType(iGroup.Clone(), Integer(,)) 
      If Not (Sum Is Nothing) Then NewCopy.Sum = CType(Sum.Clone(), Double(,)) 
      If Not (NegSum Is Nothing) Then NewCopy.NegSum = CType(NegSum.Clone(), Double(,)) 
      NewCopy.NumParetoBars = NumParetoBars 
      Return NewCopy 
    End Function 
  End Structure 

  Partial Public Structure BorderDotPlotType
    Implements System.ICloneable                   
    '  2 if opened from post analysis popup, 3 if opened from summary statistics dialog
    Friend Function Clone() As Object Implements System.ICloneable.Clone 
      ' Nested fill, frame and line-end structures are cloned through their own Clone so they do
      ' not share arrays with this instance. This copy also carries N, XMin, XMax, the bounds,
      ' WhoOpenedMe, the edges and FrameWidth, which the string form below does not store.
      Dim NewCopy As New BorderDotPlotType 
      NewCopy.Version = Version 
      NewCopy.Active = Active 
      NewCopy.DotFill = CType(DotFill.Clone(), FillStructure) 
      NewCopy.DotColorSource = DotColorSource 
      NewCopy.DotTransparency = DotTransparency 
      NewCopy.DotSize = DotSize 
      NewCopy.DotStyle = DotStyle 
      NewCopy.Fill = CType(Fill.Clone(), FillStructure) 
      NewCopy.FillTransparency = FillTransparency 
      NewCopy.Frame = CType(Frame.Clone(), LineGroupsStructure) 
      NewCopy.FrameAddEnds = CType(FrameAddEnds.Clone(), LineAddEndsType) 
      NewCopy.GroupType = GroupType 
      NewCopy.LeftOrTop = LeftOrTop 
      NewCopy.MarginInside = MarginInside 
      NewCopy.MarginOutside = MarginOutside 
      NewCopy.Position = Position 
      NewCopy.Space = Space 
      NewCopy.ShowFill = ShowFill 
      NewCopy.ShowFrame = ShowFrame 
      NewCopy.VertHort = VertHort 
      NewCopy.Width = Width 
      NewCopy.N = N 
      NewCopy.XMin = XMin 
      NewCopy.XMax = XMax 
      NewCopy.Bound1 = Bound1 
      NewCopy.Bound2 = Bound2 
      NewCopy.WhoOpenedMe = WhoOpenedMe 
      NewCopy.BottomEdge = BottomEdge 
      NewCopy.LeftEdge = LeftEdge 
      NewCopy.RightEdge = RightEdge 
      NewCopy.TopEdge = TopEdge 
      NewCopy.FrameWidth = FrameWidth 
      Return NewCopy 
    End Function 

    ''' <summary>
    ''' Resets the same twenty fields that ToSerializedString writes. The remaining layout fields
    ''' (N, XMin, XMax, bounds, edges, FrameWidth, WhoOpenedMe) keep whatever values they already
    ''' held.
    ''' </summary>
    Friend Sub ApplyDefaults(ByVal VH As Integer)
      Dim LineDir As Integer
      ' The frame line direction is the opposite of VH: VH = 1 gives LineDir 0, and VH = 0 gives
      ' LineDir 1. Any other VH leaves LineDir at its initial 0 while VertHort still stores VH
      ' unchanged.
      Select Case VH
        Case 1
          LineDir = 0
        Case 0
          LineDir = 1
      End Select
      Version = 0
      Active = 0
      Position = 1
      VertHort = VH
      DotColorSource = 1
      DotTransparency = 0
      DotSize = 4
      DotStyle = 0
      GroupType = 0
      ' Configures the frame as a single line in the direction chosen above, drawn in black.
      Frame.Configure(_ObjectNumType.One, CType(LineDir, _LineDirection), 1, Color.Black)
      FrameAddEnds.SetActive(0)
      Fill.Reset(Color.White)
      DotFill.Reset(Color.Black)
      FillTransparency = 0
      MarginInside = 10
      MarginOutside = 10
      ShowFill = 1
      ShowFrame = 1
      Space = 5
      Width = 20
    End Sub

    Friend Sub LoadFromString(ByVal S As String)
      Dim Items() As String = {StringTable.ReadString(2962)}
      Dim NumItems As Integer
      Dim I As Integer
      ' NumItems is the piece count reported by SplitByString. It alone decides whether the record
      ' is read or replaced by defaults.
      NumItems = SeriesModule.SplitByString(S, GlobalSettings.LocalizedTextTwentyTwo, Items)
      ' Nineteen or fewer pieces is treated as an incomplete record: every saved field comes from
      ' ApplyDefaults(1) rather than being read partway.
      If NumItems <= 19 Then
        ApplyDefaults(1)
      Else
        I = 0
        I += 1
        Version = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        Active = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        DotColorSource = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        ' The dot fill is a nested structure, so its piece is handed whole to DotFill.Parse rather
        ' than converted as a number.
        DotFill.Parse(Items(I))
        I += 1
        DotTransparency = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        DotSize = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        DotStyle = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        Fill.Parse(Items(I))
        I += 1
        FillTransparency = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        ' Frame and FrameAddEnds each take one whole piece and decode it themselves. That piece
        ' must therefore not contain this record's separator.
        Frame.Parse(Items(I))
        I += 1
        FrameAddEnds.Deserialize(Items(I))
        I += 1
        GroupType = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        MarginInside = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        MarginOutside = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        Position = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        ShowFill = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        ShowFrame = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        Space = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        VertHort = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        Width = CInt(NumberParser2.ParseNumericText(Items(I)))
      End If
    End Sub

    ''' <summary>
    ''' Writes twenty pieces: Version first, then the fields in the order LoadFromString reads them.
    ''' Nested structures contribute one piece each through their own Serialize.
    ''' </summary>
    Friend Function ToSerializedString() As String
      Dim Sep As String = GlobalSettings.LocalizedTextTwentyTwo
      Dim S As String = Version.ToString()
      S = S & Sep & Active.ToString()
      S = S & Sep & DotColorSource.ToString()
      S = S & Sep & DotFill.Serialize()
      S = S & Sep & DotTransparency.ToString()
      S = S & Sep & DotSize.ToString()
      S = S & Sep & DotStyle.ToString()
      S = S & Sep & Fill.Serialize()
      S = S & Sep & FillTransparency.ToString()
      ' If any nested Serialize output contained LocalizedTextTwentyTwo, splitting on load would
      ' produce extra pieces, and every later field would be read from the wrong slot.
      S = S & Sep & Frame.Serialize()
      S = S & Sep & FrameAddEnds.Serialize()
      S = S & Sep & GroupType.ToString()
      S = S & Sep & MarginInside.ToString()
      S = S & Sep & MarginOutside.ToString()
      S = S & Sep & Position.ToString()
      S = S & Sep & ShowFill.ToString()
      S = S & Sep & ShowFrame.ToString()
      S = S & Sep & Space.ToString()
      S = S & Sep & VertHort.ToString()
      S = S & Sep & Width.ToString()
      Return S
    End Function
  End Structure 

  ''' <summary>
  ''' Holds one connecting line's settings: a show flag, a line format, and the start and end
  ''' references with their X and Y shifts.
  ''' </summary>
  <Serializable()> _
  Public Structure ConnectingLineGroupType
    Implements System.ICloneable                   
    Public Show As Integer 
    Public CustomFormat As Integer 
    Public LineFormat As LineGroupsStructure 
    Public CustomStart As Integer 
    Public StartReference As Integer 
    Public ShiftStartX As Integer 
    Public ShiftStartY As Integer 
    Public CustomEnd As Integer 
    Public EndReference As Integer 
    Public ShiftEndX As Integer 
    Public ShiftEndY As Integer 
    ''' <summary>
    ''' LineFormat is cloned rather than assigned, so the copy's line format does not share arrays
    ''' with this one. All other members are plain integers.
    ''' </summary>
    Friend Function Clone() As Object Implements System.ICloneable.Clone 
      Dim NewCopy As New ConnectingLineGroupType 
      NewCopy.Show = Show 
      NewCopy.CustomFormat = CustomFormat 
      NewCopy.LineFormat = CType(LineFormat.Clone(), LineGroupsStructure) 
      NewCopy.CustomStart = CustomStart 
      NewCopy.StartReference = StartReference 
      NewCopy.ShiftStartX = ShiftStartX 
      NewCopy.ShiftStartY = ShiftStartY 
      NewCopy.CustomEnd = CustomEnd 
      NewCopy.EndReference = EndReference 
      NewCopy.ShiftEndX = ShiftEndX 
      NewCopy.ShiftEndY = ShiftEndY 
      Return NewCopy 
    End Function 
  End Structure 

  ''' <summary>
  ''' Carries the color twice: once as an integer in Color and once as a System.Drawing.Color in
  ''' ColorX. The two are stored independently and are not kept in sync by this code.
  ''' </summary>
  <Serializable()> _
  Public Structure BrushType
    Implements System.ICloneable                   
    Public Version As Integer 
    Public Brush As Integer 
    Public Color As Integer 
    Public ColorX As Color 
    Public Pattern As Integer 
    Friend Function Clone() As Object Implements System.ICloneable.Clone 
      Dim NewCopy As New BrushType 
      NewCopy.Version = Version 
      NewCopy.Brush = Brush 
      NewCopy.Color = Color 
      NewCopy.ColorX = ColorX 
      NewCopy.Pattern = Pattern 
      Return NewCopy 
    End Function 

    ''' <summary>
    ''' Four or fewer pieces reset the brush to black. Color receives black's ARGB integer, and
    ''' ColorX is rebuilt from that same integer, so both agree after a reset.
    ''' </summary>
    Friend Sub LoadFromString(ByVal S As String)
      Dim Items() As String = {StringTable.ReadString(2962)}
      Dim NumItems As Integer
      Dim I As Integer
      NumItems = SeriesModule.SplitByString(S, GlobalSettings.LocalizedTextEighteen, Items)
      If NumItems <= 4 Then
        Version = 0
        Brush = 0
        Color = System.Drawing.Color.Black.ToArgb()
        ColorX = System.Drawing.Color.FromArgb(System.Drawing.Color.Black.ToArgb())
        Pattern = 0
      Else
        ' As in the other readers, the counter is advanced before each read, so the five fields
        ' come from Items(1) through Items(5) in writing order.
        I = 0
        I += 1
        Version = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        Brush = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        Color = CInt(NumberParser2.ParseNumericText(Items(I)))
        I += 1
        ' ColorX travels as its ARGB integer text and is turned back into a Color with FromArgb.
        ' For example, black is written as -16777216 and read back as black.
        ColorX = System.Drawing.Color.FromArgb(CInt(NumberParser2.ParseNumericText(Items(I))))
        I += 1
        Pattern = CInt(NumberParser2.ParseNumericText(Items(I)))
      End If
    End Sub

    ''' <summary>
    ''' Produces five pieces. For example, Version 0, Brush 1, black in both color fields and
    ''' Pattern 0 give 0, 1, -16777216, -16777216 and 0, joined by LocalizedTextEighteen.
    ''' </summary>
    Friend Function ToSerializedString() As String
      Dim Sep As String = GlobalSettings.LocalizedTextEighteen
      Dim S As String = Version.ToString()
      S = S & Sep & Brush.ToString()
      S = S & Sep & Color.ToString()
      S = S & Sep & ColorX.ToArgb().ToString()
      S = S & Sep & Pattern.ToString()
      Return S
    End Function
  End Structure 

#End Region



#Region " Used in many active Dialog Boxes "

  ''' <summary>
  ''' Collects the per-group connecting lines in GLine, which is indexed from 0 to NumGLab
  ''' inclusive, together with the group display settings.
  ''' </summary>
  <Serializable()> _
  Public Structure ConnectingLinesType
    Implements System.ICloneable                   
    Public Version As Integer 
    Public Active As Integer 
    Public GLine() As ConnectingLineGroupType 
    Public ShowGroups As Integer 
    Public NumGLab As Integer 
    Public NumGroups As Integer 
    ''' <summary>
    ''' Rebuilds GLine with the same upper bound and clones every element, so each line's LineFormat
    ''' in the copy is independent. When GLine is Nothing, the copy's GLine stays Nothing.
    ''' </summary>
    Friend Function Clone() As Object Implements System.ICloneable.Clone 
      Dim NewCopy As New ConnectingLinesType 
      NewCopy.Version = Version 
      NewCopy.Active = Active 
      If Not (GLine Is Nothing) Then 
        Dim IA As Integer = GLine.GetUpperBound(0) 
        ReDim NewCopy.GLine(IA) 
        Dim I As Integer 
        For I = 0 To IA 
          NewCopy.GLine(I) = CType(GLine(I).Clone(), ConnectingLineGroupType) 
        Next I 
      End If 
      NewCopy.ShowGroups = ShowGroups 
      NewCopy.NumGLab = NumGLab 
      NewCopy.NumGroups = NumGroups 
      Return NewCopy 
    End Function 

    Friend Sub LoadFromString(ByVal S As String)
      Dim Items() As String = {StringTable.ReadString(2962)}
      Dim NumItems As Integer
      Dim I As Integer
      Dim J As Integer
      Dim M As Integer
      NumItems = SeriesModule.SplitByString(S, GlobalSettings.LocalizedTextTwentySeven, Items)
      ' Four or fewer pieces produce defaults. NumGLab = 100 makes ReDim create 101 lines (0 to
      ' 100), each shown, using a custom format, and having its line format parsed from a
      ' string-table entry.
      If NumItems <= 4 Then
        Version = 0
        Active = 0
        NumGLab = 100
        ReDim GLine(NumGLab)
        For I = 0 To NumGLab
          With GLine(I)
            .Show = 1
            .CustomFormat = 1
            .LineFormat.Parse(StringTable.ReadString(50523))
            .CustomStart = 0
            .StartReference = 0
            .ShiftStartX = 0
            .ShiftStartY = 0
            .CustomEnd = 0
            .EndReference = 0
            .ShiftEndX = 0
            .ShiftEndY = 0
          End With
        Next I
        ShowGroups = 1
        NumGroups = 1
      Else
        ' Five header pieces come first, from Items(1) to Items(5), followed by NumGLab + 1 blocks
        ' of eleven pieces, one block per line.
        J = 0
        J += 1
        Version = CInt(NumberParser2.ParseNumericText(Items(J)))
        J += 1
        Active = CInt(NumberParser2.ParseNumericText(Items(J)))
        J += 1
        ShowGroups = CInt(NumberParser2.ParseNumericText(Items(J)))
        J += 1
        NumGLab = CInt(NumberParser2.ParseNumericText(Items(J)))
        J += 1
        NumGroups = CInt(NumberParser2.ParseNumericText(Items(J)))
        ' GLine is sized from the NumGLab value just read, not from NumGroups. For example,
        ' NumGLab = 2 gives three lines, which take 33 pieces after the header, so the last one
        ' read is Items(38).
        ReDim GLine(NumGLab)
        For M = 0 To NumGLab
          With GLine(M)
            J += 1
            .Show = CInt(NumberParser2.ParseNumericText(Items(J)))
            J += 1
            .CustomFormat = CInt(NumberParser2.ParseNumericText(Items(J)))
            J += 1
            .LineFormat.Parse(Items(J))
            J += 1
            .CustomStart = CInt(NumberParser2.ParseNumericText(Items(J)))
            J += 1
            .StartReference = CInt(NumberParser2.ParseNumericText(Items(J)))
            J += 1
            .ShiftStartX = CInt(NumberParser2.ParseNumericText(Items(J)))
            J += 1
            .ShiftStartY = CInt(NumberParser2.ParseNumericText(Items(J)))
            J += 1
            .CustomEnd = CInt(NumberParser2.ParseNumericText(Items(J)))
            J += 1
            .EndReference = CInt(NumberParser2.ParseNumericText(Items(J)))
            J += 1
            .ShiftEndX = CInt(NumberParser2.ParseNumericText(Items(J)))
            J += 1
            .ShiftEndY = CInt(NumberParser2.ParseNumericText(Items(J)))
          End With
        Next M
      End If
    End Sub

    ''' <summary>
    ''' Writes the five header values, then eleven pieces for each line from 0 to NumGLab, mirroring
    ''' the reader's layout exactly.
    ''' </summary>
    Friend Function ToSerializedString() As String
      Dim Sep As String = GlobalSettings.LocalizedTextTwentySeven
      Dim S As String = Version.ToString()
      S = S & Sep & Active.ToString()
      S = S & Sep & ShowGroups.ToString()
      S = S & Sep & NumGLab.ToString()
      S = S & Sep & NumGroups.ToString()
      Dim G As Integer
      ' The loop trusts NumGLab, so GLine must have at least NumGLab + 1 entries. Otherwise
      ' indexing past its upper bound throws IndexOutOfRangeException.
      For G = 0 To NumGLab
        With GLine(G)
          S = S & Sep & .Show.ToString()
          S = S & Sep & .CustomFormat.ToString()
          ' LineFormat is written as one piece through its own Serialize. Like the other nested
          ' outputs, it must not contain LocalizedTextTwentySeven, or the blocks would shift on
          ' load.
          S = S & Sep & .LineFormat.Serialize()
          S = S & Sep & .CustomStart.ToString()
          S = S & Sep & .StartReference.ToString()
          S = S & Sep & .ShiftStartX.ToString()
          S = S & Sep & .ShiftStartY.ToString()
          S = S & Sep & .CustomEnd.ToString()
          S = S & Sep & .EndReference.ToString()
          S = S & Sep & .ShiftEndX.ToString()
          S = S & Sep & .ShiftEndY.ToString()
        End With
      Next G
      Return S
    End Function
  End Structure 

#End Region

  Partial Public Structure PointBuffer
    Public NumPoints As Integer
    Public Values() As Single
  End Structure

End Module
End Namespace
