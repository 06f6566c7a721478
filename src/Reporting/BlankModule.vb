' Holds the value structures used for legend and chart formatting: a number and date format
' description, a chart layout record, a dash pattern and a pen. NumberFormatStructure and MetaType
' each write their fields into one delimited string and read them back by position, so the write
' order in each Serialize must match the read order in LoadFromText or Deserialize.
' NumberFormatStructure keeps the user's choices and derives two output format strings from them
' in BuildFormatStrings; SetDefaults fills the choices and then rebuilds those strings. MetaType's
' arrays start as Nothing, so AllocateArrays and InitializeAxes must run before Serialize or
' Deserialize index into them. Each Clone that meets an array field copies it into a new array, so
' the copy and the original do not share it.
Imports ZENDEZO

Namespace Reporting
Partial Module LegendStructures
''' <summary>
''' Describes how a variable's numbers and dates are shown. The choice fields are set by SetDefaults
''' or LoadFromText, and BuildFormatStrings turns them into OutNumberFormatString and
''' OutDateFormatString.
''' </summary>
<Serializable()> Public Structure NumberFormatStructure
    Implements ICloneable
    ''' <summary>
    ''' Its value is the same text that BuildFormatStrings writes as a literal for the CustomLabels
    ''' categories.
    ''' </summary>
    Public Const TextLabelsTag As String = "<Text Labels>"
    ''' <summary>
    ''' Its value is the same text that BuildFormatStrings writes as a literal for the DataFormat
    ''' categories.
    ''' </summary>
    Public Const ColumnFormatTag As String = "<Column Format>"
    ''' <summary>
    ''' SetDefaults sets this to 2019. LoadFromText reads it and treats any value above 0 as a sign
    ''' that the four value-label fields follow.
    ''' </summary>
    Public Version As Integer
    Public NumFormatCategory As Enums._NumFormatCategory
    Public DecimalsAuto As Boolean      ' Let numbers find the number of decimals
    Public NumCustomDecimals As Integer ' Required decimals
    Public UseThousandsSep As Boolean   ' Use separators?
    Public SpaceBeforePercent As Boolean 'Percent puts a space before the % sign?
    Public LowerCaseE As Boolean        ' Scientific uses lower case e?
    Public SpaceBeforeE As Boolean      ' Scientific puts a space before the e?
    Public NegParenth As Boolean        ' Put negative numbers in parentheses?
    Public CurrencySymbol As String     ' The currency symbol
    Public CurrencySymAfter As Boolean  ' Put the symbol after number
    Public CurrencySymAddSpace As Boolean ' Put a space between number and symbol
    Public SpecialNumFormatString As String ' An internal code for a specific type of number
    Public CustomNumFormatString As String     ' A custom number format string
    Public NumValueLabelsType As LabelsSource ' Whether or not we use value labels
    Public NumValueLabelsString As String ' The value labels string
    Public DateFormatCategory As Enums._DateFormatCategory
    Public DateFormatString As String     ' An internal code for a specific date
    Public CustomDateFormatString As String
    Public DateValueLabelsType As LabelsSource
    Public DateValueLabelsString As String
    ''' <summary>
    ''' BuildFormatStrings reads this field, not NumCustomDecimals, when it builds the numeric
    ''' categories.
    ''' </summary>
    Public NumDecimals As Integer ' The number of decimals currently being used
    ''' <summary>
    ''' Set by BuildFormatStrings and also saved and loaded as text, so after LoadFromText it holds
    ''' the stored text and is not rebuilt.
    ''' </summary>
    Public OutNumberFormatString As String
    Public OutDateFormatString As String
    ''' <summary>
    ''' The Var fields are not written by Serialize or read by LoadFromText; only Clone carries them
    ''' over.
    ''' </summary>
    Public VarNo As Integer
    Public VariableInfo As AppEnums.VarInfoType
    Public VarDataType As Values.DataKind
    Public VarValueLabel As String
    Public VarFormat As String

    ''' <summary>
    ''' Resets every user choice, then calls BuildFormatStrings so the two output strings agree with
    ''' the new choices.
    ''' </summary>
    Friend Sub SetDefaults(ByVal fcat As Integer)
        Dim Fcat1 As Enums._NumFormatCategory
        ' The integer is cast without a range check, so a value outside the enum is stored as it
        ' is.
        Fcat1 = CType(fcat, Enums._NumFormatCategory)

        Version = 2019
        NumFormatCategory = Fcat1

        DecimalsAuto = True
        NumCustomDecimals = 2
        UseThousandsSep = False
        SpaceBeforePercent = False
        LowerCaseE = False
        SpaceBeforeE = False
        NegParenth = False
        CurrencySymbol = Values.NumberFormat.CurrencySymbol
        CurrencySymAfter = False
        CurrencySymAddSpace = False
        SpecialNumFormatString = ""
        CustomNumFormatString = ""

        NumValueLabelsType = LabelsSource.Off
        NumValueLabelsString = ""

        DateFormatCategory = Enums._DateFormatCategory.Date
        DateFormatString = "mm-dd-yyyy"
        CustomDateFormatString = ""

        DateValueLabelsType = LabelsSource.Off
        DateValueLabelsString = ""

        ' This overrides the False set above. Currency turns the thousands separator on, and every
        ' other category leaves it off.
        If NumFormatCategory = Enums._NumFormatCategory.Currency Then
            UseThousandsSep = True
        Else
            UseThousandsSep = False
        End If
        ' NumDecimals is not set in this method, so the rebuild uses whatever value it already
        ' holds.
        BuildFormatStrings()
    End Sub

    ''' <summary>
    ''' Chooses one number format string from NumFormatCategory and one date format string from
    ''' DateFormatCategory, and stores them in the two Out fields. The two choices are made
    ''' independently.
    ''' </summary>
    Friend Sub BuildFormatStrings()    'Set the format strings
        Dim FString As String

        Select Case NumFormatCategory
            Case Enums._NumFormatCategory.Number
                ' The numeric categories start from the thousands flag and NumDecimals, and
                ' further helpers extend FString. The NegParenth step always comes last.
                FString = ListSamples.GetYesNoMarker(UseThousandsSep) & ListSamples.BuildIndent(NumDecimals)
                ListSamples.AppendBracketed(NegParenth, FString)
            Case Enums._NumFormatCategory.Currency
                FString = ListSamples.GetYesNoMarker(UseThousandsSep) & ListSamples.BuildIndent(NumDecimals)
                ListSamples.AppendWithSeparator(CurrencySymbol, CurrencySymAddSpace, CurrencySymAfter, FString)
                ListSamples.AppendBracketed(NegParenth, FString)
            Case Enums._NumFormatCategory.Percentage
                FString = ListSamples.GetYesNoMarker(UseThousandsSep) & ListSamples.BuildIndent(NumDecimals)
                ListSamples.AppendSuffix(SpaceBeforePercent, FString)
                ListSamples.AppendBracketed(NegParenth, FString)
            Case Enums._NumFormatCategory.Scientific
                ' Scientific passes False in place of UseThousandsSep, so that flag has no effect
                ' here.
                FString = ListSamples.GetYesNoMarker(False) & ListSamples.BuildIndent(NumDecimals)
                ListSamples.AppendFlags(LowerCaseE, SpaceBeforeE, FString)
                ListSamples.AppendBracketed(NegParenth, FString)
            Case Enums._NumFormatCategory.Special
                ' Special and Custom take their text from a stored string and ignore all the
                ' numeric flags.
                FString = ListSamples.StripSpecialCharacters(SpecialNumFormatString)
            Case Enums._NumFormatCategory.Custom
                FString = CustomNumFormatString
            Case Enums._NumFormatCategory.None
                FString = ""
            Case Enums._NumFormatCategory.CustomLabels
                FString = "<Text Labels>"
            Case Enums._NumFormatCategory.DataFormat
                FString = "<Column Format>"
        End Select
        OutNumberFormatString = FString
        'Handle date
        Select Case DateFormatCategory
            ' Date, Time and DateTime all use the same DateFormatString. Only Custom takes the
            ' separate custom string.
            Case Enums._DateFormatCategory.Date, Enums._DateFormatCategory.Time, Enums._DateFormatCategory.DateTime
                FString = DateFormatString
            Case Enums._DateFormatCategory.Custom
                FString = CustomDateFormatString
            Case Enums._DateFormatCategory.None
                FString = ""
            Case Enums._DateFormatCategory.CustomLabels
                FString = "<Text Labels>"
            Case Enums._DateFormatCategory.DataFormat
                FString = "<Column Format>"
        End Select
        OutDateFormatString = FString
    End Sub

    ''' <summary>
    ''' Splits Pa on LocalizedTextSixtyThree and assigns the pieces to fields in the order Serialize
    ''' writes them. Short input falls back to defaults.
    ''' </summary>
    Friend Sub LoadFromText(ByVal Pa As String)
        Dim Pb() As String
        Dim Ncount2 As Integer
        Dim iNum As Integer
        ' Pb is sized to one element and seeded from the string table before SplitByString fills
        ' it. The piece count comes back in Ncount2.
        ReDim Pb(0)
        Pb(0) = StringTable.ReadString(2962)

        Ncount2 = SeriesModule.SplitByString(Pa, GlobalSettings.LocalizedTextSixtyThree, Pb)

        ' If there are 16 pieces or fewer, nothing is parsed and every field is reset through
        ' SetDefaults(0), which also rebuilds the output strings. A string from Serialize has 24
        ' fields.
        If Ncount2 <= 16 Then ' 16 is needed for version 0 or not present
            SetDefaults(0) ' NumberFormat
            Exit Sub
        End If

        iNum = 0
        ' Reading starts at Pb(1) because iNum is raised before each read. Each step takes the
        ' next piece in the same order Serialize writes it.
        iNum += 1 : Version = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
        iNum += 1 : NumFormatCategory = CType(CInt(NumberParser2.ParseNumericText(Pb(iNum))), Enums._NumFormatCategory)
        ' CBool accepts the "True" and "False" text that Boolean.ToString produces in Serialize.
        iNum += 1 : DecimalsAuto = CBool(Pb(iNum))
        iNum += 1 : NumCustomDecimals = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
        iNum += 1 : UseThousandsSep = CBool(Pb(iNum))
        iNum += 1 : SpaceBeforePercent = CBool(Pb(iNum))
        iNum += 1 : LowerCaseE = CBool(Pb(iNum))
        iNum += 1 : SpaceBeforeE = CBool(Pb(iNum))
        iNum += 1 : NegParenth = CBool(Pb(iNum))
        iNum += 1 : CurrencySymbol = Pb(iNum)
        iNum += 1 : CurrencySymAfter = CBool(Pb(iNum))
        iNum += 1 : CurrencySymAddSpace = CBool(Pb(iNum))
        iNum += 1 : SpecialNumFormatString = Pb(iNum)
        iNum += 1 : CustomNumFormatString = Pb(iNum)
        iNum += 1 : DateFormatCategory = CType(CInt(NumberParser2.ParseNumericText(Pb(iNum))), Enums._DateFormatCategory)
        iNum += 1 : DateFormatString = Pb(iNum)
        iNum += 1 : CustomDateFormatString = Pb(iNum)
        iNum += 1 : NumDecimals = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
        ' The output strings are restored as stored rather than recomputed, so they match the
        ' saved text even if the choices above would build something else.
        iNum += 1 : OutNumberFormatString = Pb(iNum)
        iNum += 1 : OutDateFormatString = Pb(iNum)
        ' A Version of 0 means the string has no value-label fields, so they are reset to Off and
        ' empty. Serialize always writes 2019, so its output always takes the first branch.
        If Version > 0 Then
            iNum += 1 : NumValueLabelsType = CType(CInt(NumberParser2.ParseNumericText(Pb(iNum))), LabelsSource)
            iNum += 1 : NumValueLabelsString = Pb(iNum)
            iNum += 1 : DateValueLabelsType = CType(CInt(NumberParser2.ParseNumericText(Pb(iNum))), LabelsSource)
            iNum += 1 : DateValueLabelsString = Pb(iNum)
        Else
            NumValueLabelsType = LabelsSource.Off
            NumValueLabelsString = ""

            DateValueLabelsType = LabelsSource.Off
            DateValueLabelsString = ""
        End If
    End Sub

    ''' <summary>
    ''' Joins 24 fields with LocalizedTextSixtyThree, the same delimiter LoadFromText splits on. A
    ''' string field that contains the delimiter would shift every later field when the string is
    ''' read back.
    ''' </summary>
    Friend Function Serialize() As String
        Dim Pa As String
        Dim Delep As String

        Delep = GlobalSettings.LocalizedTextSixtyThree
        ' The version written is this constant, not the Version field, so a saved string always
        ' reloads with Version 2019.
        Const CurrentVersion As Integer = 2019
        Pa = CStr(CurrentVersion)
        Pa = Pa & Delep & CInt(NumFormatCategory).ToString
        Pa = Pa & Delep & DecimalsAuto.ToString
        Pa = Pa & Delep & NumCustomDecimals.ToString
        Pa = Pa & Delep & UseThousandsSep.ToString
        Pa = Pa & Delep & SpaceBeforePercent.ToString
        Pa = Pa & Delep & LowerCaseE.ToString
        Pa = Pa & Delep & SpaceBeforeE.ToString
        Pa = Pa & Delep & NegParenth.ToString

        ' Calling ToString on a string field that is Nothing would throw. SetDefaults fills every
        ' string field, using "" for all except CurrencySymbol.
        Pa = Pa & Delep & CurrencySymbol.ToString
        Pa = Pa & Delep & CurrencySymAfter.ToString
        Pa = Pa & Delep & CurrencySymAddSpace.ToString
        Pa = Pa & Delep & SpecialNumFormatString.ToString
        Pa = Pa & Delep & CustomNumFormatString.ToString

        Pa = Pa & Delep & CInt(DateFormatCategory).ToString
        Pa = Pa & Delep & DateFormatString.ToString
        Pa = Pa & Delep & CustomDateFormatString.ToString

        Pa = Pa & Delep & NumDecimals.ToString
        Pa = Pa & Delep & OutNumberFormatString.ToString
        Pa = Pa & Delep & OutDateFormatString.ToString

        ' The value-label fields come last, matching the block that LoadFromText reads only when
        ' Version is above 0.
        Pa = Pa & Delep & CInt(NumValueLabelsType).ToString
        Pa = Pa & Delep & NumValueLabelsString.ToString
        Pa = Pa & Delep & CInt(DateValueLabelsType).ToString
        Pa = Pa & Delep & DateValueLabelsString.ToString
        Return Pa

    End Function

    ''' <summary>
    ''' Copies every field, including the Var fields that Serialize leaves out, and returns the copy
    ''' boxed as Object. String fields share references, which .NET string immutability makes
    ''' harmless.
    ''' </summary>
    Friend Function Clone() As Object Implements ICloneable.Clone
        ' Purpose: Make a copy of this object
        Dim NewObj As New NumberFormatStructure

        NewObj.Version = Me.Version
        NewObj.NumFormatCategory = Me.NumFormatCategory
        NewObj.DecimalsAuto = Me.DecimalsAuto
        NewObj.NumCustomDecimals = Me.NumCustomDecimals
        NewObj.UseThousandsSep = Me.UseThousandsSep
        NewObj.SpaceBeforePercent = Me.SpaceBeforePercent
        NewObj.LowerCaseE = Me.LowerCaseE
        NewObj.SpaceBeforeE = Me.SpaceBeforeE
        NewObj.NegParenth = Me.NegParenth
        NewObj.CurrencySymbol = Me.CurrencySymbol
        NewObj.CurrencySymAfter = Me.CurrencySymAfter
        NewObj.CurrencySymAddSpace = Me.CurrencySymAddSpace
        NewObj.SpecialNumFormatString = Me.SpecialNumFormatString
        NewObj.CustomNumFormatString = Me.CustomNumFormatString
        NewObj.NumValueLabelsType = Me.NumValueLabelsType
        NewObj.NumValueLabelsString = Me.NumValueLabelsString
        NewObj.DateFormatCategory = Me.DateFormatCategory
        NewObj.DateFormatString = Me.DateFormatString
        NewObj.CustomDateFormatString = Me.CustomDateFormatString
        NewObj.DateValueLabelsType = Me.DateValueLabelsType
        NewObj.DateValueLabelsString = Me.DateValueLabelsString
        NewObj.NumDecimals = Me.NumDecimals
        NewObj.OutNumberFormatString = Me.OutNumberFormatString
        NewObj.OutDateFormatString = Me.OutDateFormatString

        NewObj.VarNo = Me.VarNo
        NewObj.VariableInfo = Me.VariableInfo
        NewObj.VarDataType = Me.VarDataType
        NewObj.VarValueLabel = Me.VarValueLabel
        NewObj.VarFormat = Me.VarFormat
        Return NewObj
    End Function
End Structure

Partial Public Structure MetaType
    Implements ICloneable
    ''' <summary>
    ''' Deserialize restores this field from the first piece, or sets it to 0 when the input is too
    ''' short.
    ''' </summary>
    Public Version As Integer
    ''' <summary>
    ''' AllocateArrays gives this four elements, indices 0 to 3. Serialize and Deserialize handle
    ''' them in the order 2, 3, 0, 1.
    ''' </summary>
    Public AxisLoc() As Integer       ' The 4 outside values of the axes. Top, Left, Right, Bottom.
    Public iAxisActive() As Integer   ' Is this axis active?
    Public AxisLineLoc() As Integer   ' Element 1 is the middle of axis 1's line
    Public AxisLabelLoc() As Integer  ' Element 1 is the middle of axis' label
    Public AxisExactLoc() As Integer  ' Element 1 is the exact location of value 0
    Public Title1() As Integer        ' The top value of the Title for each axis
    Public Title2() As Integer        ' The bottom value of the Title for each axis
    ''' <summary>
    ''' InitializeAxes sets this together with YAxisIndex, always to opposite values 0 and 1. The iX
    ''' property reads and writes it.
    ''' </summary>
    Public XAxisIndex As Integer         ' The X axis index
    Public YAxisIndex As Integer         ' The Y axis index
    Public iPlot() As Integer          ' This holds the variable's symbol number
    Public iExtend() As Integer        ' The length of the extension line
    Public iExtendActive() As Integer  ' Extend this side's extension line?
    ''' <summary>
    ''' These eight bounds are copied by Clone but are not written by Serialize.
    ''' </summary>
    Public HiHort As Integer      ' High values in horizontal direction
    Public HiVert As Integer      ' High values in vertical direciton
    Public LoHort As Integer      ' Low values in horizontal direction
    Public LoVert As Integer      ' Low values in vertical direciton
    Public HighGroup As Integer       ' Value indicating categorical group high end
    Public LowGroup As Integer       ' Value indicating categorical group low end
    Public HiNum As Integer       ' Value indicating high end of number set
    Public LoNum As Integer       ' Value indicating low end of number set
    Public Rotated As Boolean
    Public HortDirection As Integer
    Public VertDirection As Integer
    Public Bottom As Integer ' Holds the bottom of the graph
    ''' <summary>
    ''' InitializeAxes gives this two elements. Like Slope, Max and Min, it is neither serialized
    ''' nor allocated by AllocateArrays.
    ''' </summary>
    Public Intercept() As Double        ' These next 2 fields are for regression plotting.
    Public LegendTop As Integer
    Public LegendLeft As Integer
    Public LegendLength As Integer
    Public Placement As Integer
    Public RightEdge As Integer
    ''' <summary>
    ''' AllocateArrays gives this four elements, and Serialize writes all four.
    ''' </summary>
    Public ShowAxis() As Integer 'This only goes to four
    Public ShowLegend As Integer
    Public Slope() As Double
    Public TitleTop2 As Integer
    Public TitleBottom1 As Integer
    Public TitleBottom2 As Integer
    Public TitleLeft1 As Integer
    Public TitleLeft2 As Integer
    Public TitleRight1 As Integer
    Public TitleRight2 As Integer
    Public Max() As Double ' Max X, Y values
    Public Min() As Double ' Min X, Y values

    ''' <summary>
    ''' Builds a new MetaType and copies each array field into a new array only when the original
    ''' has one, so a Nothing array stays Nothing in the copy. Scalar fields are copied directly.
    ''' </summary>
    Friend Function Clone() As Object Implements ICloneable.Clone
        ' Purpose: Make a copy of this object.
        Dim NewObj As New MetaType
        NewObj.Version = Me.Version
        If Not Me.AxisLoc Is Nothing Then
            NewObj.AxisLoc = CType(Me.AxisLoc.Clone(), Integer())
        End If
        If Not Me.iAxisActive Is Nothing Then
            NewObj.iAxisActive = CType(Me.iAxisActive.Clone(), Integer())
        End If
        If Not Me.AxisLineLoc Is Nothing Then
            NewObj.AxisLineLoc = CType(Me.AxisLineLoc.Clone(), Integer())
        End If
        If Not Me.AxisLabelLoc Is Nothing Then
            NewObj.AxisLabelLoc = CType(Me.AxisLabelLoc.Clone(), Integer())
        End If
        If Not Me.AxisExactLoc Is Nothing Then
            NewObj.AxisExactLoc = CType(Me.AxisExactLoc.Clone(), Integer())
        End If
        If Not Me.Title1 Is Nothing Then
            NewObj.Title1 = CType(Me.Title1.Clone(), Integer())
        End If
        If Not Me.Title2 Is Nothing Then
            NewObj.Title2 = CType(Me.Title2.Clone(), Integer())
        End If
        NewObj.XAxisIndex = Me.XAxisIndex
        NewObj.YAxisIndex = Me.YAxisIndex
        If Not Me.iPlot Is Nothing Then
            NewObj.iPlot = CType(Me.iPlot.Clone(), Integer())
        End If
        If Not Me.iExtend Is Nothing Then
            NewObj.iExtend = CType(Me.iExtend.Clone(), Integer())
        End If
        If Not Me.iExtendActive Is Nothing Then
            NewObj.iExtendActive = CType(Me.iExtendActive.Clone(), Integer())
        End If
        NewObj.HiHort = Me.HiHort
        NewObj.HiVert = Me.HiVert
        NewObj.LoHort = Me.LoHort
        NewObj.LoVert = Me.LoVert
        NewObj.HighGroup = Me.HighGroup
        NewObj.LowGroup = Me.LowGroup
        NewObj.HiNum = Me.HiNum
        NewObj.LoNum = Me.LoNum
        NewObj.Rotated = Me.Rotated
        NewObj.HortDirection = Me.HortDirection
        NewObj.VertDirection = Me.VertDirection
        NewObj.Bottom = Me.Bottom
        If Not Me.Intercept Is Nothing Then
            NewObj.Intercept = CType(Me.Intercept.Clone(), Double())
        End If
        NewObj.LegendTop = Me.LegendTop
        NewObj.LegendLeft = Me.LegendLeft
        NewObj.LegendLength = Me.LegendLength
        NewObj.Placement = Me.Placement
        NewObj.RightEdge = Me.RightEdge
        If Not Me.ShowAxis Is Nothing Then
            NewObj.ShowAxis = CType(Me.ShowAxis.Clone(), Integer())
        End If
        NewObj.ShowLegend = Me.ShowLegend
        If Not Me.Slope Is Nothing Then
            NewObj.Slope = CType(Me.Slope.Clone(), Double())
        End If
        NewObj.TitleTop2 = Me.TitleTop2
        NewObj.TitleBottom1 = Me.TitleBottom1
        NewObj.TitleBottom2 = Me.TitleBottom2
        NewObj.TitleLeft1 = Me.TitleLeft1
        NewObj.TitleLeft2 = Me.TitleLeft2
        NewObj.TitleRight1 = Me.TitleRight1
        NewObj.TitleRight2 = Me.TitleRight2
        If Not Me.Max Is Nothing Then
            NewObj.Max = CType(Me.Max.Clone(), Double())
        End If
        If Not Me.Min Is Nothing Then
            NewObj.Min = CType(Me.Min.Clone(), Double())
        End If
        Return NewObj
    End Function

    ''' <summary>
    ''' Writes Version and 31 layout values, 32 fields in all, joined by LocalizedTextFortyTwo.
    ''' AxisLoc, iExtend, iExtendActive, ShowAxis, Title1 and Title2 are indexed directly, so
    ''' AllocateArrays must run first or a NullReferenceException follows.
    ''' </summary>
    Friend Function Serialize() As String
        ' Purpose: Writes the values of the variables into a delimited string.
        Dim P As String
        Dim Delep As String

        Delep = GlobalSettings.LocalizedTextFortyTwo
        P = Me.Version.ToString
        ' The AxisLoc values and the Title1 and Title2 pairs go in index order 2, 3, 0, 1. The
        ' extension values go as two groups, 0 and 1 then 2 and 3. Deserialize reads back in the
        ' same order.
        P = P & Delep & Me.AxisLoc(2).ToString
        P = P & Delep & Me.AxisLoc(3).ToString
        P = P & Delep & Me.AxisLoc(0).ToString
        P = P & Delep & Me.AxisLoc(1).ToString
        P = P & Delep & Me.iExtend(0).ToString
        P = P & Delep & Me.iExtend(1).ToString
        P = P & Delep & Me.iExtendActive(0).ToString
        P = P & Delep & Me.iExtendActive(1).ToString
        P = P & Delep & Me.iExtend(2).ToString
        P = P & Delep & Me.iExtend(3).ToString
        P = P & Delep & Me.iExtendActive(2).ToString
        P = P & Delep & Me.iExtendActive(3).ToString
        P = P & Delep & Me.Bottom.ToString
        P = P & Delep & Me.LegendTop.ToString
        P = P & Delep & Me.LegendLeft.ToString
        P = P & Delep & Me.LegendLength.ToString
        P = P & Delep & Me.Placement.ToString
        P = P & Delep & Me.RightEdge.ToString
        P = P & Delep & Me.ShowAxis(0).ToString
        P = P & Delep & Me.ShowAxis(1).ToString
        P = P & Delep & Me.ShowAxis(2).ToString
        P = P & Delep & Me.ShowAxis(3).ToString
        P = P & Delep & Me.ShowLegend.ToString
        P = P & Delep & Me.Title1(2).ToString
        P = P & Delep & Me.Title2(2).ToString
        P = P & Delep & Me.Title1(3).ToString
        P = P & Delep & Me.Title2(3).ToString
        P = P & Delep & Me.Title1(0).ToString
        P = P & Delep & Me.Title2(0).ToString
        P = P & Delep & Me.Title1(1).ToString
        P = P & Delep & Me.Title2(1).ToString
        Return P
    End Function

    ''' <summary>
    ''' Splits Pa on LocalizedTextFortyTwo and writes into the existing arrays, so AllocateArrays
    ''' must have been called on this instance first.
    ''' </summary>
    Friend Sub Deserialize(ByVal Pa As String)
        ' Purpose: Reads parameters from a string, and puts
        ' the values into the variables.
        Dim iNum As Integer
        Dim Pb() As String
        Dim Ncount2 As Integer

        ReDim Pb(0)
        Pb(0) = StringTable.ReadString(2962)

        Ncount2 = SeriesModule.SplitByString(Pa, GlobalSettings.LocalizedTextFortyTwo, Pb)
        ' If there are 23 pieces or fewer, the layout is reset instead of parsed. A string from
        ' Serialize has 32 fields.
        If Ncount2 <= 23 Then
            iNum = 0
            Me.Version = 0

            Me.AxisLoc(2) = 0
            Me.AxisLoc(3) = 0 ' Top, Left, Right, Bottom.
            Me.AxisLoc(0) = 0
            Me.AxisLoc(1) = 0

            Me.iExtend(0) = 0
            Me.iExtend(1) = 0 ' Extension lines on horizontal
            ' The reset sets the extension-line active flags to 1, and every other value to 0.
            Me.iExtendActive(0) = 1
            Me.iExtendActive(1) = 1 ' And they are active

            Me.iExtend(2) = 0
            Me.iExtend(3) = 0  ' Extension lines on vertical
            Me.iExtend(3) = 0
            Me.iExtendActive(2) = 1
            Me.iExtendActive(3) = 1
            Me.Bottom = 0
            Me.LegendTop = 0
            Me.LegendLeft = 0
            Me.LegendLength = 0
            Me.Placement = 0
            Me.RightEdge = 0
            Me.ShowAxis(0) = 0
            Me.ShowAxis(1) = 0
            Me.ShowAxis(2) = 0
            Me.ShowAxis(3) = 0
            Me.ShowLegend = 0

            Me.Title1(2) = 0
            Me.Title2(2) = 0
            Me.Title1(3) = 0
            Me.Title2(3) = 0
            Me.Title1(0) = 0
            Me.Title2(0) = 0
            Me.Title1(1) = 0
            Me.Title2(1) = 0

        Else

            iNum = 0

            ' The pieces are read from Pb(1) to Pb(32), because iNum is raised before each read,
            ' in the order Serialize writes them.
            iNum = iNum + 1 : Me.Version = CInt(NumberParser2.ParseNumericText(Pb(iNum)))

            iNum = iNum + 1 : Me.AxisLoc(2) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.AxisLoc(3) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.AxisLoc(0) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.AxisLoc(1) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))

            iNum = iNum + 1 : Me.iExtend(0) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.iExtend(1) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.iExtendActive(0) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.iExtendActive(1) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))

            iNum = iNum + 1 : Me.iExtend(2) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.iExtend(3) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.iExtendActive(2) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.iExtendActive(3) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))

            iNum = iNum + 1 : Me.Bottom = CInt(NumberParser2.ParseNumericText(Pb(iNum)))

            iNum = iNum + 1 : Me.LegendTop = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.LegendLeft = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.LegendLength = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.Placement = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.RightEdge = CInt(NumberParser2.ParseNumericText(Pb(iNum)))

            iNum = iNum + 1 : Me.ShowAxis(0) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.ShowAxis(1) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.ShowAxis(2) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.ShowAxis(3) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.ShowLegend = CInt(NumberParser2.ParseNumericText(Pb(iNum)))

            iNum = iNum + 1 : Me.Title1(2) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.Title2(2) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.Title1(3) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.Title2(3) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))

            iNum = iNum + 1 : Me.Title1(0) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.Title2(0) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.Title1(1) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
            iNum = iNum + 1 : Me.Title2(1) = CInt(NumberParser2.ParseNumericText(Pb(iNum)))
        End If

    End Sub

    ''' <summary>
    ''' Replaces eleven arrays with new four-element arrays, indices 0 to 3, so any earlier values
    ''' are lost. Intercept, Slope, Max and Min are left to InitializeAxes.
    ''' </summary>
    Friend Sub AllocateArrays()
        ' Purpose: Dimensions the arrays in the structure. Use before assigning values.

        Me.AxisLoc = New Integer(3) {}
        Me.iAxisActive = New Integer(3) {}
        Me.AxisLineLoc = New Integer(3) {}
        Me.AxisLabelLoc = New Integer(3) {}
        Me.AxisExactLoc = New Integer(3) {}
        Me.ShowAxis = New Integer(3) {}
        Me.iPlot = New Integer(3) {}
        Me.iExtend = New Integer(3) {}
        Me.iExtendActive = New Integer(3) {}
        Me.Title1 = New Integer(3) {}
        Me.Title2 = New Integer(3) {}
    End Sub

    ''' <summary>
    ''' Replaces Intercept, Slope, Max and Min with new two-element arrays on every call. For i = 0,
    ''' X uses index 0 and Y uses index 1. For i = 1 the two are swapped. Any other i leaves both
    ''' indices unchanged.
    ''' </summary>
    Friend Sub InitializeAxes(ByVal i As Integer)
        ' Purpose: Dimensions the arrays in the structure. Use before assigning values.

        Me.Intercept = New Double(1) {}
        Me.Slope = New Double(1) {}
        Me.Max = New Double(1) {}
        Me.Min = New Double(1) {}

        If i = 0 Then
            Me.XAxisIndex = 0
            Me.YAxisIndex = 1
        ElseIf i = 1 Then
            Me.XAxisIndex = 1
            Me.YAxisIndex = 0
        End If
    End Sub
    ''' <summary>XAxisIndex, under the name most callers use.</summary>
    Public Property iX As Integer
        Get
            Return XAxisIndex
        End Get
        Set(value As Integer)
            XAxisIndex = value
        End Set
    End Property
    ''' <summary>YAxisIndex, under the name most callers use.</summary>
    Public Property iY As Integer
        Get
            Return YAxisIndex
        End Get
        Set(value As Integer)
            YAxisIndex = value
        End Set
    End Property
    ''' <summary>LowGroup, under the name most callers use.</summary>
    Public Property LoGrp As Integer
        Get
            Return LowGroup
        End Get
        Set(value As Integer)
            LowGroup = value
        End Set
    End Property
    ''' <summary>HighGroup, under the name most callers use.</summary>
    Public Property HiGrp As Integer
        Get
            Return HighGroup
        End Get
        Set(value As Integer)
            HighGroup = value
        End Set
    End Property
End Structure

''' <summary>
''' Holds a dash pattern both as eight dash and space pairs and as a Single array. Clone is its only
''' method.
''' </summary>
<Serializable()> Public Structure PatternStructure
    Implements ICloneable
    Public PatternChoice As Integer
    Public LastNonZero As Integer
    Public DashArray() As Single
    Public Dash1 As Integer
    Public Space1 As Integer
    Public Dash2 As Integer
    Public Space2 As Integer
    Public Dash3 As Integer
    Public Space3 As Integer
    Public Dash4 As Integer
    Public Space4 As Integer
    Public Dash5 As Integer
    Public Space5 As Integer
    Public Dash6 As Integer
    Public Space6 As Integer
    Public Dash7 As Integer
    Public Space7 As Integer
    Public Dash8 As Integer
    Public Space8 As Integer

    ''' <summary>
    ''' DashArray is copied into a new array when present and left as Nothing otherwise.
    ''' PatternChoice, LastNonZero and the sixteen dash and space values are copied directly.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim NewP As New PatternStructure
        NewP.PatternChoice = Me.PatternChoice
        NewP.LastNonZero = Me.LastNonZero
        If Not Me.DashArray Is Nothing Then
            NewP.DashArray = CType(Me.DashArray.Clone(), Single())
        End If
        NewP.Dash1 = Me.Dash1
        NewP.Dash2 = Me.Dash2
        NewP.Dash3 = Me.Dash3
        NewP.Dash4 = Me.Dash4
        NewP.Dash5 = Me.Dash5
        NewP.Dash6 = Me.Dash6
        NewP.Dash7 = Me.Dash7
        NewP.Dash8 = Me.Dash8
        NewP.Space1 = Me.Space1
        NewP.Space2 = Me.Space2
        NewP.Space3 = Me.Space3
        NewP.Space4 = Me.Space4
        NewP.Space5 = Me.Space5
        NewP.Space6 = Me.Space6
        NewP.Space7 = Me.Space7
        NewP.Space8 = Me.Space8

        Return NewP
    End Function
End Structure

<Serializable()> Partial Public Structure PenType
    Implements ICloneable
    Public Version As Integer
    Public Color As Integer
    ''' <summary>
    ''' Kept alongside the integer Color field. Clone copies both.
    ''' </summary>
    Public ColorX As Color
    Public Pattern As Integer
    Public PenStyle As Integer
    Public Width As Integer
    Public PenStyleExtra As Integer

    Public Function Clone() As Object Implements ICloneable.Clone
        ' As a structure declared without New, NewPen starts with default values for all its
        ' fields, and each of the seven fields is then copied from Me.
        Dim NewPen As PenType
        NewPen.Version = Me.Version
        NewPen.Color = Me.Color
        NewPen.ColorX = Me.ColorX
        NewPen.Pattern = Me.Pattern
        NewPen.Width = Me.Width
        NewPen.PenStyle = Me.PenStyle
        NewPen.PenStyleExtra = Me.PenStyleExtra
        Return NewPen
    End Function
End Structure

End Module
End Namespace
