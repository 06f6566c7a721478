' Holds the settings for pie plots, reference values, reference lines and rose plots, and turns
' some of them into single delimited strings and back. Each Serialize method builds its string by
' appending fields in a fixed order, and each structure uses its own GlobalSettings delimiter
' member. The matching Deserialize or LoadFromString splits the text with
' SeriesModule.SplitByString on that same delimiter. It then walks the resulting array with a
' counter that starts at index 1, so the field order in each writer and its reader must stay
' identical. The Clone methods copy arrays and nested structures separately, so a clone does not
' share those arrays with its source.
Option Strict Off
Option Explicit On

Imports ZENDEZO

Namespace Reporting
Partial Module LegendStructures

    Partial Public Structure PiePlotDataType
        Implements ICloneable

        ''' <summary>
        ''' Version is the first value Serialize writes; plain assignment of this structure copies
        ''' only the references of Margin, iGridLine1, iGridLine2 and GroupVars, so two copies share
        ''' those arrays.
        ''' </summary>
        Dim Version As Integer

        'Margin
        Dim Margin() As Integer

        'Graph Sizes & Locations
        Dim DataHeight As Integer
        Dim DataWidth As Integer
        Dim GraphSizeHeight As Integer
        Dim GraphSizeWidth As Integer

        'Plot Attributes (local)
        Dim PlotType As Integer
        Dim Orientation As Integer
        Dim Overlay As Integer
        Dim Alpha As Double
        Dim N As Integer
        'Show flags
        Dim ShowBackgroundFill As Integer
        Dim ShowInteriorFill As Integer
        Dim ShowBackgroundFrame As Integer
        Dim ShowSliceFill As Integer
        Dim ShowSliceBorder As Integer
        'Background Frame and Fill
        Dim BackgroundFrame As LineGroupsStructure
        Dim BackgroundFill As FillStructure
        Dim BackgroundTransparency As Integer
        'Interior Fill
        Dim InteriorTransparency As Integer
        Dim InteriorFill As FillStructure

        'Misc
        Dim NumPolys As Integer 'Number of polygons
        Dim NumConfLimits As Integer 'Number of conf limit lines
        Dim NumSplines As Integer
        Dim SmoothSize As Integer

        Dim XMin As Double
        Dim XMax As Double
        Dim YMin As Double
        Dim YMax As Double
        Dim ZMin As Double
        Dim ZMax As Double
        Dim XAxisSet As Integer
        Dim YAxisSet As Integer
        Dim ZAxisSet As Integer

        Dim iGridLine1() As Integer
        Dim iGridLine2() As Integer

        'Groups
        Dim NumGroups As Integer
        Dim NumGroupVars As Integer
        Dim MaxGroupVars As Integer 'Max number of group vars
        Dim GroupVars() As Integer

        Dim DataLabelVar As Integer
        Dim RadiusVar As Integer
        Dim RadiusPctMin As Integer
        Dim RadiusPctMax As Integer

        'Distribution Parameters
        Dim Xadd As Double
        Dim Yadd As Double
        Dim Xpower As Integer
        Dim Ypower As Integer
        Dim Xprobscale As Integer
        Dim Yprobscale As Integer
        Dim YProbshape As Double
        Dim XProbShape As Double

        Dim StartAngle As Integer
        Dim SliceDirection As Integer

        ''' <summary>
        ''' Builds the text by appending every field, each preceded by the LocalizedTextSixtyNine
        ''' delimiter. It needs Margin to have at least indexes 0 to 3, and iGridLine1 and
        ''' iGridLine2 to have at least indexes 0 and 1. GroupVars must reach index NumGroupVars, or
        ''' the indexing throws. Doubles such as Alpha and XMin are written with ToString, so they
        ''' follow the current culture's number format.
        ''' </summary>
        Friend Function Serialize() As String
            Dim S As String
            S = Version.ToString
            ' Margin is written in the order 2, 3, 0, 1, not in index order, so any reader must
            ' map the second to fifth fields back to those indexes.
            S = S & GlobalSettings.LocalizedTextSixtyNine & Margin(2).ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & Margin(3).ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & Margin(0).ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & Margin(1).ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & DataHeight.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & DataWidth.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & GraphSizeHeight.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & GraphSizeWidth.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & StartAngle.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & SliceDirection.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & PlotType.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & Orientation.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & Overlay.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & Alpha.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & N.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & ShowBackgroundFill.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & ShowBackgroundFrame.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & ShowInteriorFill.ToString
            ' The nested structures insert their own serialized text at this point in the
            ' sequence, between ShowInteriorFill and BackgroundTransparency.
            S = S & GlobalSettings.LocalizedTextSixtyNine & BackgroundFrame.Serialize
            S = S & GlobalSettings.LocalizedTextSixtyNine & BackgroundFill.Serialize
            S = S & GlobalSettings.LocalizedTextSixtyNine & BackgroundTransparency.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & InteriorTransparency.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & InteriorFill.Serialize
            S = S & GlobalSettings.LocalizedTextSixtyNine & NumPolys.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & NumConfLimits.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & NumSplines.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & SmoothSize.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & XMin.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & XMax.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & YMin.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & YMax.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & ZMin.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & ZMax.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & XAxisSet.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & YAxisSet.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & ZAxisSet.ToString
            ' The grid-line values are interleaved, index 1 of both arrays first and then index 0
            ' of both, giving four fields in the order 1-1, 2-1, 1-0, 2-0.
            S = S & GlobalSettings.LocalizedTextSixtyNine & iGridLine1(1).ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & iGridLine2(1).ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & iGridLine1(0).ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & iGridLine2(0).ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & NumGroups.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & NumGroupVars.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & MaxGroupVars.ToString
            ' The loop is 1-based, so GroupVars(0) is never written and the number of fields
            ' varies. With NumGroupVars = 3, three values follow MaxGroupVars; with NumGroupVars =
            ' 0, none do and DataLabelVar comes straight after.
            For r = 1 To NumGroupVars
                S = S & GlobalSettings.LocalizedTextSixtyNine & GroupVars(r).ToString
            Next
            S = S & GlobalSettings.LocalizedTextSixtyNine & DataLabelVar.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & RadiusVar.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & RadiusPctMin.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & RadiusPctMax.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & Xadd.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & Yadd.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & Xpower.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & Ypower.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & Xprobscale.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & Yprobscale.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & YProbshape.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & XProbShape.ToString

            ' The two slice flags are written at the very end, after the distribution parameters,
            ' not beside the other show flags, so a reader must take them from the tail.
            S = S & GlobalSettings.LocalizedTextSixtyNine & ShowSliceFill.ToString
            S = S & GlobalSettings.LocalizedTextSixtyNine & ShowSliceBorder.ToString
            Return S
        End Function

    End Structure

#Region "Ref Values - PDL INIFILE"

    ''' <summary>
    ''' Reference-value settings, with one RefValCustomGroupStructure per group in RefVals, indexed
    ''' 0 to NumRefVals. Only the fields before MaxTextWidth take part in Serialize and Deserialize.
    ''' </summary>
    <Serializable> Public Structure RefValsStructure
        Implements ICloneable

        Dim Version As Integer
        Dim Active As Enums._YesNo 'yes indicated refvals custom
        Dim RefType As Integer 'for group plots
        Dim Format As NumberFormatStructure 'REFDECIMAL
        Dim NumRefVals As Integer
        Dim RefVals() As RefValCustomGroupStructure 'groups

        'Following not saved - for layout purposes
        Dim MaxTextWidth As Single
        Dim MaxTextHeight As Single
        Dim LabelsLoc As Integer


        ''' <summary>
        ''' Builds an independent copy: Format and each RefVals element are copied through their own
        ''' Clone. The layout-only fields are copied as well, even though they are not saved.
        ''' </summary>
        Friend Function Clone() As Object Implements System.ICloneable.Clone

            Dim R As New RefValsStructure
            R.Version = Version
            R.Active = Active
            R.RefType = RefType
            R.Format = CType(Format.Clone, NumberFormatStructure)
            R.NumRefVals = NumRefVals

            Dim UB, i As Integer
            ' A Nothing RefVals leaves the clone's RefVals as Nothing. Otherwise the clone takes
            ' the array's actual upper bound, not NumRefVals, so every allocated element is
            ' copied.
            If RefVals IsNot Nothing Then
                UB = RefVals.GetUpperBound(0)
                ReDim R.RefVals(UB)
                For i = 0 To UB
                    R.RefVals(i) = CType(RefVals(i).Clone, RefValCustomGroupStructure)
                Next
            End If

            R.MaxTextWidth = MaxTextWidth
            R.MaxTextHeight = MaxTextHeight
            R.LabelsLoc = LabelsLoc

            Return R
        End Function

        ''' <summary>
        ''' Fills the structure from text written by Serialize, split on LocalizedTextNine. A short
        ''' result from SplitByString falls back to built-in defaults instead of reading fields.
        ''' </summary>
        Friend Sub Deserialize(IniString As String)

            Dim Line As String()
            ReDim Line(0)
            ' Line is seeded with a one-element array holding a string-table entry before
            ' SplitByString is called with it.
            Line(0) = StringTable.ReadString(2962)

            Dim Res As Integer
            Res = SeriesModule.SplitByString(IniString, GlobalSettings.LocalizedTextNine, Line)

            ' When SplitByString returns 3 or less, the text is treated as holding no saved values
            ' and defaults are loaded instead.
            If Res <= 3 Then

                Dim i As Integer
                i = 0
                Version = 0
                Active = Enums._YesNo.Yes
                RefType = 0
                Format.LoadFromText(StringTable.ReadString(50523))
                ' The defaults create 101 groups, indexes 0 to 100, because ReDim takes an upper
                ' bound. Each group has all three custom flags set to No and its text parsed from
                ' the same string-table entry used for Format.
                NumRefVals = 100
                ReDim RefVals(NumRefVals)
                Dim j As Integer
                For j = 0 To NumRefVals
                    i = i + 1
                    RefVals(j).CustomLabel = Enums._YesNo.No
                    i = i + 1
                    RefVals(j).CustomFont = Enums._YesNo.No
                    i = i + 1
                    RefVals(j).CustomLayout = Enums._YesNo.No
                    i = i + 1
                    RefVals(j).RefValTxt.Parse(StringTable.ReadString(50523))
                Next

            Else

                Dim i As Integer
                i = 0
                i = i + 1
                ' Fields are read from Line(1) onward in Serialize's order: Version, Active,
                ' RefType, Format and NumRefVals, then four per group.
                Version = NumberParser2.ParseNumericText(Line(i))
                i = i + 1
                Active = NumberParser2.ParseNumericText(Line(i))
                i = i + 1
                RefType = NumberParser2.ParseNumericText(Line(i))
                i = i + 1
                Format.LoadFromText(Line(i))
                i = i + 1
                ' NumRefVals is an upper bound, so NumRefVals + 1 groups follow. With NumRefVals =
                ' 2 there are 3 groups and 12 more fields, and the last one read is Line(17); the
                ' text must hold at least that many fields.
                NumRefVals = NumberParser2.ParseNumericText(Line(i))
                ReDim RefVals(NumRefVals)
                Dim j As Integer
                For j = 0 To NumRefVals
                    i = i + 1
                    RefVals(j).CustomLabel = NumberParser2.ParseNumericText(Line(i))
                    i = i + 1
                    RefVals(j).CustomFont = NumberParser2.ParseNumericText(Line(i))
                    i = i + 1
                    RefVals(j).CustomLayout = NumberParser2.ParseNumericText(Line(i))

                    i = i + 1
                    RefVals(j).RefValTxt.Parse(Line(i))
                Next

            End If
        End Sub

        ''' <summary>
        ''' Writes the fields in the order Deserialize reads them. RefVals must reach index
        ''' NumRefVals.
        ''' </summary>
        Friend Function Serialize() As String
            Dim S As String
            Dim Delim As String

            Delim = GlobalSettings.LocalizedTextNine
            S = Version.ToString
            ' The Yes/No enum is written as its integer value, which Deserialize reads back with
            ' ParseNumericText.
            S = S & Delim & CInt(Active).ToString

            S = S & Delim & RefType.ToString
            S = S & Delim & Format.Serialize

            S = S & Delim & NumRefVals.ToString
            Dim j As Integer
            ' The loop runs from 0 to NumRefVals inclusive and writes four fields per group, with
            ' the text line's own serialized form last.
            For j = 0 To NumRefVals
                S = S & Delim & CInt(RefVals(j).CustomLabel).ToString
                S = S & Delim & CInt(RefVals(j).CustomFont).ToString
                S = S & Delim & CInt(RefVals(j).CustomLayout).ToString
                S = S & Delim & RefVals(j).RefValTxt.Serialize

            Next


            Return S
        End Function


    End Structure

    ''' <summary>
    ''' Per-group overrides for reference values: three Yes/No flags and the text line used for that
    ''' group.
    ''' </summary>
    <Serializable> Public Structure RefValCustomGroupStructure
        Implements ICloneable

        Dim CustomLabel As Enums._YesNo
        Dim CustomFont As Enums._YesNo
        Dim CustomLayout As Enums._YesNo
        Dim RefValTxt As TextLineStructure


        ''' <summary>
        ''' Copies the flags by value and gets RefValTxt through its own Clone, so the copy does not
        ''' depend on the source's text line.
        ''' </summary>
        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Dim R As New RefValCustomGroupStructure

            R.CustomLabel = CustomLabel
            R.CustomFont = CustomFont
            R.CustomLayout = CustomLayout
            R.RefValTxt = CType(RefValTxt.Clone, TextLineStructure)

            Return R
        End Function
    End Structure

    ''' <summary>
    ''' Reference-line settings. The fields ending in In, Hold or Str, together with the lists and
    ''' types, are the ones saved. DataMax, Decimals, MajorCount, MajorUnit, MaxLine, MinorValue,
    ''' XMajor and similar fields are not written by Serialize or set by LoadFromString, so they
    ''' keep whatever they held before a load.
    ''' </summary>
    <Serializable> Public Structure RefStructure
        Implements System.ICloneable

        Dim Version As Integer
        Dim Active As Integer
        Dim Characters As Integer
        Dim DataMax As Double
        Dim DataMin As Double
        Dim DataMaxNice As Double
        Dim DataMinNice As Double
        Dim Decimals As Integer
        Dim DecimalsIn As Integer
        Dim Format As NumberFormatStructure
        Dim ExtendMinorTicks As Integer
        Dim Label As TextLineStructure
        Dim MaxLine As Double
        Dim MaxLineStr As String
        Dim MaxHold As String ' Maximum value entered in Ref Line panel
        Dim MaxPlot As Double
        Dim Maximum As Double
        Dim MaxRefPt As Double
        Dim MaxRefPtStr As String
        Dim MinLine As Double
        Dim MinLineStr As String
        Dim MinHold As String ' Minimum value entered in Ref Line panel
        Dim MinorValue() As Double ' Minor ticks
        Dim MinPlot As Double
        Dim Minimum As Double
        Dim MinRefPt As Double
        Dim MinRefPtStr As String
        Dim MajorCount As Integer
        Dim MajorCountIn As Integer
        Dim MajorUnit As Double
        Dim MajorUnitIn As Double
        Dim MajorUnitType As Integer
        Dim MajorType As Integer
        Dim MajorList As String
        Dim MinorCount As Integer
        Dim MinorCountIn As Integer
        Dim MinorType As Integer
        Dim MinorList As String
        Dim NumMinorValues As Double
        Dim NumRefs As Integer
        Dim Position As Integer
        Dim RefLab() As String
        Dim RefValue() As Double
        Dim LabHeight As Single
        Dim LabWidth As Single
        Dim Rotation As Single
        Dim Type As Integer
        Dim NMajor As Integer
        Dim NMinor As Integer
        Dim XMajor() As Double
        Dim XMinor() As Double

        ''' <summary>
        ''' R is a value-type local, so every field starts at its default and is then assigned.
        ''' Format and Label are copied through their own Clone.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim R As RefStructure
            R.Version = Version
            R.Active = Active
            R.Characters = Characters
            R.DataMax = DataMax
            R.DataMin = DataMin
            R.DataMaxNice = DataMaxNice
            R.DataMinNice = DataMinNice
            R.Decimals = Decimals
            R.DecimalsIn = DecimalsIn
            R.Format = CType(Format.Clone(), NumberFormatStructure)
            R.ExtendMinorTicks = ExtendMinorTicks
            R.Label = CType(Label.Clone, TextLineStructure)
            R.MaxLine = MaxLine
            R.MaxLineStr = MaxLineStr
            R.MaxHold = MaxHold
            R.MaxPlot = MaxPlot
            R.Maximum = Maximum
            R.MaxRefPt = MaxRefPt
            R.MaxRefPtStr = MaxRefPtStr
            R.MinLine = MinLine
            R.MinLineStr = MinLineStr
            R.MinHold = MinHold
            ' Each array is copied with Array.Clone only when it is not Nothing, so a Nothing
            ' array stays Nothing in the clone. Array.Clone copies the elements; for Double and
            ' String arrays, this gives independent contents.
            If MinorValue IsNot Nothing Then R.MinorValue = CType(MinorValue.Clone, Double())
            R.MinPlot = MinPlot
            R.Minimum = Minimum
            R.MinRefPt = MinRefPt
            R.MinRefPtStr = MinRefPtStr
            R.MajorCount = MajorCount
            R.MajorCountIn = MajorCountIn
            R.MajorUnit = MajorUnit
            R.MajorUnitIn = MajorUnitIn
            R.MajorUnitType = MajorUnitType
            R.MajorType = MajorType
            R.MajorList = MajorList
            R.MinorCount = MinorCount
            R.MinorCountIn = MinorCountIn
            R.MinorType = MinorType
            R.MinorList = MinorList
            R.NumMinorValues = NumMinorValues
            R.NumRefs = NumRefs
            R.Position = Position
            If RefLab IsNot Nothing Then R.RefLab = CType(RefLab.Clone, String())
            If RefValue IsNot Nothing Then R.RefValue = CType(RefValue.Clone, Double())
            R.LabHeight = LabHeight
            R.LabWidth = LabWidth
            R.Rotation = Rotation
            R.Type = Type
            R.NMajor = NMajor
            R.NMinor = NMinor
            If XMajor IsNot Nothing Then R.XMajor = CType(XMajor.Clone, Double())
            If XMinor IsNot Nothing Then R.XMinor = CType(XMinor.Clone, Double())
            Return R
        End Function

        ''' <summary>
        ''' Fills the saved subset of fields from text split on LocalizedTextSeventyThree. If
        ''' SplitByString returns too little, defaults are loaded instead.
        ''' </summary>
        Friend Sub LoadFromString(IniString As String)

            Dim Line As String()
            ReDim Line(0)
            Line(0) = StringTable.ReadString(2962)

            Dim Res As Integer
            Res = SeriesModule.SplitByString(IniString, GlobalSettings.LocalizedTextSeventyThree, Line)

            ' A return of 19 or less selects the defaults. A full record has 27 fixed fields
            ' before the reference pairs.
            If Res <= 19 Then

                Version = 0
                Active = 0
                Characters = 8
                DecimalsIn = 0
                Format.LoadFromText(StringTable.ReadString(50523))
                ExtendMinorTicks = 1
                Label.Parse(StringTable.ReadString(50523))
                MaxHold = ""
                MaxLineStr = ""
                MaxRefPtStr = ""
                Maximum = 1
                MinHold = ""
                MinLineStr = ""
                MinRefPtStr = ""
                Minimum = 0
                MajorCountIn = 2
                MajorUnitIn = 0
                MajorUnitType = 1
                MajorList = ""
                MajorType = 0
                MinorCountIn = 2
                MinorList = ""
                MinorType = 0
                Position = 0
                Rotation = 0.0!
                Type = 0
                ' The default arrays get upper bound 10, so 11 slots. Only slots 1 to 10 are
                ' filled, with the values 1 to 10 and empty labels, so RefValue(0) stays 0 and
                ' RefLab(0) stays Nothing.
                NumRefs = 10
                ReDim RefValue(NumRefs)
                ReDim RefLab(NumRefs)

                Dim j As Integer
                ' The default loop starts at 1, while the saved-data loop and Serialize start at
                ' 0; slot 0 keeps its default value here.
                For j = 1 To NumRefs
                    RefValue(j) = j
                    RefLab(j) = ""
                Next

            Else

                ' Reads in Serialize's order from Line(1) onward. The string fields MaxHold,
                ' MajorList and the like are taken as raw text, so they must not contain the
                ' delimiter, or every later field shifts.
                Dim i As Integer
                i = 0
                i = i + 1
                Version = NumberParser2.ParseNumericText(Line(i))
                i = i + 1
                Active = NumberParser2.ParseNumericText(Line(i))
                i = i + 1
                Characters = NumberParser2.ParseNumericText(Line(i))
                i = i + 1
                DecimalsIn = NumberParser2.ParseNumericText(Line(i))
                i = i + 1
                Format.LoadFromText(Line(i))
                i = i + 1
                ExtendMinorTicks = NumberParser2.ParseNumericText(Line(i))
                i = i + 1
                Label.Parse(Line(i))
                i = i + 1
                MaxHold = Line(i)
                i = i + 1
                MaxLineStr = Line(i)
                i = i + 1
                MaxRefPtStr = Line(i)
                i = i + 1
                Maximum = CDbl(NumberParser2.ParseNumericText(Line(i)))
                i = i + 1
                MinHold = Line(i)
                i = i + 1
                MinLineStr = Line(i)
                i = i + 1
                MinRefPtStr = Line(i)
                i = i + 1
                Minimum = CDbl(NumberParser2.ParseNumericText(Line(i)))
                i = i + 1
                MajorCountIn = NumberParser2.ParseNumericText(Line(i))
                i = i + 1
                MajorList = Line(i)
                i = i + 1
                MajorUnitIn = CDbl(NumberParser2.ParseNumericText(Line(i)))
                i = i + 1
                ' The parsed value is turned into a Double and then into an Integer with CInt,
                ' which rounds half to even: 1.5 becomes 2 and 2.5 also becomes 2.
                MajorUnitType = CInt(CDbl(NumberParser2.ParseNumericText(Line(i))))
                i = i + 1
                MajorType = NumberParser2.ParseNumericText(Line(i))
                i = i + 1
                MinorCountIn = NumberParser2.ParseNumericText(Line(i))
                i = i + 1
                MinorList = Line(i)
                i = i + 1
                MinorType = NumberParser2.ParseNumericText(Line(i))
                i = i + 1
                Position = NumberParser2.ParseNumericText(Line(i))
                i = i + 1
                ' Rotation, and later each RefValue, is converted with CSng or CDbl directly from
                ' the text, not through NumberParser2. These follow the current culture's number
                ' format, as ToString does when writing.
                Rotation = CSng(Line(i))
                i = i + 1
                Type = NumberParser2.ParseNumericText(Line(i))
                i = i + 1
                ' NumRefs is an upper bound for both arrays, and NumRefs + 1 value/label pairs
                ' follow it.
                NumRefs = NumberParser2.ParseNumericText(Line(i))
                ReDim RefValue(NumRefs)
                ReDim RefLab(NumRefs)

                Dim j As Integer
                ' Each reference uses two fields, a value then a label. With NumRefs = 3 there are
                ' four pairs, taking Line(28) through Line(35), so the text must hold at least
                ' that many fields.
                For j = 0 To NumRefs
                    i = i + 1
                    RefValue(j) = CDbl(Line(i))
                    i = i + 1
                    RefLab(j) = Line(i)
                Next

            End If
        End Sub

        ''' <summary>
        ''' Writes the saved subset in exactly the order LoadFromString reads it. RefValue and
        ''' RefLab must both reach index NumRefs.
        ''' </summary>
        Friend Function Serialize() As String
            Dim S As String
            Dim Delim As String
            S = Version.ToString
            Delim = GlobalSettings.LocalizedTextSeventyThree
            S = S & Delim & Active.ToString
            S = S & Delim & Characters.ToString
            S = S & Delim & DecimalsIn.ToString
            S = S & Delim & Format.Serialize
            S = S & Delim & ExtendMinorTicks.ToString
            S = S & Delim & Label.Serialize
            ' The Hold, Str and List strings are appended unchanged. An empty string still adds
            ' its delimiter, so the field count stays fixed.
            S = S & Delim & MaxHold
            S = S & Delim & MaxLineStr
            S = S & Delim & MaxRefPtStr
            S = S & Delim & Maximum.ToString
            S = S & Delim & MinHold
            S = S & Delim & MinLineStr
            S = S & Delim & MinRefPtStr
            S = S & Delim & Minimum.ToString
            S = S & Delim & MajorCountIn.ToString
            S = S & Delim & MajorList
            S = S & Delim & MajorUnitIn.ToString
            S = S & Delim & MajorUnitType.ToString
            S = S & Delim & MajorType.ToString
            S = S & Delim & MinorCountIn.ToString
            S = S & Delim & MinorList
            S = S & Delim & MinorType.ToString
            S = S & Delim & Position.ToString
            S = S & Delim & Rotation.ToString
            S = S & Delim & Type.ToString
            S = S & Delim & NumRefs.ToString
            Dim j As Integer
            For j = 0 To NumRefs
                ' The Double is joined to the string by implicit conversion, which Option Strict
                ' Off allows. It uses the current culture's format, matching the CDbl used when
                ' reading.
                S = S & Delim & RefValue(j)
                S = S & Delim & RefLab(j)
            Next
            Return S
        End Function

    End Structure

#End Region

    <Serializable> Partial Public Structure RosePlotType
        Implements ICloneable

        ''' <summary>
        ''' Rose-plot settings and drawing state. Plain assignment of this structure copies only the
        ''' references of its array fields and of Metafile, so two copies share those objects.
        ''' </summary>
        Dim Version As Integer
        Dim Axis() As AxisParmsType
        Dim Extents As DataLimitsType  'Data extremes for each axis
        Dim GridLine1() As Line1Type 'Line type and color
        Dim GridLine2() As Line1Type 'Line type and color
        Dim Line() As ActiveLineStructure
        Dim Labs As TitlesStructure 'All titles used in Graph
        Dim Legend As LegendType
        Dim Meta As MetaType 'characteristics of the metafile in the Graph
        ''' <summary>
        ''' A reference-type field: copying the structure does not copy the metafile itself, only
        ''' the reference to it.
        ''' </summary>
        Dim Metafile As System.Drawing.Imaging.Metafile 'Metafile used for graph
        Dim MFName As String 'Name of graph
        Dim NumItems As Integer
        Dim NumLines As Integer 'Total number of lines being drawn
        Dim NumOrder As Integer
        Dim NumSyms As Integer 'Current number of symbols drawn so far
        Dim NumSymRefs As Integer 'Current number of symbols in the reference line.
        Dim Order() As Integer
        Dim PlotData As PlotDataType
        Dim NumExtraLines As Integer
        Dim ExtraLines() As ExtraLineStructure
        Dim ExtraLineAddEnds() As LineAddEndsType
        Dim Symbols As SymbolGroupsStructure
        Dim ExtraSymbols As SymbolGroupsStructure
        Dim Xfactor As Double
        Dim Yfactor As Double
        ''' <summary>
        ''' Holds an integer code for the data type, not a Boolean, so callers compare it against
        ''' specific values.
        ''' </summary>
        Dim DataType As Integer ' Whether continuous or discrete
        Dim MagnitudeType As Integer
        Dim Direction As Integer
        Dim ReferenceAngle As Integer
        ''' <summary>
        ''' An integer code chooses among the display modes named in the comment, while
        ''' InteriorObjectsRadius and InteriorObjectsBins set where and how finely the objects are
        ''' drawn.
        ''' </summary>
        Dim InteriorObjects As Integer 'Display interior objects as bins, symbol plot, or nothing?
        Dim InteriorObjectsRadius As Integer 'Display interior objects on the magnitude circle of this radius
        Dim InteriorObjectsBins As Integer 'number of bins for interior objects
        Dim InteriorObjectsMax As Integer
        Dim ShowInteriorObjectsFills As Integer
        Dim InteriorObjectsFills As FillGroupsStructure
        Dim ShowInteriorObjectsBorders As Integer
        Dim InteriorObjectsBorders As LineType
        Dim RawDataBins As Integer
        Dim RawDataRadius As Integer
        Dim RawDataWidth As Integer
        Dim ShowMeanSymbols As Integer
        Dim MeanSymbols As SymbolGroupsStructure
        Dim MeanSymbolRadius As Integer
        Dim ShowReferenceCircle As Integer
        Dim ReferenceCircle As LineGroupsStructure
        Dim ReferenceCircleAddEnds As LineAddEndsType
        Dim ReferenceCircleRadius As Integer
        Dim ShowMeanLines As Integer
        Dim MeanLines As LineType
        Dim MeanLineRadius As Integer
        Dim GroupDisplay As Integer
        Dim RosePetalWidth As Integer
        Dim HistogramBasePercent As Integer
        Dim NumMagnitudeCircles As Integer
        Dim NumRadialAxes As Integer
        Dim MagnitudeCircles As LineGroupsStructure
        Dim MagnitudeCirclesAddEnds As LineAddEndsType
        Dim MagnitudeLine As LineGroupsStructure
        Dim MagnitudeLineAddEnds As LineAddEndsType
        Dim RadialAxesLine As LineGroupsStructure
        Dim RadialAxesLineAddEnds As LineAddEndsType
        Dim AlternateBinFill1 As FillStructure
        Dim AlternateBinFill2 As FillStructure
        Dim MagnitudeLabelFont As TextLineStructure
        Dim ShowMagnitudeCircles As Integer
        Dim ShowMagnitudeLabels As Integer
        Dim ShowMagnitudeLine As Integer
        Dim ShowAlternateBinFill As Integer
        Dim MagnitudeLabelAngle As Integer
        Dim MagnitudeLabelFormat As NumberFormatStructure
        Dim MagnitudeLabelShiftHorizontal As Integer
        Dim MagnitudeLabelShiftVertical As Integer
        Dim ReferenceCircleNumMajorTicks As Integer
        Dim ReferenceCircleNumMinorTicks As Integer
        Dim ReferenceCircleLabelFormat As NumberFormatStructure
        Dim ReferenceCircleLabelRadiusAdd As Integer
        Dim ShowReferenceCircleLabels As Integer
        Dim ShowReferenceCircleMajorTickmarks As Integer
        Dim ShowReferenceCircleMinorTickmarks As Integer
        Dim ReferenceCircleLabelFont As TextLineStructure
        Dim ReferenceCircleMajorTickmarkFormat As TickmarkStructure
        Dim ReferenceCircleMinorTickmarkFormat As TickmarkStructure
        Dim LegendSymbolColorFrom As Integer
        ''' <summary>
        ''' The two offsets are Single values that differ only in whether the offset has been
        ''' divided by the bin interval, as the comments on each line say.
        ''' </summary>
        Dim BinOffset As Single 'used for writing to clipboard to describe current offset
        Dim BinOffsetData As Single 'used for writing to clipboard with offset but not divide by interval


    End Structure

End Module
End Namespace
