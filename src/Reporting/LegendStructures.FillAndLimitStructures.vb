' Holds serializable value-type records for chart legend and report formatting: fill formats and
' fill groups, extra reference lines, tickmarks, data limits for several plot kinds, and a density
' trace, plus a part of PointBuffer that loads a flat coordinate array. Most records with text
' persistence pair a Serialize that joins fields with a separator taken from GlobalSettings and a
' Parse method that splits on that same separator. The Parse method then reads the fields back in
' the same order, starting at index 1 of the split result. When SplitByString reports too few
' pieces, each Parse method assigns hard-coded defaults instead, so a short or empty string still
' yields a usable record. Clone methods build a fresh record field by field and route nested
' members through their own Clone.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module LegendStructures

   Partial Structure PointBuffer

      ''' <summary>
      ''' Stores up to eight X,Y pairs as one flat array laid out X1,Y1,X2,Y2,…; only the first
      ''' NumPairs pairs are used and the remaining arguments are ignored. For example, NumPairs = 3
      ''' gives NumPoints = 6 and Values = {X1, Y1, X2, Y2, X3, Y3}.
      ''' </summary>
      Friend Sub SetValues(ByVal NumPairs As Integer, ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, ByVal X3 As Single, ByVal Y3 As Single, ByVal X4 As Single, ByVal Y4 As Single, ByVal X5 As Single, ByVal Y5 As Single, ByVal X6 As Single, ByVal Y6 As Single, ByVal X7 As Single, ByVal Y7 As Single, ByVal X8 As Single, ByVal Y8 As Single)
         ' NumPoints counts single values, not pairs. It is set before the Select, so a NumPairs
         ' outside 0 to 8 still updates NumPoints while leaving Values as it was.
         NumPoints = NumPairs + NumPairs
         Select Case NumPairs
            Case 0
               ' With NumPoints = 0 this ReDim makes a one-element array (bounds 0 to 0), not an
               ' empty one.
               ReDim Values(NumPoints)
            Case 1
               Values = New Single() {X1, Y1}
            Case 2
               Values = New Single() {X1, Y1, X2, Y2}
            Case 3
               Values = New Single() {X1, Y1, X2, Y2, X3, Y3}
            Case 4
               Values = New Single() {X1, Y1, X2, Y2, X3, Y3, X4, Y4}
            Case 5
               Values = New Single() {X1, Y1, X2, Y2, X3, Y3, X4, Y4, X5, Y5}
            Case 6
               Values = New Single() {X1, Y1, X2, Y2, X3, Y3, X4, Y4, X5, Y5, X6, Y6}
            Case 7
               Values = New Single() {X1, Y1, X2, Y2, X3, Y3, X4, Y4, X5, Y5, X6, Y6, X7, Y7}
            Case 8
               Values = New Single() {X1, Y1, X2, Y2, X3, Y3, X4, Y4, X5, Y5, X6, Y6, X7, Y7, X8, Y8}
         End Select
      End Sub
   End Structure

   ''' <summary>
   ''' One fill definition: a fill kind, the fill itself, and a transparency amount with its type.
   ''' It round-trips through ParseFillFormat and Serialize.
   ''' </summary>
   <Serializable()>
   Structure FillFormatStructure
      Implements ICloneable

      Dim FillType As Integer
      Dim Fill As FillStructure
      Dim Transparency As Integer
      Dim TransparencyType As Integer
      Dim Version As Integer

      ''' <summary>
      ''' Rebuilds the record from text produced by Serialize, which is split on
      ''' GlobalSettings.LocalizedTextFiftyThree.
      ''' </summary>
      Friend Sub ParseFillFormat(ByVal TempString As String)
         Dim Temps() As String
         Dim P As Integer
         Dim Max As Integer
         ' Temps starts as a one-element array holding cVBar and is handed to SplitByString to
         ' fill; fields are then read from index 1 upward.
         Dim TempStrings(0) As String
         TempStrings(0) = cVBar
         Temps = TempStrings

         P = SeriesModule.SplitByString(TempString, GlobalSettings.LocalizedTextFiftyThree, Temps)
         ' A split count of 3 or less is treated as no stored format. Every field is zeroed and
         ' Fill is parsed from an empty string, so Fill's own parser supplies its defaults.
         If (P <= 3) Then
            Version = 0
            FillType = 0
            Fill.Parse("")
            Transparency = 0
            TransparencyType = 0
         Else
            ' Max walks the split pieces in the same order Serialize writes them: Version,
            ' FillType, Fill, TransparencyType, Transparency. Reordering either method breaks the
            ' round trip.
            Max = 0
            Max += 1
            Version = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1
            FillType = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1
            Fill.Parse(Temps(Max))
            Max += 1
            TransparencyType = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1
            Transparency = CInt(NumberParser2.ParseNumericText(Temps(Max)))
         End If

      End Sub

      ''' <summary>
      ''' Fill contributes its own serialized text as a single piece. That text must not contain
      ''' this separator, or the split in ParseFillFormat would shift every later field.
      ''' </summary>
      Friend Function Serialize() As String
         Dim Spacer As String
         Dim TempString As String

         Spacer = GlobalSettings.LocalizedTextFiftyThree
         With Me
            TempString = .Version.ToString
            TempString = TempString & Spacer & .FillType.ToString
 
            TempString = TempString & Spacer & .Fill.Serialize
            TempString = TempString & Spacer & .TransparencyType.ToString
            TempString = TempString & Spacer & .Transparency.ToString
         End With
         Return TempString
      End Function
      ''' <summary>
      ''' Scalars are copied by assignment. Fill goes through its own Clone so the copy does not
      ''' depend on plain assignment for that member.
      ''' </summary>
      Public Function Clone() As Object Implements ICloneable.Clone 'using Object here make it compatible with all project vers
          Dim ReturnValue As FillFormatStructure
          With Me
            ReturnValue.Version = .Version
            ReturnValue.FillType = .FillType
            ReturnValue.Fill = CType(.Fill.Clone(), FillStructure)
            ReturnValue.Transparency = .Transparency
            ReturnValue.TransparencyType = .TransparencyType
          End With
          Return ReturnValue
   End Function
      ''' <summary>
      ''' Fill.Reset replaces the fill with the given color, and then the transparency is set.
      ''' TransparencyType and FillType are left untouched.
      ''' </summary>
      Friend Sub SetFillColor(ByVal ColorIn As Color, ByVal TransparencyIn As Integer)
         Fill.Reset(ColorIn)
         Transparency = TransparencyIn
      End Sub
   End Structure

   <Serializable()>
   Partial Structure FillGroupsStructure
      Implements ICloneable

      Dim Version As Integer
      Dim Active As _YesNo
      Dim FillDirection As Integer
      Dim ID As Integer
      Dim NumGroups As Integer
      Dim FormatSource As _ObjectFormatSource
      ''' <summary>
      ''' Group is an array, so it is a reference shared by any plain copy of this structure. Clone
      ''' replaces it with a new array.
      ''' </summary>
      Dim Group() As FillFormatStructure
      Dim GroupIndex As Integer

      ''' <summary>
      ''' Scalars are copied directly, but the Group array is rebuilt element by element so the
      ''' clone and the original never share the array.
      ''' </summary>
      Public Function Clone() As Object Implements ICloneable.Clone
         Dim ReturnVal As FillGroupsStructure
         With Me
            ReturnVal.Version = .Version
            ReturnVal.Active = .Active
            ReturnVal.FillDirection = .FillDirection
            ReturnVal.ID = .ID
            ReturnVal.NumGroups = .NumGroups
            ReturnVal.FormatSource = .FormatSource
            ReturnVal.GroupIndex = .GroupIndex

            ' A Nothing Group stays Nothing in the copy. Otherwise the new array gets the same
            ' upper bound, and each FillFormatStructure is cloned into it.
            If (Not (.Group Is Nothing)) Then
               Dim UB As Integer = .Group.GetUpperBound(0)
               ReDim ReturnVal.Group(UB)
               For Count As Integer = 0 To UB
                  ReturnVal.Group(Count) = CType((.Group(Count)).Clone, FillFormatStructure)
               Next Count
            End If
         End With
         Return ReturnVal
      End Function
      ''' <summary>
      ''' Resets the group list to NumGroupsI + 1 entries, indices 0 to NumGroupsI. For example,
      ''' NumGroupsI = 8 yields nine slots.
      ''' </summary>
      Friend Sub InitGroups(ByVal NumGroupsI As Integer, ByVal Color1 As Color, Optional ByVal ColorsOnly As Boolean = False)
         Dim Count As Integer
         Version = 0
         NumGroups = NumGroupsI
         ReDim Group(NumGroupsI)
         Dim j As Integer
         For Count = 0 To NumGroupsI
            ' The slot written on each pass is chosen by SpecialFunctions.CountCombinations, not
            ' by Count directly. Slot j must fall within 0 to NumGroupsI and within the default
            ' tables indexed by j.
            j = SpecialFunctions.CountCombinations(Count, GlobalSettings.DefaultEndIndex)
            Select Case j
               Case 0
                  ' Slot 0 takes the caller's Color1. Every other slot takes
                  ' DefaultMargin.Colors(j). Both are set with transparency 0.
                  Group(j).SetFillColor(Color1, 0)
                  If (ColorsOnly = False) Then
                     ' When ColorsOnly is False, Fill is overwritten with a clone of the default
                     ' fill for slot j. This replaces the color set just above, while the
                     ' transparency of 0 remains.
                     Group(j).Fill = CType(GlobalSettings.DefaultPadding.Fills(j).Clone, FillStructure)
                  End If
               Case Else
                  Group(j).SetFillColor(GlobalSettings.DefaultMargin.Colors(j), 0)
                  If (ColorsOnly = False) Then
                     Group(j).Fill = CType(GlobalSettings.DefaultPadding.Fills(j).Clone, FillStructure)
                  End If
            End Select
         Next Count
      End Sub
      ''' <summary>
      ''' Recolors groups 1 to 8 with solid colors built by ColorBuilder.FromRGB from a fixed table
      ''' entry and the two given components. Group must have an upper bound of at least 8.
      ''' </summary>
      Friend Sub ApplyColors(ByVal ColorR As Integer, ByVal ColorG As Integer)
         Dim Temp As Integer()
         Dim DefaultColors() As Integer = {0, 0, 174, 80, 196, 22, 42, 130, 219}
         Temp = DefaultColors
         ' Starting at 1 leaves Group(0) and DefaultColors(0) unused here, so the first group
         ' keeps its color.
         For Count As Integer = 1 To 8
            Group(Count).Fill.SolidColor = ColorBuilder.FromRGB(Temp(Count), ColorR, ColorG)
         Next Count
      End Sub
   End Structure

   <Serializable()>
   Structure ExtraLineStructure
      Implements ICloneable

      Dim Active As Integer
      Dim Label As String
      ''' <summary>
      ''' Line is a nested structure cloned through its own Clone. Label is a String and is
      ''' immutable, so sharing it between copies is harmless.
      ''' </summary>
      Dim Line As LineGroupsStructure
      Dim LineDirection As Integer
      Dim Value As Double

      ''' <summary>
      ''' Copies the scalar fields and the label, and clones Line separately.
      ''' </summary>
      Friend Function Clone() As Object Implements ICloneable.Clone
         Dim ReturnVal As ExtraLineStructure

         With Me
            ReturnVal.Active = .Active
            ReturnVal.Label = .Label
            ReturnVal.Line = CType(.Line.Clone, LineGroupsStructure)
            ReturnVal.LineDirection = .LineDirection
            ReturnVal.Value = .Value
         End With

         Return ReturnVal
      End Function
   End Structure


   <Serializable()>
   Structure DataTickmarkStructure
      Implements ICloneable

      Dim Version As Integer
      Dim Active As Integer
      Dim Tick As TickmarkStructure

      ''' <summary>
      ''' Same pattern as ParseFillFormat, using GlobalSettings.LocalizedTextThirtyThree as the
      ''' separator and reading Version, Active and Tick in that order.
      ''' </summary>
      Friend Sub ParseTickmark(ByVal TempString As String)
         Dim Temps() As String
         Dim P As Integer
         Dim Max As Integer
         Dim TempStrings(0) As String
         TempStrings(0) = cVBar
         Temps = TempStrings

         P = SeriesModule.SplitByString(TempString, GlobalSettings.LocalizedTextThirtyThree, Temps)
         ' Two pieces or fewer mean no stored tickmark. Tick is then rebuilt from string-table
         ' entry 50523 rather than left uninitialized.
         If (P <= 2) Then
            Version = 0
            Active = 0
            Tick.Deserialize(StringTable.ReadString(50523))
         Else
            Max = 0
            Max += 1
            Version = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1
            Active = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1
            Tick.Deserialize(Temps(Max))
         End If

      End Sub

      ''' <summary>
      ''' Tick's serialized text is embedded as one piece. Its content must not contain the
      ''' LocalizedTextThirtyThree separator, or the fields would split wrongly on reload.
      ''' </summary>
      Friend Function Serialize() As String
         Dim Spacer As String
         Dim TempString As String

         Spacer = GlobalSettings.LocalizedTextThirtyThree
         With Me
            TempString = .Version.ToString
            TempString = TempString & Spacer & .Active.ToString
            TempString = TempString & Spacer & .Tick.Serialize
         End With
         Return TempString
      End Function
      ''' <summary>
      ''' Version and Active are copied. Tick is cloned via its own Clone.
      ''' </summary>
      Friend Function Clone() As Object Implements ICloneable.Clone 'using Object here make it compatible with all project vers
            Dim ReturnValue As DataTickmarkStructure
            With Me
               ReturnValue.Version = .Version
               ReturnValue.Active = .Active
               ReturnValue.Tick = CType(.Tick.Clone(), TickmarkStructure)
            End With
            Return ReturnValue
      End Function
   End Structure

   ''' <summary>
   ''' Axis ranges and group counts for a plot. The YIntsOnly and XIntsOnly flags are stored as
   ''' integers. Every field is a value type, so Clone is a full field-by-field copy.
   ''' </summary>
   <Serializable()>
   Structure DataLimitsType
      Implements ICloneable
      Dim Version As Integer
      Dim Custom As Integer
      Dim NumGroups As Integer
      Dim NumSubGroups As Integer
      Dim NumPointsPerGroup As Integer
      Dim YMin As Double
      Dim YMax As Double
      Dim XMin As Double
      Dim XMax As Double
      Dim YIntsOnly As Integer
      Dim XIntsOnly As Integer

      Friend Function Clone() As Object Implements ICloneable.Clone
         Dim DataLimits As New DataLimitsType
         With Me
            DataLimits.Version = .Version
            DataLimits.Custom = .Custom
            DataLimits.NumGroups = .NumGroups
            DataLimits.NumSubGroups = .NumSubGroups
            DataLimits.NumPointsPerGroup = .NumPointsPerGroup
            DataLimits.YMin = .YMin
            DataLimits.YMax = .YMax
            DataLimits.XMin = .XMin
            DataLimits.XMax = .XMax
            DataLimits.YIntsOnly = .YIntsOnly
            DataLimits.XIntsOnly = .XIntsOnly
         End With
         Return DataLimits
      End Function

      ''' <summary>
      ''' Reads eleven fields in the order Version, NumGroups, NumSubGroups, NumPointsPerGroup,
      ''' XMin, XMax, XIntsOnly, YMin, YMax, YIntsOnly, Custom. This order matches Serialize
      ''' exactly.
      ''' </summary>
      Friend Sub ParseLimits(ByVal TempString As String)
         Dim Temps() As String
         Dim P, Max As Integer
         Dim TempStrings(0) As String
         TempStrings(0) = cVBar
         Temps = TempStrings
         P = SeriesModule.SplitByString(TempString, GlobalSettings.LocalizedTextThirtyOne, Temps)
         ' A split count of 8 or less falls back to 3 groups, 1 subgroup and 20 points per group.
         ' Both axes span 0 to 100 and are not limited to integers.
         If (P <= 8) Then
            Version = 0
            NumGroups = 3
            NumSubGroups = 1
            NumPointsPerGroup = 20
            Custom = 0
            XMin = 0.0
            XMax = 100.0
            XIntsOnly = 0
            YMin = 0.0
            YMax = 100.0
            YIntsOnly = 0
         Else
            Max = 0
            Max += 1 : Version = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1 : NumGroups = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1 : NumSubGroups = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1 : NumPointsPerGroup = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            ' The range fields keep the parsed value as a Double. Only the count and flag fields
            ' pass through CInt, which rounds to the nearest integer.
            Max += 1 : XMin = NumberParser2.ParseNumericText(Temps(Max))
            Max += 1 : XMax = NumberParser2.ParseNumericText(Temps(Max))
            Max += 1 : XIntsOnly = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1 : YMin = NumberParser2.ParseNumericText(Temps(Max))
            Max += 1 : YMax = NumberParser2.ParseNumericText(Temps(Max))
            Max += 1 : YIntsOnly = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1 : Custom = CInt(NumberParser2.ParseNumericText(Temps(Max)))
         End If
      End Sub

      ''' <summary>
      ''' The Double ranges are written with ToString and no format argument, so ParseLimits must
      ''' accept whatever text that produces.
      ''' </summary>
      Friend Function Serialize() As String
         Dim Spacer As String
         Dim TempString As String
         Spacer = GlobalSettings.LocalizedTextThirtyOne
         With Me
            TempString = .Version.ToString
            TempString += Spacer & .NumGroups.ToString
            TempString += Spacer & .NumSubGroups.ToString
            TempString += Spacer & .NumPointsPerGroup.ToString
            TempString += Spacer & .XMin.ToString
            TempString += Spacer & .XMax.ToString
            TempString += Spacer & .XIntsOnly.ToString
            TempString += Spacer & .YMin.ToString
            TempString += Spacer & .YMax.ToString
            TempString += Spacer & .YIntsOnly.ToString
            TempString += Spacer & .Custom.ToString
         End With
         Return TempString
      End Function
   End Structure

   ''' <summary>
   ''' Holds settings only, with no text persistence here. All four fields are value types, so Clone
   ''' copies them directly.
   ''' </summary>
   <Serializable()>
   Structure DataLimitsDendroType
      Implements ICloneable
      Dim Version As Integer
      Dim NumRows As Integer
      Dim LinkType As Integer
      Dim Cutoff As Double

      Friend Function Clone() As Object Implements ICloneable.Clone
         Dim DataLimits As New DataLimitsDendroType
         With Me
            DataLimits.Version = .Version
            DataLimits.NumRows = .NumRows
            DataLimits.LinkType = .LinkType
            DataLimits.Cutoff = .Cutoff
         End With
         Return DataLimits
      End Function
   End Structure

   ''' <summary>
   ''' Holds row and variable cluster limits. Like the single dendrogram record, it is cloned by
   ''' copying each value field.
   ''' </summary>
   <Serializable()>
   Structure DataLimitsDblDendroType
      Implements ICloneable
      Dim Version As Integer
      Dim NumVars As Integer
      Dim MaxVariableClusters As Integer
      Dim NumRows As Integer
      Dim MaxRowClusters As Integer

      Friend Function Clone() As Object Implements ICloneable.Clone
         Dim DataLimits As New DataLimitsDblDendroType
         With Me
            DataLimits.Version = .Version
            DataLimits.NumVars = .NumVars
            DataLimits.MaxVariableClusters = .MaxVariableClusters
            DataLimits.NumRows = .NumRows
            DataLimits.MaxRowClusters = .MaxRowClusters
         End With
         Return DataLimits
      End Function
   End Structure

   ''' <summary>
   ''' Holds four factor counts that round-trip through ParseMosaic and Serialize.
   ''' </summary>
   <Serializable()>
   Structure DataLimitsMosaicType
      Implements ICloneable
      Dim Version As Integer
      Dim NumFactor1 As Integer
      Dim NumFactor2 As Integer
      Dim NumFactor3 As Integer
      Dim NumFactor4 As Integer

      Friend Function Clone() As Object Implements ICloneable.Clone
         Dim DataLimits As New DataLimitsMosaicType
         With Me
            DataLimits.Version = .Version
            DataLimits.NumFactor1 = .NumFactor1
            DataLimits.NumFactor2 = .NumFactor2
            DataLimits.NumFactor3 = .NumFactor3
            DataLimits.NumFactor4 = .NumFactor4
         End With
         Return DataLimits
      End Function

      ''' <summary>
      ''' This uses the same LocalizedTextThirtyThree separator as ParseTickmark. It reads Version
      ''' followed by NumFactor1 through NumFactor4.
      ''' </summary>
      Friend Sub ParseMosaic(ByVal TempString As String)
         Dim Temps() As String
         Dim P, Max As Integer
         Dim TempStrings(0) As String
         TempStrings(0) = cVBar
         Temps = TempStrings
         P = SeriesModule.SplitByString(TempString, GlobalSettings.LocalizedTextThirtyThree, Temps)
         ' Four pieces or fewer reset every factor count and the version to 0.
         If (P <= 4) Then
            Version = 0
            NumFactor1 = 0
            NumFactor2 = 0
            NumFactor3 = 0
            NumFactor4 = 0
         Else
            Max = 0
            Max += 1 : Version = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1 : NumFactor1 = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1 : NumFactor2 = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1 : NumFactor3 = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1 : NumFactor4 = CInt(NumberParser2.ParseNumericText(Temps(Max)))
         End If
      End Sub

      Friend Function Serialize() As String
         Dim Spacer As String
         Dim TempString As String
         Spacer = GlobalSettings.LocalizedTextThirtyThree
         With Me
            TempString = .Version.ToString
            TempString += Spacer & .NumFactor1.ToString
            TempString += Spacer & .NumFactor2.ToString
            TempString += Spacer & .NumFactor3.ToString
            TempString += Spacer & .NumFactor4.ToString
         End With
         Return TempString
      End Function
   End Structure

   ''' <summary>
   ''' Settings and running results for a density trace. Only the fields written by Serialize
   ''' survive a save. XMin, XMax, MaxXDensity and the XY cell grid are kept in memory only.
   ''' </summary>
   <Serializable()>
   Structure DensityTraceType
      Dim Version As Integer
      Dim BarWidth As BarWidthType
      Dim DensityPercent As Double
      Dim DSum As Double
      Dim MaxDensity As Double
      Dim MaxXDensity As Double
      Dim NumDensities As Integer
      Dim TraceDone As Integer
      Dim [Type] As Integer
      'Type        0 = Equal Area -  Infinity
      '            1 = Equal Area - Median
      '            2 = Equal Area - Mode
      '            3 = Equal width
      Dim Wide As Double
      'Wide        In  equal width, siz of bars
      '            In Equal Area, whether to display max or densityY
      Dim XMax As Double
      Dim XMin As Double
      Dim XY(,) As LogLinearModels.DataCell

      ''' <summary>
      ''' Reads nine fields in Serialize's order: Version, BarWidth, DensityPercent, DSum,
      ''' MaxDensity, NumDensities, TraceDone, Type and Wide.
      ''' </summary>
      Friend Sub ParseDensityTrace(ByVal TempString As String)
         Dim Temps() As String
         Dim P, Max As Integer
         Dim TempStrings(0) As String
         TempStrings(0) = cVBar
         Temps = TempStrings
         P = SeriesModule.SplitByString(TempString, GlobalSettings.LocalizedTextThirtyEight, Temps)
         ' Eight pieces or fewer load defaults, with BarWidth parsed from string-table entry
         ' 50523. In both branches, XMin, XMax, MaxXDensity and XY keep whatever values they
         ' already had.
         If (P <= 8) Then
            Version = 0
            BarWidth.Parse(StringTable.ReadString(50523))
            DensityPercent = 5.0
            DSum = 0.0
            MaxDensity = 5.0
            NumDensities = 10
            TraceDone = 0
            [Type] = 0
            Wide = 1.0
         Else
            Max = 0
            Max += 1 : Version = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            ' BarWidth is parsed from a single piece, so its own serialized form must not contain
            ' the LocalizedTextThirtyEight separator.
            Max += 1 : BarWidth.Parse(Temps(Max))
            Max += 1 : DensityPercent = NumberParser2.ParseNumericText(Temps(Max))
            Max += 1 : DSum = NumberParser2.ParseNumericText(Temps(Max))
            Max += 1 : MaxDensity = NumberParser2.ParseNumericText(Temps(Max))
            Max += 1 : NumDensities = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1 : TraceDone = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1 : [Type] = CInt(NumberParser2.ParseNumericText(Temps(Max)))
            Max += 1 : Wide = NumberParser2.ParseNumericText(Temps(Max))
         End If
      End Sub

      ''' <summary>
      ''' Writes the nine persisted fields joined by GlobalSettings.LocalizedTextThirtyEight, in the
      ''' exact order ParseDensityTrace reads them back.
      ''' </summary>
      Friend Function Serialize() As String
         Dim Spacer As String
         Dim TempString As String
         Spacer = GlobalSettings.LocalizedTextThirtyEight
         With Me
            'CAUTION: Do not save XMin, XMax, MaxXDensity
            TempString = .Version.ToString
            TempString += Spacer & .BarWidth.Serialize
            TempString += Spacer & .DensityPercent.ToString
            TempString += Spacer & .DSum.ToString
            TempString += Spacer & .MaxDensity.ToString
            TempString += Spacer & .NumDensities.ToString
            TempString += Spacer & .TraceDone.ToString
            TempString += Spacer & .Type.ToString
            TempString += Spacer & .Wide.ToString
         End With
         Return TempString
      End Function
   End Structure

End Module
End Namespace
