Namespace Reporting
Partial Module LegendStructures

    ' The plot structures call the settings structures' own methods under other names: Parse,
    ' Deserialize, LoadFromString and AddFromClient all read a record that Serialize (or
    ' ToSerializedString, GetToClient) writes, and Initialize, Init, Defaults and Configure set the
    ' defaults. Each form below hands on to the method that does the work.

    Partial Structure SymbolGroupsStructure
        Friend Sub Initialize(ByVal Index As Integer, ByVal NumType As ZENDEZO.Enums._ObjectNumType, ByVal SrcType As ZENDEZO.Enums._ObjectFormatSource, ByVal NumRef As Integer, ByVal Color7 As Color, ByVal Alpha As Single, ByVal AreaType As Integer, ByVal ShapeValue As Integer, ByVal ShapeFill As Integer)
            Reset(Index, NumType, SrcType, NumRef, Color7, Alpha, AreaType, ShapeValue, ShapeFill)
        End Sub
        Friend Sub Init(ByVal Index As Integer, ByVal NumType As ZENDEZO.Enums._ObjectNumType, ByVal SrcType As ZENDEZO.Enums._ObjectFormatSource, ByVal NumRef As Integer, ByVal Color7 As Color, ByVal Alpha As Single, ByVal AreaType As Integer, ByVal ShapeValue As Integer, ByVal ShapeFill As Integer)
            Reset(Index, NumType, SrcType, NumRef, Color7, Alpha, AreaType, ShapeValue, ShapeFill)
        End Sub
        Friend Sub Defaults(ByVal Index As Integer, ByVal NumType As ZENDEZO.Enums._ObjectNumType, ByVal SrcType As ZENDEZO.Enums._ObjectFormatSource, ByVal NumRef As Integer, ByVal Color7 As Color, ByVal Alpha As Single, ByVal AreaType As Integer, ByVal ShapeValue As Integer, ByVal ShapeFill As Integer)
            Reset(Index, NumType, SrcType, NumRef, Color7, Alpha, AreaType, ShapeValue, ShapeFill)
        End Sub
        Friend Sub Configure(ByVal Index As Integer, ByVal NumType As ZENDEZO.Enums._ObjectNumType, ByVal SrcType As ZENDEZO.Enums._ObjectFormatSource, ByVal NumRef As Integer, ByVal Color7 As Color, ByVal Alpha As Single, ByVal AreaType As Integer, ByVal ShapeValue As Integer, ByVal ShapeFill As Integer)
            Reset(Index, NumType, SrcType, NumRef, Color7, Alpha, AreaType, ShapeValue, ShapeFill)
        End Sub
        Friend Sub Parse(ByVal S As String)
            Deserialize(S)
        End Sub
        Friend Sub AddFromClient(ByVal S As String)
            Deserialize(S)
        End Sub
        Friend Function GetToClient() As String
            Return Serialize()
        End Function
        ''' <summary>The dot plot's colours for groups 1 to 8 with the given alpha (ApplyPalette).</summary>
        Friend Sub SetTransparency(ByVal Index As Integer, ByVal Alpha As Integer)
            ApplyPalette(Index, Alpha)
        End Sub
        ''' <summary>The size of the symbols of groups 1 to 8 in percent (SetPcntSize).</summary>
        Friend Sub SetStackDefaults(ByVal SymSize As Integer)
            SetPcntSize(SymSize)
        End Sub
    End Structure

    Partial Structure TitlesStructure
        ' The two-dimensional plots keep four title lines: Initialize, ParseFourTitles and
        ' SerializeFourTitles.
        Friend Sub AllocateArrays()
            Initialize()
        End Sub
        Friend Sub Reset()
            Initialize()
        End Sub
        Friend Sub Init()
            Initialize()
        End Sub
        Friend Sub Clear()
            Initialize()
        End Sub
        Friend Sub Parse(ByVal S As String)
            ParseFourTitles(S)
        End Sub
        Friend Sub AddFromClient(ByVal S As String)
            ParseFourTitles(S)
        End Sub
        Friend Function Serialize() As String
            Return SerializeFourTitles()
        End Function
        Friend Function GetToClient() As String
            Return SerializeFourTitles()
        End Function
    End Structure

    Partial Structure LineType
        Friend Sub Deserialize(ByVal SettingString As String)
            Parse(SettingString)
        End Sub
        Friend Sub LoadFromString(ByVal SettingString As String)
            Parse(SettingString)
        End Sub
        Friend Sub AddFromClient(ByVal SettingString As String)
            Parse(SettingString)
        End Sub
        Friend Function ToSerializedString() As String
            Return Serialize()
        End Function
        Friend Function GetToClient() As String
            Return Serialize()
        End Function
    End Structure

    Partial Structure Line1Type
        Friend Sub AddFromClient(ByVal SettingString As String)
            Parse(SettingString)
        End Sub
        Friend Function GetToClient() As String
            Return Serialize()
        End Function
    End Structure

    Partial Structure AxisParmsType
        Friend Sub Parse(ByVal d As String)
            LoadFromString(d)
        End Sub
        Friend Sub AddFromClient(ByVal d As String)
            LoadFromString(d)
        End Sub
        Friend Function GetToClient() As String
            Return Serialize()
        End Function
    End Structure

    Partial Structure GridParmsType
        ''' <summary>
        ''' Off gives the grid of a horizontal axis (ApplyPreset 0), On that of a vertical one
        ''' (ApplyPreset 1); both leave the grid inactive.
        ''' </summary>
        Friend Sub SetActive(ByVal d As SwitchType)
            ApplyPreset(CInt(d))
        End Sub
    End Structure

    Partial Structure LineAddEndsType
        Friend Sub SetDefaults(ByVal AddThem As Integer)
            SetActive(AddThem)
        End Sub
        Friend Sub Init(ByVal AddThem As Integer)
            SetActive(AddThem)
        End Sub
        Friend Sub Initialize(ByVal AddThem As Integer)
            SetActive(AddThem)
        End Sub
        Friend Sub AddFromClient(ByVal LineStr As String)
            Deserialize(LineStr)
        End Sub
        Friend Function GetToClient() As String
            Return Serialize()
        End Function
    End Structure

    Partial Structure NumberFormatStructure
        ' After NumDecimals or another field changes, the callers rebuild the output format
        ' strings under these names.
        Friend Sub Configure(ByVal fcat As Integer)
            SetDefaults(fcat)
        End Sub
        Friend Sub AddFromClient(ByVal Pa As String)
            LoadFromText(Pa)
        End Sub
        Friend Sub BuildFormat()
            BuildFormatStrings()
        End Sub
        Friend Sub BuildFormatString()
            BuildFormatStrings()
        End Sub
        Friend Sub RefreshFormat()
            BuildFormatStrings()
        End Sub
        Friend Sub SetAutoDec()
            BuildFormatStrings()
        End Sub
        Friend Sub FixDecimals()
            BuildFormatStrings()
        End Sub
        Friend Sub SetNumberFormatCharacteristics()
            BuildFormatStrings()
        End Sub
        Friend Sub NFormat()
            BuildFormatStrings()
        End Sub
        Friend Sub ApplyCommas()
            BuildFormatStrings()
        End Sub
        Friend Sub ReassignDecimals()
            BuildFormatStrings()
        End Sub
        Friend Sub ReDimArrays()
            BuildFormatStrings()
        End Sub
        Friend Sub cc26299d367de8f47318c7730249d78f1()
            BuildFormatStrings()
        End Sub
    End Structure

    Partial Structure GroupQuantiles
        ' The probability plot's fit line reads the quartile points as PointA to PointF: the
        ' upper quartile (A, B), the lower quartile (C, D) and the median (E, F), each from the
        ' two ranks that GetIntegerBounds gives.
        Public ReadOnly Property PointA As Doubletype
            Get
                Return Right2
            End Get
        End Property
        Public ReadOnly Property PointB As Doubletype
            Get
                Return Height2
            End Get
        End Property
        Public ReadOnly Property PointC As Doubletype
            Get
                Return Top3
            End Get
        End Property
        Public ReadOnly Property PointD As Doubletype
            Get
                Return Width3
            End Get
        End Property
        Public ReadOnly Property PointE As Doubletype
            Get
                Return Left3
            End Get
        End Property
        Public ReadOnly Property PointF As Doubletype
            Get
                Return Bottom3
            End Get
        End Property
    End Structure

    Partial Structure LabelSubstitutesType
        ' The power plots set the placeholders' texts as T, T1, T2, X, Y, Z and G.
        Friend Sub Initialize()
            LoadLabels()
        End Sub
        Public Property T As String
            Get
                Return LabelT
            End Get
            Set(ByVal value As String)
                LabelT = value
            End Set
        End Property
        Public Property T1 As String
            Get
                Return TextLabel1
            End Get
            Set(ByVal value As String)
                TextLabel1 = value
            End Set
        End Property
        Public Property T2 As String
            Get
                Return TextLabel2
            End Get
            Set(ByVal value As String)
                TextLabel2 = value
            End Set
        End Property
        Public Property X As String
            Get
                Return LabelX
            End Get
            Set(ByVal value As String)
                LabelX = value
            End Set
        End Property
        Public Property Y As String
            Get
                Return LabelY
            End Get
            Set(ByVal value As String)
                LabelY = value
            End Set
        End Property
        Public Property Z As String
            Get
                Return LabelZ
            End Get
            Set(ByVal value As String)
                LabelZ = value
            End Set
        End Property
        Public Property G As String
            Get
                Return GroupLabel
            End Get
            Set(ByVal value As String)
                GroupLabel = value
            End Set
        End Property
    End Structure

    Partial Structure TextPieLineStructure
        Friend Sub InitPlainText9(ByVal Active As Integer, ByVal Text As String)
            InitializeLarge(Active, Text)
        End Sub
        Friend Sub ApplyLayoutPreset(ByVal LayType As Integer, ByVal ShowValue As Integer, ByVal Decimals As Integer, ByVal Rotation As Integer, ByVal HoriAlign As Integer, ByVal VertAlign As Integer, ByVal MarginAbove As Integer, ByVal MarginBelow As Integer)
            SetEntry(LayType, ShowValue, Decimals, Rotation, HoriAlign, VertAlign, MarginAbove, MarginBelow)
        End Sub
    End Structure

    Partial Structure SpInParmsType
        ' The curve fits read the groups' fits as CG and the plot's meta record as M.
        Public Property CG As RegressionModule.CFGroupType()
            Get
                Return CurveFitGroups
            End Get
            Set(ByVal value As RegressionModule.CFGroupType())
                CurveFitGroups = value
            End Set
        End Property
        Public Property M As PlotStructures.MRType
            Get
                Return MetaRecord
            End Get
            Set(ByVal value As PlotStructures.MRType)
                MetaRecord = value
            End Set
        End Property
    End Structure

    Partial Structure SymbolCatalog
        ' PageDimension keeps the symbols of the plain plots (Load, SaveSymbolSettings),
        ' ChartDimension those of the alternate images (LoadSettings, SaveDefaultSymbolSettings).
        Friend Sub Initialize()
            Load()
        End Sub
        Friend Sub SetDefaults()
            LoadSettings()
        End Sub
        Friend Sub StoreDefaults()
            SaveSymbolSettings()
        End Sub
        Friend Sub SaveDefaults()
            SaveDefaultSymbolSettings()
        End Sub
        Public ReadOnly Property MaxSymbolIndex As Integer
            Get
                Return Count
            End Get
        End Property
        Public Property Symbols As SymbolStructure()
            Get
                Return Symbols2
            End Get
            Set(ByVal value As SymbolStructure())
                Symbols2 = value
            End Set
        End Property
    End Structure

    Partial Structure Alignment
        ' TitleAlignment keeps the plain lines (Load, SaveBase), FooterAlignment the lines of the
        ' alternate style (LoadSettings, SaveStyled).
        Friend Sub Initialize()
            Load()
        End Sub
        Friend Sub SetDefaults()
            LoadSettings()
        End Sub
        Friend Sub SetAllLineFormat()
            SaveBase()
        End Sub
        Friend Sub SetAllSeriesLineFormat()
            SaveStyled()
        End Sub
        Public ReadOnly Property MaxLineIndex As Integer
            Get
                Return Count10
            End Get
        End Property
        Public Property Lines As LineStructure()
            Get
                Return Children
            End Get
            Set(ByVal value As LineStructure())
                Children = value
            End Set
        End Property
    End Structure

    Partial Structure FillList
        Friend Sub Initialize()
            Load()
        End Sub
        Friend Sub SwitchApplyFill()
            Save()
        End Sub
        Public ReadOnly Property LastGrpNum As Integer
            Get
                Return LastIndex
            End Get
        End Property
        Public Property FillGrpColl As FillStructure()
            Get
                Return Fills
            End Get
            Set(ByVal value As FillStructure())
                Fills = value
            End Set
        End Property
    End Structure

    Partial Structure FillGroupsStructure
        Friend Sub Assign(ByVal ColorR As Integer, ByVal ColorG As Integer)
            ApplyColors(ColorR, ColorG)
        End Sub
    End Structure

    Partial Structure BorderBoxPlotType
        Friend Sub Configure(ByVal orientation As Integer)
            InitializeDefaults(orientation)
        End Sub
        Friend Sub SetActive(ByVal orientation As Integer)
            InitializeDefaults(orientation)
        End Sub
    End Structure

    Partial Structure BorderDotPlotType
        Friend Sub Configure(ByVal VH As Integer)
            ApplyDefaults(VH)
        End Sub
        Friend Sub SetActive(ByVal VH As Integer)
            ApplyDefaults(VH)
        End Sub
    End Structure

    Partial Structure BorderDTraceType
        Friend Sub Configure(ByVal WhichCase As Integer)
            SetDefaults(WhichCase)
        End Sub
        Friend Sub SetActive(ByVal WhichCase As Integer)
            SetDefaults(WhichCase)
        End Sub
    End Structure

    Partial Structure BorderHistoType
        Friend Sub Configure(ByVal WhichCase As Integer)
            SetDefaults(WhichCase)
        End Sub
        Friend Sub SetActive(ByVal WhichCase As Integer)
            SetDefaults(WhichCase)
        End Sub
    End Structure

    Partial Structure GradientStructure
        Friend Sub SetColors(ByVal d As System.Drawing.Color, ByVal e As System.Drawing.Color)
            Initialize(d, e)
        End Sub
        Friend Sub SetColors(ByVal d As System.Drawing.Color, ByVal e As System.Drawing.Color, ByVal g As System.Drawing.Color)
            Initialize(d, e, g)
        End Sub
        Friend Sub Parse(ByVal SettingsText As String)
            LoadFromString(SettingsText)
        End Sub
    End Structure

    Partial Structure SymbolStructure
        Friend Sub ConfigureSymbol(ByVal ShapeNum As Integer, ByVal FillColor As System.Drawing.Color)
            SetDefaults(ShapeNum, FillColor)
        End Sub
        Friend Sub Parse(ByVal s As String)
            ParseSymbol(s)
        End Sub
        Friend Sub AddFromClient(ByVal s As String)
            ParseSymbol(s)
        End Sub
        Friend Function GetToClient() As String
            Return Serialize()
        End Function
    End Structure

    Partial Structure RefValsStructure
        Friend Sub Parse(ByVal IniString As String)
            Deserialize(IniString)
        End Sub
    End Structure

    Partial Structure DataLimitsType
        Friend Sub Parse(ByVal TempString As String)
            ParseLimits(TempString)
        End Sub
    End Structure

    Partial Structure KMAtRiskTableType
        Friend Sub Defaults(ByVal d As Boolean, ByVal group0 As Integer)
            InitializeAtRisk(d, group0)
        End Sub
    End Structure

    Partial Structure PenType
        ''' <summary>
        ''' Writes Version, Color, ColorX as ARGB, Pattern, PenStyle, Width and PenStyleExtra,
        ''' joined by the pen's separator; Deserialize reads them back in that order.
        ''' </summary>
        Friend Function Serialize() As String
            Dim Sp As String = GlobalSettings.LocalizedTextSixtyFour
            Dim S As String = Version.ToString
            S = S & Sp & Color.ToString
            S = S & Sp & ColorX.ToArgb().ToString
            S = S & Sp & Pattern.ToString
            S = S & Sp & PenStyle.ToString
            S = S & Sp & Width.ToString
            S = S & Sp & PenStyleExtra.ToString
            Return S
        End Function

        ''' <summary>
        ''' Reads what Serialize writes. A record too short to hold the seven fields gives a black,
        ''' solid pen one unit wide.
        ''' </summary>
        Friend Sub Deserialize(ByVal S As String)
            Dim parts() As String
            Dim count As Integer
            Dim i As Integer

            ReDim parts(0)
            count = SeriesModule.SplitByString(S, GlobalSettings.LocalizedTextSixtyFour, parts)
            If count < 7 Then
                Version = 0
                Color = System.Drawing.Color.Black.ToArgb()
                ColorX = System.Drawing.Color.Black
                Pattern = 0
                PenStyle = 0
                Width = 1
                PenStyleExtra = 0
            Else
                i = 0
                i += 1 : Version = CInt(NumberParser2.ParseNumericText(parts(i)))
                i += 1 : Color = CInt(NumberParser2.ParseNumericText(parts(i)))
                i += 1 : ColorX = System.Drawing.Color.FromArgb(CInt(NumberParser2.ParseNumericText(parts(i))))
                i += 1 : Pattern = CInt(NumberParser2.ParseNumericText(parts(i)))
                i += 1 : PenStyle = CInt(NumberParser2.ParseNumericText(parts(i)))
                i += 1 : Width = CInt(NumberParser2.ParseNumericText(parts(i)))
                i += 1 : PenStyleExtra = CInt(NumberParser2.ParseNumericText(parts(i)))
            End If
        End Sub

        Friend Sub ReadFromString(ByVal S As String)
            Deserialize(S)
        End Sub
        Friend Function WriteToString() As String
            Return Serialize()
        End Function
    End Structure

    Partial Structure PointBuffer
        ''' <summary>The dash pattern the pens take: the dash and gap lengths in Values.</summary>
        Public ReadOnly Property DashPat As Single()
            Get
                Return Values
            End Get
        End Property
    End Structure

    ''' <summary>The text that joins a group label and a text label in the legend; it starts empty.</summary>
    Friend Const DefaultCombiningText As String = ""

    Partial Structure TextLineStructure
        ''' <summary>The legend titles start as plain lines without text.</summary>
        Friend Sub InitPlainText8(ByVal n As Integer)
            InitPlainText8(n, "")
        End Sub
    End Structure

    Partial Structure RosePlotType
        ' The rose plot dialog starts a new plot (GetGrobData), writes it (GetDataString) and
        ' reads a stored one (GraphicsRead).
        Friend Sub GetGrobData()
            ApplyDefaults()
        End Sub
        Friend Function GetDataString() As String
            Return Serialize()
        End Function
        Friend Sub GraphicsRead(ByVal s As String)
            Parse(s)
        End Sub
    End Structure

    Partial Structure FillStructure
        ''' <summary>The one-colour form the violin plot's defaults call Initialize (Reset).</summary>
        Friend Sub Initialize(ByVal color1 As System.Drawing.Color)
            Reset(color1)
        End Sub
    End Structure

    ''' <summary>
    ''' The group a settings structure draws with: its current group Grp, kept within 0 to
    ''' NumGroups so the per-group arrays can be indexed with it.
    ''' </summary>
    Friend Function ClampGroupIndex(ByVal Grp As Integer, ByVal NumGroups As Integer) As Integer
        If Grp < 0 Then Return 0
        If Grp > NumGroups Then Return SpecialFunctions.Max(NumGroups, 0)
        Return Grp
    End Function

    Friend Function GetGroupIndex(ByVal Grp As Integer, ByVal NumGroups As Integer) As Integer
        Return ClampGroupIndex(Grp, NumGroups)
    End Function

End Module
End Namespace
