' Generates random grouped X/Y preview data and defines value-type structures for plot input,
' summary statistics and complete chart settings; every structure implements ICloneable.
' BAPlotType is the centre. ApplyPlotType resets it to defaults for one subtype, including the Ex
' group counts and ranges that BuildPlotInput later reads to size and fill its sample. Serialize
' writes the persisted settings as one delimited string, and LoadFromString reads them back
' strictly by position, so the two must list fields in the same order. PlotSubType is not stored,
' so it must be set before LoadFromString runs on text too short to parse.
Imports ZENDEZO.Enums

Namespace Reporting
''' <summary>
''' Members of a Module are shared, so BuildPlotInput and the nested structures are used without
''' ever creating an instance of PlotPresets.
''' </summary>
Module PlotPresets

    ''' <summary>
    ''' Fills plotInput with random preview data, using the group counts and ranges in limits that
    ''' ApplyPlotType sets. Only plotInput is changed here. limits is only read, even though it is
    ''' passed ByRef.
    ''' </summary>
    Public Sub BuildPlotInput(ByRef limits As DataLimitsType, ByRef plotInput As BAPlotInType)


        '***************************************************************************
        '  Get the data
        '***************************************************************************
        plotInput.SpInParms.NumGroups = limits.NumGroups
        ' For example, 6 groups of 5 points give NumRows 30.
        plotInput.SpInParms.NumRows = limits.NumGroups * limits.NumPointsPerGroup
        plotInput.SpInParms.Labels.LoadLabels()
        ' XYData gets NumRows + 1 slots. Rows are written to indexes 1 to NumRows, and index 0 is
        ' left at its default. When NumRows is 0, only index 0 exists and the loops below do
        ' nothing.
        plotInput.XYData = New PlotArrayType(plotInput.SpInParms.NumRows) {}



        ' Row is the 1-based write position in XYData. i1 and i2 hold the X and Y whole-number
        ' flags as Integers and are read once, before the loops.
        Dim Row As Integer, Row1 As Integer, X As Double, Y As Double, i1 As Integer, i2 As Integer
        Dim minX As Double, maxX As Double, minY As Double, maxY As Double
        ' The bounds are copied once into locals, so every group and every row draws from the same
        ' X range and the same Y range for the whole run.
        minX = limits.XMin
        maxX = limits.XMax
        minY = limits.YMin
        maxY = limits.YMax
        i1 = limits.XIntsOnly
        i2 = limits.YIntsOnly

        ' GroupName is also used from index 1 to NumGroups, and index 0 is not written.
        plotInput.SpInParms.GroupName = New String(limits.NumGroups) {}
        ' Row must start at 0 for the first increment to land on index 1. Starting it at 1 would
        ' skip XYData(1) and run past NumRows on the last point.
        Row = 0
        ' The loop bound comes from limits rather than SpInParms, but both hold the same NumGroups
        ' after the first assignment above. Each GroupName(i) is written once, before that group's
        ' points.
        For i = 1 To limits.NumGroups
            ' Each name is the same table text with the group number appended, so group 3 gets
            ' that text followed by 3.
            plotInput.SpInParms.GroupName(i) = StringTable.ReadString(62041) & i.ToString
            For j = 1 To limits.NumPointsPerGroup
                ' Row keeps counting across groups. With 5 points per group, group 2 starts at row
                ' 6 and group 6 ends at row 30.
                Row = (Row + 1)
                If j = 1 Then Row1 = Row
                ' In the 6-by-5 preview, rows 1 to 5 carry group 1 and rows 26 to 30 carry group
                ' 6. With one group of 110 points, every row carries group 1.
                plotInput.XYData(Row).Group = i
                ' A nonzero XIntsOnly or YIntsOnly turns into True through CBool, which asks
                ' GenerateRandomValue for whole numbers.
                plotInput.XYData(Row).X = PlotFormFactory.GenerateRandomValue(minX, maxX, CBool(i1))
                ' X and Y come from separate calls, each with its own bounds and flag, so asking
                ' for whole numbers on one axis does not affect the other.
                plotInput.XYData(Row).Y = PlotFormFactory.GenerateRandomValue(minY, maxY, CBool(i2))
                ' Every preview row gets F = 1 and W = 1.
                plotInput.XYData(Row).F = 1
                plotInput.XYData(Row).W = 1
                ' Each point's label is its row number, which runs from 1 to NumRows.
                plotInput.XYData(Row).Text = Row.ToString
            Next j
        Next i

        ' The preview uses Alpha 0.05 and NoInt 0.
        plotInput.SpInParms.Alpha = 0.05
        plotInput.SpInParms.NoInt = 0
    End Sub

    ''' <summary>
    ''' &lt;Serializable()&gt; marks the structure for runtime serialization, which succeeds only
    ''' when the type of every field can be serialized as well.
    ''' </summary>
    <Serializable()>
    Public Structure BAPlotInType : Implements ICloneable

        Public Version As Integer
        Public InString As String
        ''' <summary>
        ''' SpInParms carries the counts, group names, Alpha and NoInt that BuildPlotInput writes
        ''' alongside the rows.
        ''' </summary>
        Public SpInParms As SpInParmsType
        ''' <summary>
        ''' XYData is a 0-based array that BuildPlotInput fills from index 1 to NumRows.
        ''' </summary>
        Public XYData() As PlotArrayType

        ''' <summary>
        ''' Deep copy. SPL and each XYData row are cloned separately, so the copy shares no
        ''' row with the original. A Nothing XYData stays Nothing in the copy. An empty array has
        ''' upper bound -1, so the copy gets an empty array as well.
        ''' </summary>
        Friend Function Clone() As Object
            ' New leaves arrays as Nothing and numbers at 0, so a source XYData of Nothing is
            ' reproduced by simply not assigning Z.XYData.
            Dim Z As New BAPlotInType
            Dim i As Integer
            Dim UB As Integer


            Z.Version = Version
            Z.InString = InString
            ' SpInParms is copied through its own Clone and cast back. How deep that copy reaches
            ' is decided by SpInParmsType.Clone, not here.
            Z.SpInParms = CType(SpInParms.Clone, SpInParmsType)
            If Not (XYData Is Nothing) Then
                UB = XYData.GetUpperBound(0)
                ' ReDim gives the copy UB + 1 slots. Slot 0, which BuildPlotInput leaves unused,
                ' is allocated and cloned as well, so both arrays keep the same length.
                ReDim Z.XYData(UB)
                For i = 0 To UB
                    Z.XYData(i) = CType(XYData(i).Clone, PlotArrayType)
                Next i
            End If

            ' Returning the structure As Object boxes it, so callers must unbox with CType or
            ' DirectCast to get a BAPlotInType back.
            Return Z
        End Function
        ''' <summary>
        ''' This is the ICloneable entry point. It forwards to the Friend Clone, so both paths
        ''' return the same copy.
        ''' </summary>
        Private Function Clone1() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function
    End Structure

    <Serializable()>
    Public Structure BlandSummaryType : Implements ICloneable

        ''' <summary>
        ''' Every field is public and is set by whatever code fills the summary. No field is
        ''' computed inside this structure.
        ''' </summary>
        Public B As BAStatType
        Public Ba As BAStatType
        Public BC As BACIType
        Public BCa As BACIType
        Public Count As Integer
        Public DFE As Double
        Public GrandCount As Double
        Public GrandMean As Double
        Public H1 As Double
        Public Lambda As Double
        Public Lambdaa As Double
        Public LoA_Lower As BACIType
        Public LoA_Upper As BACIType
        Public LoAa_Lower As BACIType
        Public LoAa_Upper As BACIType

        Public MeanOfMeans As Double
        Public MSSI As Double
        Public MSSIa As Double
        Public MSSR As Double

        Public Mh As Double
        Public Nobs As Double
        Public SD As Double
        Public Sigma2_d As Double
        Public Sigma2_da As Double
        Public Sigma2_dI As Double
        Public Sigma2_dIa As Double
        Public Sigma2_dw As Double
        Public Sigma2_dwa As Double
        Public Sigma_d As Double
        Public Sigma_da As Double
        Public Sigma_dI As Double
        Public Sigma_dIa As Double
        Public Sigma_dw As Double
        Public Sigma_dwa As Double

        Public SSI As Double
        Public SSIa As Double
        Public SSR As Double

        Public Sum As Double
        Public Sum_mi As Double
        Public Sum_mi2 As Double
        Public Sum_miInv As Double
        Public TVar As Double
        Public Var As Double
        Public VarB As Double
        Public VarBa As Double

        Public Var_LoA As Double
        Public Var_LoAa As Double
        Public Var_Sigma2_d As Double
        Public Var_Sigma2_da As Double
        Public Var_Sigma_d As Double
        Public Var_Sigma_da As Double
        Public ZCIAlpha As Double
        Public ZMult As Double


        Friend Function Clone() As Object
            Dim Z As New BlandSummaryType


            B = CType(B.Clone, BAStatType)
            Ba = CType(Ba.Clone, BAStatType)
            BC = CType(BC.Clone, BACIType)
            BCa = CType(BCa.Clone, BACIType)
            Count = Count
            DFE = DFE
            GrandCount = GrandCount
            GrandMean = GrandMean
            Lambda = Lambda
            Lambdaa = Lambdaa
            LoA_Lower = CType(LoA_Lower.Clone, BACIType)
            LoA_Upper = CType(LoA_Upper.Clone, BACIType)
            LoAa_Lower = CType(LoAa_Lower.Clone, BACIType)
            LoAa_Upper = CType(LoAa_Upper.Clone, BACIType)
            MeanOfMeans = MeanOfMeans
            MSSI = MSSI
            MSSIa = MSSIa
            MSSR = MSSR

            Mh = Mh
            Nobs = Nobs
            SD = SD
            Sigma2_d = Sigma2_d
            Sigma2_da = Sigma2_da
            Sigma2_dI = Sigma2_dI
            Sigma2_dIa = Sigma2_dIa
            Sigma2_dw = Sigma2_dw
            Sigma2_dwa = Sigma2_dwa
            Sigma_d = Sigma_d
            Sigma_da = Sigma_da
            Sigma_dI = Sigma_dI
            Sigma_dIa = Sigma_dIa
            Sigma_dw = Sigma_dw
            Sigma_dwa = Sigma_dwa

            SSI = SSI
            SSIa = SSIa
            SSR = SSR

            Sum = Sum
            Sum_mi = Sum_mi
            Sum_mi2 = Sum_mi2
            Sum_miInv = Sum_miInv
            TVar = TVar
            Var = Var
            VarB = VarB
            VarBa = VarBa

            Var_LoA = Var_LoA
            Var_LoAa = Var_LoAa
            Var_Sigma2_d = Var_Sigma2_d
            Var_Sigma2_da = Var_Sigma2_da
            Var_Sigma_d = Var_Sigma_d
            Var_Sigma_da = Var_Sigma_da
            ZCIAlpha = ZCIAlpha
            ZMult = ZMult

            Return Me

        End Function
        Private Function Clone1() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function

    End Structure

    <Serializable()>
    Public Structure BlandAltmanType : Implements ICloneable
        ''' <summary>
        ''' Dim inside a Structure declares a Public field, so these members are exactly as
        ''' accessible as the Public fields of the other structures.
        ''' </summary>
        Dim Agr As AgreementType
        Dim Alpha As Double
        Dim AlphaAssumptions As Double 'old is_alphaAssumptions
        Dim AlphaStr As String
        Dim CIAlpha As Double
        Dim CILevel As Double
        Dim CLAlphaStr As String
        Dim Corr As Object
        Dim DecisionStr As String
        Dim Diff As MeanType
        Dim D As BlandSummaryType
        Dim Eq As EquivalenceType
        Dim Layout As Integer
        Dim LCL As Double
        Dim LoaCiType As Integer
        Dim M1 As MeanType
        Dim M2 As MeanType
        Dim MeanDiffType As Integer
        Dim NumPlots As Integer
        Dim NumPlots1 As Integer
        Dim NumRows As Integer
        Dim NumMeasurements As Integer
        Dim NumSubjects As Integer
        Dim NumVars1 As Integer
        Dim NumVars2 As Integer
        Dim SWilkValue As Double
        Dim SWilkProb As Double
        Dim VarName1 As String
        Dim VarName2 As String
        Dim WmfName() As String
        Dim WmfName1() As String
        Dim X As BlandSummaryType
        Dim Y As BlandSummaryType

        Friend Function Clone() As Object
            ' Z starts from New, so WmfName and WmfName1 stay Nothing in the copy whenever the
            ' source arrays are Nothing.
            Dim Z As New BlandAltmanType

            ' Agr is assigned directly, unlike Diff, Eq, M1 and M2, which go through Clone. How
            ' independent the copied Agr is depends on what AgreementType is.
            Z.Agr = Agr
            Z.Alpha = Alpha
            Z.AlphaAssumptions = AlphaAssumptions
            Z.AlphaStr = AlphaStr
            Z.CIAlpha = CIAlpha
            Z.CILevel = CILevel
            Z.CLAlphaStr = CLAlphaStr
            ' Corr is declared As Object, so the copy refers to the same instance as the original.
            Z.Corr = Corr
            ' D, X and Y all go through BlandSummaryType.Clone, so these three members hold
            ' whatever that method returns.
            Z.D = CType(D.Clone, BlandSummaryType)
            Z.DecisionStr = DecisionStr
            Z.Diff = CType(Diff.Clone, MeanType)
            Z.Eq = CType(Eq.Clone, EquivalenceType)
            Z.Layout = Layout
            Z.LCL = LCL
            Z.LoaCiType = LoaCiType
            Z.M1 = CType(M1.Clone, MeanType)
            Z.M2 = CType(M2.Clone, MeanType)
            Z.MeanDiffType = MeanDiffType
            Z.NumPlots = NumPlots
            Z.NumPlots1 = NumPlots1
            Z.NumRows = NumRows
            Z.NumMeasurements = NumMeasurements
            Z.NumSubjects = NumSubjects
            Z.NumVars1 = NumVars1
            Z.NumVars2 = NumVars2
            Z.SWilkValue = SWilkValue
            Z.SWilkProb = SWilkProb
            Z.VarName1 = VarName1
            Z.VarName2 = VarName2
            If Not (WmfName Is Nothing) Then
                ' Array.Clone gives the copy its own array. Strings are immutable, so sharing the
                ' elements between the two arrays is harmless.
                Z.WmfName = CType(WmfName.Clone, String())
            End If
            If Not (WmfName1 Is Nothing) Then
                Z.WmfName1 = CType(WmfName1.Clone, String())
            End If
            Z.X = CType(X.Clone, BlandSummaryType)
            Z.Y = CType(Y.Clone, BlandSummaryType)

            Return Z
        End Function
        Private Function Clone1() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function
    End Structure

    <Serializable()>
    Public Structure BlandMeasurementType : Implements ICloneable
        Dim mi As Integer
        Dim Mean As Double
        Dim Sum As Double
        Dim SSE As Double
        Dim SD As Double
        ''' <summary>
        ''' Every field is a value type, so assigning each one produces an independent copy.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            ' Z is not created with New, but every field is assigned before it is returned.
            Dim Z As BlandMeasurementType

            Z.mi = mi
            Z.Mean = Mean
            Z.Sum = Sum
            Z.SSE = SSE
            Z.SD = SD

            Return Z
        End Function
    End Structure

    <Serializable()>
    Public Structure BlandSubjectType : Implements ICloneable

        ''' <summary>
        ''' Grp, Row and SubjectNo are Integers, which Clone copies by value. X1, X2 and Diff are
        ''' arrays that may be Nothing, and Clone checks each one first.
        ''' </summary>
        Dim Grp As Integer
        Dim Row As Integer
        Dim SubjectNo As Integer
        Dim Subject As String
        Dim D As BlandMeasurementType
        Dim X As BlandMeasurementType
        Dim Y As BlandMeasurementType
        Dim X1() As Double
        Dim X2() As Double
        Dim Diff() As Double

        Friend Function Clone() As Object
            ' Z is declared without New. A structure local still starts with every field at its
            ' default, so an array skipped below because its source is Nothing stays Nothing in
            ' the copy.
            Dim Z As BlandSubjectType
            Dim UB As Integer


            If Not (Diff Is Nothing) Then
                ' Array.Clone copies the Double values themselves, since Double is a value type,
                ' so the two arrays are fully independent. Arrays that are Nothing stay Nothing.
                Z.Diff = CType(Diff.Clone, Double())
            End If
            If Not (X1 Is Nothing) Then
                Z.X1 = CType(X1.Clone, Double())
            End If
            If Not (X2 Is Nothing) Then
                Z.X2 = CType(X2.Clone, Double())
            End If
            ' D, X and Y go through BlandMeasurementType.Clone, which copies five value-type
            ' fields, so these nested copies share nothing with the original.
            Z.D = CType(D.Clone, BlandMeasurementType)
            Z.X = CType(X.Clone, BlandMeasurementType)
            Z.Y = CType(Y.Clone, BlandMeasurementType)

            Z.Grp = Grp
            Z.Row = Row
            Z.SubjectNo = SubjectNo
            Z.Subject = Subject

            Return Z

        End Function
        ''' <summary>
        ''' Private with Implements keeps this method out of the structure's own members. It is
        ''' reached only through an ICloneable reference, which boxes the value first, and it
        ''' forwards to the Friend Clone above.
        ''' </summary>
        Private Function Clone1() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function
    End Structure

    <Serializable()>
    Public Structure BACIType : Implements ICloneable
        ''' <summary>
        ''' One As clause types every name in the list, so all five fields are Double.
        ''' </summary>
        Public LCL, UCL, Value, SD, Z As Double

        ''' <summary>
        ''' This is a field-for-field copy of the five doubles.
        ''' </summary>
        Friend Function Clone() As Object
            ' The local is named Copy rather than Z because Z is already a field of this
            ' structure. Inside this method, Z means Me.Z.
            Dim Copy As New BACIType

            Copy.Value = Value
            Copy.LCL = LCL
            Copy.UCL = UCL
            Copy.SD = SD
            Copy.Z = Z
            Return Copy

        End Function
        Private Function Clone1() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function
    End Structure


    <Serializable()>
    Public Structure BAStatType : Implements ICloneable

        ''' <summary>
        ''' Seven H, L and U triples follow, numbered 1 to 7, and Clone copies them triple by triple
        ''' in the same order.
        ''' </summary>
        Public H1, L1, U1 As Double
        Public H2, L2, U2 As Double
        Public H3, L3, U3 As Double
        Public H4, L4, U4 As Double
        Public H5, L5, U5 As Double
        Public H6, L6, U6 As Double
        Public H7, L7, U7 As Double
        Public F As Double
        Public MSSI As Double
        Public MSSR As Double
        Public B As Double
        Public Nobs As Double
        Public n As Double
        Public S2dw As Double
        Public S2di As Double
        Public VB As Double
        Public Sum_miInv As Double
        Public Sum_mi2 As Double
        ''' <summary>
        ''' Za and Zb, like the two Chi2 pairs below, share one declaration and therefore one Double
        ''' type.
        ''' </summary>
        Public Za, Zb As Double
        Public Chi2n1a, Chi2n1a1 As Double
        Public Chi2Nna, Chi2Nna1 As Double

        ''' <summary>
        ''' All fields are doubles, so copying them one by one yields an independent value.
        ''' </summary>
        Friend Function Clone() As Object
            Dim Copy As New BAStatType

            Copy.H1 = H1
            Copy.L1 = L1
            Copy.U1 = U1
            Copy.H2 = H2
            Copy.L2 = L2
            Copy.U2 = U2
            Copy.H3 = H3
            Copy.L3 = L3
            Copy.U3 = U3
            Copy.H4 = H4
            Copy.L4 = L4
            Copy.U4 = U4
            Copy.H5 = H5
            Copy.L5 = L5
            Copy.U5 = U5
            Copy.H6 = H6
            Copy.L6 = L6
            Copy.U6 = U6
            Copy.H7 = H7
            Copy.L7 = L7
            Copy.U7 = U7
            Copy.F = F
            Copy.MSSI = MSSI
            Copy.MSSR = MSSR
            Copy.B = B
            Copy.Nobs = Nobs
            Copy.n = n
            Copy.S2dw = S2dw
            Copy.S2di = S2di
            Copy.VB = VB
            Copy.Sum_miInv = Sum_miInv
            Copy.Sum_mi2 = Sum_mi2
            Copy.Za = Za
            Copy.Zb = Zb
            Copy.Chi2n1a = Chi2n1a
            Copy.Chi2n1a1 = Chi2n1a1
            Copy.Chi2Nna = Chi2Nna
            Copy.Chi2Nna1 = Chi2Nna1

            Return Copy
        End Function
        Private Function Clone1() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function
    End Structure

    <Serializable()>
    Public Structure BAPlotType : Implements ICloneable

        '  Wmf stuff
        Public Version As Integer
        ''' <summary>
        ''' PlotRenderer3.ResetAxisParams(3, Axis) prepares Axis. ApplyPlotType, LoadFromString and
        ''' Serialize all address Axis(0) to Axis(3) directly.
        ''' </summary>
        Public Axis() As AxisParmsType
        Public BorderBoxHort As BorderBoxPlotType
        Public BorderBoxVert As BorderBoxPlotType
        Public BorderDotHort As BorderDotPlotType
        Public BorderDotVert As BorderDotPlotType
        Public BorderDTraceHort As BorderDTraceType
        Public BorderDTraceVert As BorderDTraceType
        Public BorderHistoHort As BorderHistoType
        Public BorderHistoVert As BorderHistoType
        Public BorderOrderHort() As Integer
        Public BorderOrderVert() As Integer
        Public CLInd As LineType
        Public CLIndFill As FillGroupsStructure
        Public CLMean As LineType
        Public CLMeanFill As FillGroupsStructure
        Public ConBand As LineType
        Public ConBandFill As FillGroupsStructure
        Public ConnLine As LineType
        Public ConnFill As FillGroupsStructure
        ''' <summary>
        ''' DataBar, DataLine and DataTick are each ReDim'd to indexes 0 to 3, and every method here
        ''' addresses them only by those fixed indexes.
        ''' </summary>
        Public DataBar() As BarType
        Public DataLine() As LineType
        Public DataTick() As TickmarkStructure
        ''' <summary>
        ''' Ex holds the preview group count, points per group, X and Y ranges and whole-number
        ''' flags. ApplyPlotType sets them, and Ex.Serialize saves them.
        ''' </summary>
        Public Ex As DataLimitsType
        Public ExtraSymbols As SymbolGroupsStructure
        Public ExtraLines() As ExtraLineStructure
        Public ExtraLineAddEnds() As LineAddEndsType
        ''' <summary>
        ''' GridLine1 and GridLine2 each hold indexes 0 and 1, and both slots are saved and restored
        ''' by fixed index.
        ''' </summary>
        Public GridLine1() As Line1Type
        Public GridLine2() As Line1Type
        ''' <summary>
        ''' Line is sized 0 to NumLines, but only indexes 1 to NumLines are configured, saved and
        ''' loaded.
        ''' </summary>
        Public Line() As ActiveLineStructure
        Public Line45 As Line1Type
        Public Line45Fill As FillStructure
        Public Line45FillActive As Integer
        Public Line45FillTransparency As Integer
        Public Line45FillDirection As Integer
        Public LinRegXY As LineType
        Public Labs As TitlesStructure
        Public Legend As LegendType
        Public Loess As LineType
        Public LoessFill As FillGroupsStructure
        Public MeanLineHort As LineType
        Public MeanLineVert As LineType
        Public MedSmooth As LineType
        Public MedSmoothFill As FillGroupsStructure
        Public Meta As MetaType
        Public MF As System.Drawing.Imaging.Metafile
        Public MFName As String
        Public NumExtraLines As Integer
        Public NoInt As Integer
        Public NumItems As Integer
        Public NumLines As Integer
        ''' <summary>
        ''' NumPaintListBoxOrder is an upper bound, not a count. PaintListBoxOrder always holds one
        ''' entry more than this value.
        ''' </summary>
        Public NumPaintListBoxOrder As Integer 'MNumItems
        Public NumSyms As Integer
        Public NumSymRefs As Integer
        Public OrthReg As LineType
        Public PaintListBoxOrder() As Integer
        ''' <summary>
        ''' PD holds the data-area size, margins, frame, fills and transparencies that the PD block
        ''' in ApplyPlotType sets.
        ''' </summary>
        Public PD As PlotDataType
        Public Poly As LineType
        Public PolyFill As FillGroupsStructure
        Public ProbEllipse As LineType
        Public ProbEllipseFill As FillGroupsStructure
        ''' <summary>
        ''' CombineGroups is stored last and is read back only when Version is 1 or higher.
        ''' </summary>
        Public CombineGroups As Integer 'in ver.0 of cWMF

        Public DiffLine As LineType
        Public LowerLine As LineType
        Public UpperLine As LineType
        Public DiffCILine As LineType
        Public LowerCILine As LineType
        Public UpperCILine As LineType
        Public LimitsFill As FillGroupsStructure
        Public DiffCIFill As FillGroupsStructure
        Public LowerCIFill As FillGroupsStructure
        Public UpperCIFill As FillGroupsStructure
        Public RegLine As LineType
        Public RegFill As FillGroupsStructure
        Public ResidLine As LineType
        Public RobRegM As LineType
        Public RobRegQ As LineType
        Public Spline As LineType
        Public SplineFill As FillGroupsStructure
        Public Sun As SunFlowerStructure
        Public Symbols As SymbolGroupsStructure
        Public DataLabel As TextLineStructure
        Public DataLabelPosition As Integer
        Public DataLabelOverrideColor As Integer
        Public DataLabelOverrideSize As Integer
        ''' <summary>
        ''' ApplyPlotType sets CurveFitFlag to 2 and Clone copies it, but it is not part of the
        ''' serialized text.
        ''' </summary>
        Public CurveFitFlag As Integer

        '   Non-wmf stuff
        Public Xfactor As Double 'Obsolete
        Public Yfactor As Double
        ''' <summary>
        ''' Alpha_In, AlphaFlag, NoInt_In and NoIntFlag are copied by Clone only. Neither
        ''' ApplyPlotType nor Serialize touches them.
        ''' </summary>
        Public Alpha_In As Double  'Obsolete
        Public AlphaFlag As Integer
        Public NoInt_In As Integer   'Obsolete
        Public NoIntFlag As Integer   'Obsolete

        ''' <summary>
        ''' PlotSubType is not written by Serialize. ApplyPlotType sets it, and LoadFromString's
        ''' fallback depends on it already holding the right subtype.
        ''' </summary>
        Public PlotSubType As _PlotSubType
        ''' <summary>
        ''' Clone copies GroupCount, but ApplyPlotType never sets it and it is not part of the
        ''' serialized text.
        ''' </summary>
        Public GroupCount() As Integer

        ''' <summary>
        ''' Deep copy. Each nested settings structure and each element of the structure arrays is
        ''' cloned on its own. Integer arrays are copied with Array.Clone. Arrays that are Nothing
        ''' stay Nothing in the copy.
        ''' </summary>
        Friend Function Clone() As Object
            ' New leaves every array Nothing, so each If block below allocates an array in the
            ' copy only when the source array exists.
            Dim Z As New BAPlotType
            Dim i As Integer
            Dim UB As Integer


            Z.Version = Version

            ' Structure arrays are rebuilt at the same upper bound and filled element by element
            ' through each element's Clone. A plain Array.Clone would duplicate the elements but
            ' share any arrays or objects nested inside them.
            If Not (Axis Is Nothing) Then
                UB = Axis.GetUpperBound(0)
                ReDim Z.Axis(UB)
                For i = 0 To UB
                    Z.Axis(i) = CType(Axis(i).Clone, AxisParmsType)
                Next i
            End If

            Z.BorderBoxHort = CType(BorderBoxHort.Clone, BorderBoxPlotType)
            Z.BorderBoxVert = CType(BorderBoxVert.Clone, BorderBoxPlotType)
            Z.BorderDotHort = CType(BorderDotHort.Clone, BorderDotPlotType)
            Z.BorderDotVert = CType(BorderDotVert.Clone, BorderDotPlotType)
            Z.BorderDTraceHort = CType(BorderDTraceHort.Clone, BorderDTraceType)
            Z.BorderDTraceVert = CType(BorderDTraceVert.Clone, BorderDTraceType)
            Z.BorderHistoHort = CType(BorderHistoHort.Clone, BorderHistoType)
            Z.BorderHistoVert = CType(BorderHistoVert.Clone, BorderHistoType)
            ' Integer arrays need only Array.Clone, because the elements are values and the new
            ' array shares nothing with the old one.
            If Not (BorderOrderHort Is Nothing) Then
                Z.BorderOrderHort = CType(BorderOrderHort.Clone, Integer())
            End If

            If Not (BorderOrderVert Is Nothing) Then
                Z.BorderOrderVert = CType(BorderOrderVert.Clone, Integer())
            End If
            Z.CLInd = CType(CLInd.Clone, LineType)
            Z.CLIndFill = CType(CLIndFill.Clone, FillGroupsStructure)
            Z.CLMean = CType(CLMean.Clone, LineType)
            Z.CLMeanFill = CType(CLMeanFill.Clone, FillGroupsStructure)
            Z.ConBand = CType(ConBand.Clone, LineType)
            Z.ConBandFill = CType(ConBandFill.Clone, FillGroupsStructure)
            Z.ConnLine = CType(ConnLine.Clone, LineType)
            Z.ConnFill = CType(ConnFill.Clone, FillGroupsStructure)
            If Not (DataBar Is Nothing) Then
                UB = DataBar.GetUpperBound(0)
                ReDim Z.DataBar(UB)
                For i = 0 To UB
                    Z.DataBar(i) = CType(DataBar(i).Clone, BarType)
                Next i
            End If

            If Not (DataLine Is Nothing) Then
                UB = DataLine.GetUpperBound(0)
                ReDim Z.DataLine(UB)
                For i = 0 To UB
                    Z.DataLine(i) = CType(DataLine(i).Clone, LineType)
                Next i
            End If

            If Not (DataTick Is Nothing) Then
                UB = DataTick.GetUpperBound(0)
                ReDim Z.DataTick(UB)
                For i = 0 To UB
                    Z.DataTick(i) = CType(DataTick(i).Clone, TickmarkStructure)
                Next i
            End If

            Z.Ex = CType(Ex.Clone, DataLimitsType)
            Z.ExtraSymbols = CType(ExtraSymbols.Clone, SymbolGroupsStructure)


            If Not (ExtraLines Is Nothing) Then
                UB = ExtraLines.GetUpperBound(0)
                ReDim Z.ExtraLines(UB)
                For i = 0 To UB
                    Z.ExtraLines(i) = CType(ExtraLines(i).Clone, ExtraLineStructure)
                Next i
            End If
            If Not (ExtraLineAddEnds Is Nothing) Then
                UB = ExtraLineAddEnds.GetUpperBound(0)
                ReDim Z.ExtraLineAddEnds(UB)
                For i = 0 To UB
                    Z.ExtraLineAddEnds(i) = CType(ExtraLineAddEnds(i).Clone, LineAddEndsType)
                Next i
            End If

            If Not (GridLine1 Is Nothing) Then
                UB = GridLine1.GetUpperBound(0)
                ReDim Z.GridLine1(UB)
                For i = 0 To UB
                    Z.GridLine1(i) = CType(GridLine1(i).Clone, Line1Type)
                Next i
            End If

            If Not (GridLine2 Is Nothing) Then
                UB = GridLine2.GetUpperBound(0)
                ReDim Z.GridLine2(UB)
                For i = 0 To UB
                    Z.GridLine2(i) = CType(GridLine2(i).Clone, Line1Type)
                Next i
            End If

            If Not (Line Is Nothing) Then
                UB = Line.GetUpperBound(0)
                ReDim Z.Line(UB)
                For i = 0 To UB
                    Z.Line(i) = CType(Line(i).Clone, ActiveLineStructure)
                Next i
            End If

            ' Line45 and Line45Fill are cloned, while the three Line45Fill integers next to them
            ' are plain value copies.
            Z.Line45 = CType(Line45.Clone, Line1Type)
            Z.Line45Fill = CType(Line45Fill.Clone, FillStructure)
            Z.Line45FillActive = Line45FillActive
            Z.Line45FillTransparency = Line45FillTransparency
            Z.Line45FillDirection = Line45FillDirection

            Z.LinRegXY = CType(LinRegXY.Clone, LineType)
            Z.Labs = CType(Labs.Clone, TitlesStructure)
            Z.Legend = CType(Legend.Clone, LegendType)
            Z.Loess = CType(Loess.Clone, LineType)
            Z.LoessFill = CType(LoessFill.Clone, FillGroupsStructure)
            Z.MeanLineHort = CType(MeanLineHort.Clone, LineType)
            Z.MeanLineVert = CType(MeanLineVert.Clone, LineType)
            Z.MedSmooth = CType(MedSmooth.Clone, LineType)
            Z.MedSmoothFill = CType(MedSmoothFill.Clone, FillGroupsStructure)
            Z.Meta = CType(Meta.Clone, MetaType)
            ' MF is a Metafile, which is a reference type. The copy and the original point to the
            ' same object, so disposing it through one affects the other.
            Z.MF = MF

            Z.MFName = MFName
            Z.NumExtraLines = NumExtraLines
            Z.NoInt = NoInt
            Z.NumItems = NumItems
            Z.NumLines = NumLines
            Z.NumPaintListBoxOrder = NumPaintListBoxOrder
            Z.NumSyms = NumSyms
            Z.NumSymRefs = NumSymRefs
            Z.OrthReg = CType(OrthReg.Clone, LineType)
            If Not (PaintListBoxOrder Is Nothing) Then
                Z.PaintListBoxOrder = CType(PaintListBoxOrder.Clone, Integer())
            End If
            Z.PD = CType(PD.Clone, PlotDataType)
            Z.Poly = CType(Poly.Clone, LineType)
            Z.PolyFill = CType(PolyFill.Clone, FillGroupsStructure)
            Z.ProbEllipse = CType(ProbEllipse.Clone, LineType)
            Z.ProbEllipseFill = CType(ProbEllipseFill.Clone, FillGroupsStructure)

            Z.DiffLine = CType(DiffLine.Clone, LineType)
            Z.LowerLine = CType(LowerLine.Clone, LineType)
            Z.UpperLine = CType(UpperLine.Clone, LineType)
            Z.DiffCILine = CType(DiffCILine.Clone, LineType)
            Z.LowerCILine = CType(LowerCILine.Clone, LineType)
            Z.UpperCILine = CType(UpperCILine.Clone, LineType)
            Z.LimitsFill = CType(LimitsFill.Clone, FillGroupsStructure)
            Z.DiffCIFill = CType(DiffCIFill.Clone, FillGroupsStructure)
            Z.LowerCIFill = CType(LowerCIFill.Clone, FillGroupsStructure)
            Z.UpperCIFill = CType(UpperCIFill.Clone, FillGroupsStructure)
            Z.RegLine = CType(RegLine.Clone, LineType)
            Z.RegFill = CType(RegFill.Clone, FillGroupsStructure)
            Z.ResidLine = CType(ResidLine.Clone, LineType)
            Z.RobRegM = CType(RobRegM.Clone, LineType)
            Z.RobRegQ = CType(RobRegQ.Clone, LineType)
            Z.Spline = CType(Spline.Clone, LineType)
            Z.SplineFill = CType(SplineFill.Clone, FillGroupsStructure)
            Z.Sun = CType(Sun.Clone, SunFlowerStructure)
            Z.Symbols = CType(Symbols.Clone, SymbolGroupsStructure)
            Z.DataLabel = CType(DataLabel.Clone, TextLineStructure)
            Z.DataLabelPosition = DataLabelPosition
            Z.DataLabelOverrideColor = DataLabelOverrideColor
            Z.DataLabelOverrideSize = DataLabelOverrideSize
            ' CombineGroups and CurveFitFlag appear here out of declaration order. Clone's order
            ' does not matter, because each field is assigned independently of the others.
            Z.CombineGroups = CombineGroups
            Z.CurveFitFlag = CurveFitFlag

            Z.Xfactor = Xfactor
            Z.Yfactor = Yfactor
            Z.Alpha_In = Alpha_In
            Z.AlphaFlag = AlphaFlag
            Z.NoInt_In = NoInt_In
            Z.NoIntFlag = NoIntFlag

            ' PlotSubType is an enum value and is copied directly. A clone therefore keeps the
            ' subtype that LoadFromString's fallback relies on.
            Z.PlotSubType = PlotSubType
            If Not (GroupCount Is Nothing) Then
                Z.GroupCount = CType(GroupCount.Clone, Integer())
            End If

            Return Z
        End Function
        Private Function Clone1() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function

        ''' <summary>
        ''' Resets every setting to the factory defaults for one chart subtype. subTypeId is stored
        ''' in PlotSubType first, because the axis scale choices further down switch on PlotSubType,
        ''' not on subTypeId. The many Select Case blocks all key on the same subtype numbers.
        ''' Subtypes 0, 24 and 36 share most of the group-oriented defaults.
        ''' </summary>
        Friend Sub ApplyPlotType(ByVal subTypeId As Integer, ByVal agreement As AgreementType)
            Dim fill As FillStructure
            Dim RefX As RefStructure
            Dim i As Integer

            ' Version 1 marks the layout that ends with CombineGroups, the same layout Serialize
            ' writes.
            Version = 1
            PlotSubType = CType(subTypeId, _PlotSubType)
            ' CurveFitFlag is set only here and is not saved, so after LoadFromString it still
            ' holds whatever this method or an earlier assignment left.
            CurveFitFlag = 2
            ' ResetAxisParams receives 3 and the Axis array. Every later block writes Axis(0) to
            ' Axis(3), so the array must contain those four entries after this call.
            PlotRenderer3.ResetAxisParams(3, Axis)

            ' Each of the two grid-line arrays gets slots 0 and 1, and every slot is configured
            ' further down.
            ReDim GridLine1(1)
            ReDim GridLine2(1)
            ' Legend, Labs, PD and Meta prepare their internal state here, before the blocks below
            ' write into members such as Labs.Title1(2), PD.Margin and Meta.iExtend.
            Legend.InitializeMargins()
            Labs.Initialize()
            PD.AllocateArrays()
            ' Each array gets four slots, 0 to 3, because the DataBar, DataLine and DataTick
            ' blocks below configure them by those fixed indexes.
            ReDim DataBar(3)
            ReDim DataLine(3)
            ReDim DataTick(3)
            Meta.AllocateArrays()

            Ex.Version = 0
            Select Case subTypeId
                ' Subtypes 0 and 36 preview as 6 groups of 5 points, which is 30 rows. Every other
                ' subtype previews as one group of 110 points. BuildPlotInput sizes its random
                ' sample from these counts.
                Case 0, 36
                    Ex.NumGroups = 6
                    Ex.NumPointsPerGroup = 5
                Case Else
                    Ex.NumGroups = 1
                    Ex.NumPointsPerGroup = 110
            End Select
            ' Preview ranges are X from 0 to 100 and Y from -100 to 100. Both are continuous,
            ' since the IntsOnly flags are 0.
            Ex.XMin = 0
            Ex.XMax = 100
            Ex.XIntsOnly = 0
            Ex.YMin = -100
            Ex.YMax = 100
            Ex.YIntsOnly = 0

            ' Line45 is configured but starts inactive, and its fill is off. These values take
            ' effect only once Active and Line45FillActive are set to 1.
            Line45.Active = 0
            Line45.Txt = ""
            Line45.Line.Configure(_ObjectNumType.One,
                                  _LineDirection.Diagonal,
                                  1,
                                  Color.Black)
            Line45.LineAddEnds.SetActive(1)
            Line45FillActive = 0
            Line45FillDirection = 3
            Line45FillTransparency = 80
            Line45Fill.Reset(Color.Blue)
            Dim Z As Integer
            Z = 0
            ' There are 59 paint-order slots, indexes 0 to 58, in identity order. Serialize writes
            ' all of them, so changing this count changes the number of saved fields.
            NumPaintListBoxOrder = 58
            ReDim PaintListBoxOrder(NumPaintListBoxOrder)
            For i = 0 To NumPaintListBoxOrder
                PaintListBoxOrder(i) = i
            Next i

            ' ExtraLines and ExtraLineAddEnds get indexes 0 to 1000. They are not part of the
            ' serialized text, and LoadFromString does not touch them.
            ReDim ExtraLines(1000)
            ReDim ExtraLineAddEnds(1000)

            ' The data area is 500 by 500. Both fills are white and shown, while the frame is
            ' configured but hidden with ShowBackgroundFrame 0.
            With PD
                .DataWidth = 500
                .DataHeight = 500
                .BackgroundFrame.Configure(_ObjectNumType.One,
                                           _LineDirection.Diagonal,
                                           4,
                                           Color.Black)
                .BackgroundFrameAddEnds.SetActive(0)
                .BackgroundFill.Reset(Color.White)
                .InteriorFill.Reset(Color.White)
                .BackgroundTransparency = 0
                .InteriorTransparency = 0
                .ShowBackgroundFill = 1
                .ShowBackgroundFrame = 0
                .ShowInteriorFill = 1
            End With

            Select Case subTypeId
                Case 1
                    ' Case 1 passes the same arguments as Case Else, so subtype 1 gets the same
                    ' symbols as every other subtype outside 0, 24 and 36.
                    Symbols.Reset(1,
                                  _ObjectNumType.Group,
                                  Z,
                                  0,
                                  Color.White,
                                  100,
                                  1,
                                  140,
                                  80)
                ' Subtypes 0, 24 and 36 use the format source Multiple, so each group can have its
                ' own symbol format. The other branches pass Z, which is 0 at this point.
                Case 0, 24, 36
                    Symbols.Reset(1,
                                  _ObjectNumType.Group,
                                  _ObjectFormatSource.Multiple,
                                  0,
                                  Color.White,
                                  100,
                                  1,
                                  140,
                                  80)
                Case Else
                    Symbols.Reset(1,
                                  _ObjectNumType.Group,
                                  Z,
                                  0,
                                  Color.White,
                                  100,
                                  1,
                                  140,
                                  80)
            End Select
            ' ExtraSymbols differs from Symbols in three arguments: object type One, a fourth
            ' argument of 1 and the colour red.
            ExtraSymbols.Reset(1,
                               _ObjectNumType.One,
                               Z,
                               1,
                               Color.Red,
                               100,
                               1,
                               140,
                               80)
            ' NumSyms sizes Legend.GroupOrder and Legend.GroupLabels in the legend block below, so
            ' it has to be set before that block runs.
            NumSyms = GlobalSettings.DefaultStartIndex

            Symbols.ShowSymbols = 1

            ' DataLabel starts inactive, with empty plain text, position 4 and layout preset 14.
            ' Both override values are 0.
            DataLabel.Active = 0
            DataLabelPosition = 4
            DataLabel.InitPlainText8(0,
                                     "")
            ' Margin 1 gets 30, and margins 0, 2 and 3 get 12. Each assignment touches a different
            ' index, so their order does not matter.
            PD.Margin(2) = 12
            PD.Margin(3) = 12
            PD.Margin(0) = 12
            PD.Margin(1) = 30

            DataLabel.ApplyLayoutPreset(14)
            DataLabelOverrideColor = 0
            DataLabelOverrideSize = 0
            Labs.Title1(2).InitNormalText11(1,
                                            StringTable.ReadString(564964))
            Labs.Title1(2).ApplyLayoutPreset(2)
            Labs.Title2(2).InitNormalText11(1,
                                            StringTable.ReadString(230843))
            Labs.Title2(2).ApplyLayoutPreset(2)
            ' The font size is set after ApplyLayoutPreset(2), so the value 9 stands even if the
            ' preset sets a size of its own.
            Labs.Title2(2).Font.Size = 9

            ' ApplyDefaultTitles runs after both titles above are written, so anything it writes
            ' to Labs replaces what was set before it.
            LabelSetup.ApplyDefaultTitles(Labs)

            'LEGEND

            With Legend
                .Active = 1
                .ActiveOnlyIfMultiGroups = 1
                .NumColumns = 0
                .EntryDirection = 0
                .NumEntryOrder = 3
                ' EntryOrder gets NumEntryOrder + 1 = 4 entries, in identity order.
                ReDim .EntryOrder(.NumEntryOrder)
                For i = 0 To .NumEntryOrder
                    .EntryOrder(i) = i
                Next
                .Fill.Reset(Color.White)
                .Frame.Configure(_ObjectNumType.One,
                                 _LineDirection.Diagonal,
                                 1,
                                 Color.Black)
                .FrameAddEnds.SetActive(0)
                ' Subtypes 0, 36 and 24 get the same caption text. Every other subtype gets an
                ' empty legend caption.
                Select Case subTypeId
                    Case 0, 36
                        .Label.InitNormalText10(1,
                                                StringTable.ReadString(564978))
                    Case 24
                        .Label.InitNormalText10(1,
                                                StringTable.ReadString(564978))
                    Case Else
                        .Label.InitNormalText10(1,
                                                "")
                End Select
                .Label.ApplyLayoutPreset(5)
                .Label2.InitNormalText10(0,
                                         StringTable.ReadString(25166))
                .Label2.ApplyLayoutPreset(5)
                .ShiftH = 0
                .ShiftV = 0
                .Width = 200
                .Height = 200
                .Inside = 0
                .ShowFill = 0
                .ShowFrame = 0
                .ShowGroups = 1
                .MarginInsideBetweenColumns = 10
                .MarginInsideBetweenSymText = 7
                ' All four inner margins get 10 and all four outer margins get 20, so the order of
                ' the indexes in these lines does not matter.
                .MarginInside(3) = 10
                .MarginInside(0) = 10
                .MarginInside(1) = 10
                .MarginInside(2) = 10
                .Margin(3) = 20
                .Margin(0) = 20
                .Margin(1) = 20
                .Margin(2) = 20
                .SpacingAfter = 0
                .SpacingBefore = 5
                .Order = 0
                .Position = 10
                .Inside = 0
                .Transparency = 0
                .GLabColorSource = 0

                ' GroupOrder is filled from 1 to NumSyms, and index 0 keeps its default.
                ReDim .GroupOrder(NumSyms)

                ' NumSyms equals GlobalSettings.DefaultStartIndex here, so this loop fills indexes
                ' 1 to that value. If the value is 0, the loop does nothing and only index 0
                ' exists.
                For i = 1 To NumSyms
                    .GroupOrder(i) = i
                Next

                ' GroupLabels runs from 0 to NumGLab inclusive, which is one entry more than
                ' NumSyms.
                .NumGLab = NumSyms
                ReDim .GroupLabels(.NumGLab)
                ' Inside With Legend, Legend.NumGLab and .NumGLab name the same member, so the
                ' bound is the NumGLab set just above.
                For i = 0 To Legend.NumGLab
                    ' The first argument is 1 here and 2, 3 and 4 in the three loops below, one
                    ' value for each array: group, text, value and symbol labels.
                    PlotRenderer3.ConfigureLegendGroup(1,
                                                       i,
                                                       .GroupLabels(i))
                Next

                .GLabUseActualSymSize = 1
                .VertSpacingType = 1
                .GLabSymDisplayType = 0

                .TLabColorSource = 0
                .TLabWidthSource = 0
                ' There are 24 text labels, indexes 0 to 23. Captions are assigned further down
                ' only to labels 1 to 23, so label 0 keeps what ConfigureLegendGroup gave it.
                .NumTLab = 23
                ReDim .TextLabels(.NumTLab)
                For i = 0 To .NumTLab
                    PlotRenderer3.ConfigureLegendGroup(2,
                                                       i,
                                                       .TextLabels(i))
                    With .TextLabels(i)
                        ' For subtypes 0, 24 and 36, labels 0 to 17 are shown and labels 18 to 23
                        ' are hidden. Every other subtype shows all 24 labels.
                        If subTypeId = 0 Or subTypeId = 36 Then
                            If (i <= 17) Then
                                .Show = 1
                            Else
                                .Show = 0
                            End If
                        ElseIf subTypeId = 24 Then
                            If (i <= 17) Then
                                .Show = 1
                            Else
                                .Show = 0
                            End If
                        Else
                            .Show = 1
                        End If
                    End With
                Next
                ' NumVLab and NumSLab are both 1, so the value labels and the symbol labels each
                ' get two entries, indexes 0 and 1.
                .VLabColorSource = 0
                .VLabWidthSource = 0
                .NumVLab = 1
                ReDim .ValueLabels2(.NumVLab)
                For i = 0 To .NumVLab
                    PlotRenderer3.ConfigureLegendGroup(3,
                                                       i,
                                                       .ValueLabels2(i))
                Next
                .SLabColorSource = 0
                .SLabUseActualSymSize = 1
                .SLabDisplayAsSquares = 0
                .NumSLab = 1
                ReDim .SymbolLabels(.NumSLab)
                For i = 0 To .NumSLab
                    PlotRenderer3.ConfigureLegendGroup(4,
                                                       i,
                                                       .SymbolLabels(i))
                Next
                ' These captions are written after the loop, so they replace whatever text
                ' ConfigureLegendGroup put into labels 1 to 23.
                .TextLabels(1).TxT.Text = StringTable.ReadString(567474)
                .TextLabels(2).TxT.Text = StringTable.ReadString(14010)
                .TextLabels(3).TxT.Text = StringTable.ReadString(567495)
                .TextLabels(4).TxT.Text = StringTable.ReadString(567514)
                .TextLabels(5).TxT.Text = StringTable.ReadString(12794)
                .TextLabels(6).TxT.Text = StringTable.ReadString(11812)
                .TextLabels(7).TxT.Text = StringTable.ReadString(159965)
                .TextLabels(8).TxT.Text = StringTable.ReadString(10785)
                .TextLabels(9).TxT.Text = StringTable.ReadString(108328)
                .TextLabels(10).TxT.Text = StringTable.ReadString(159986)
                .TextLabels(11).TxT.Text = StringTable.ReadString(160005)
                .TextLabels(12).TxT.Text = StringTable.ReadString(159919)
                .TextLabels(13).TxT.Text = StringTable.ReadString(567533)
                .TextLabels(14).TxT.Text = StringTable.ReadString(58550)
                .TextLabels(15).TxT.Text = StringTable.ReadString(58569)
                .TextLabels(16).TxT.Text = StringTable.ReadString(58594)
                .TextLabels(17).TxT.Text = StringTable.ReadString(58613)
                ' Labels 18 to 23 get captions even for subtypes 0, 24 and 36, which hide them.
                ' Switching Show on later reveals text that is already in place.
                .TextLabels(18).TxT.Text = StringTable.ReadString(63401)
                .TextLabels(19).TxT.Text = StringTable.ReadString(567735)
                .TextLabels(20).TxT.Text = StringTable.ReadString(567772)
                .TextLabels(21).TxT.Text = StringTable.ReadString(567809)
                .TextLabels(22).TxT.Text = StringTable.ReadString(567834)
                .TextLabels(23).TxT.Text = StringTable.ReadString(567863)
            End With

            'DATA LINES
            NumLines = 1
            ' Line has indexes 0 to NumLines, but only 1 to NumLines are configured here and saved
            ' by Serialize.
            ReDim Line(NumLines)
            ' With NumLines 1 this loop runs once and configures Line(1) in red with empty
            ' strings.
            For i = 1 To NumLines
                Line(i).Configure(0,
                                  1,
                                  2,
                                  0,
                                  0,
                                  1,
                                  1,
                                  Color.Red,
                                  "",
                                  "",
                                  "",
                                  "")
            Next i

            'DATA BARS

            Axis(0).DataBar.Active = 0
            ' Each axis carries its own DataBar member, separate from the DataBar array set
            ' further down. The bars of all four axes start inactive.
            Axis(1).DataBar.Active = 0
            Axis(2).DataBar.Active = 0
            Axis(3).DataBar.Active = 0

            'DATA LINES
            With DataLine(0)
                ' All four data lines start inactive. DataLine 0 and 1 pass 0 as the third
                ' Configure argument, and DataLine 2 and 3 pass 1.
                .Active = 0
                .Line.Configure(_ObjectNumType.Group,
                                _ObjectFormatSource.Group,
                                0,
                                0,
                                0,
                                1,
                                1,
                                Color.Black)
                .LineAddEnds.SetActive(0)
            End With
            With DataLine(1)
                .Active = 0
                .Line.Configure(_ObjectNumType.Group,
                                _ObjectFormatSource.Group,
                                0,
                                0,
                                0,
                                1,
                                1,
                                Color.Black)
                .LineAddEnds.SetActive(0)
            End With
            With DataLine(2)
                .Active = 0
                .Line.Configure(_ObjectNumType.Group,
                                _ObjectFormatSource.Group,
                                1,
                                0,
                                0,
                                1,
                                1,
                                Color.Black)
                .LineAddEnds.SetActive(0)
            End With
            With DataLine(3)
                .Active = 0
                .Line.Configure(_ObjectNumType.Group,
                                _ObjectFormatSource.Group,
                                1,
                                0,
                                0,
                                1,
                                1,
                                Color.Black)
                .LineAddEnds.SetActive(0)
            End With
            Dim BackColor As Color
            BackColor = Color.Black
            ' i is reused from here on to carry black as an ARGB integer for the second DataBar
            ' argument. No loop may reuse i before the last DataBar call below.
            i = BackColor.ToArgb

            ' One fill variable is reset before each bar, giving blue, red, green and yellow for
            ' bars 0 to 3. Every Reset must come before the SetValues call that follows it.
            fill.Reset(Color.Blue)
            ' All four bars share every argument except the fill, whose colour comes from the
            ' Reset just above each call.
            DataBar(0).SetValues(0,
                                 i,
                                 0,
                                 2,
                                 1,
                                 fill,
                                 0,
                                 2,
                                 10)
            fill.Reset(Color.Red)
            DataBar(1).SetValues(0,
                                 i,
                                 0,
                                 2,
                                 1,
                                 fill,
                                 0,
                                 2,
                                 10)
            fill.Reset(Color.Green)
            DataBar(2).SetValues(0,
                                 i,
                                 0,
                                 2,
                                 1,
                                 fill,
                                 0,
                                 2,
                                 10)
            fill.Reset(Color.Yellow)
            DataBar(3).SetValues(0,
                                 i,
                                 0,
                                 2,
                                 1,
                                 fill,
                                 0,
                                 2,
                                 10)
            'GRID LINES
            With GridLine1(1)
                ' GridLine1(1) is the only grid line active by default, and the only one given a
                ' caption.
                .Active = 1
                .Txt = StringTable.ReadString(5922)
                ' GridLine1(1) uses the eight-argument Configure with SingleBase and purple. The
                ' other three grid lines use the four-argument form with a line direction.
                .Line.Configure(_ObjectNumType.One,
                                _ObjectFormatSource.SingleBase,
                                0,
                                0,
                                0,
                                2,
                                1,
                                Color.Purple)
                .LineAddEnds.SetActive(1)
            End With
            With GridLine2(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One,
                                _LineDirection.Horizontal,
                                1,
                                Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With
            With GridLine1(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One,
                                _LineDirection.Vertical,
                                1,
                                Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With

            With GridLine2(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One,
                                _LineDirection.Vertical,
                                1,
                                Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With
            ' NoInt and CombineGroups both start at 0. CombineGroups is the trailing field that
            ' Serialize always writes.
            NoInt = 0
            CombineGroups = 0

            ' The difference line and the lower and upper lines start active. The three
            ' confidence-interval lines start inactive.
            DiffLine.Active = 1
            DiffLine.Line.Configure(_ObjectNumType.Group,
                                    _ObjectFormatSource.SingleBase,
                                    0,
                                    0,
                                    0,
                                    1,
                                    2,
                                    Color.Red)
            DiffLine.LineAddEnds.SetActive(0)
            DiffLine.Option1 = 0
            LowerLine.Active = 1
            LowerLine.Line.Configure(_ObjectNumType.Group,
                                     _ObjectFormatSource.SingleBase,
                                     0,
                                     0,
                                     0,
                                     1,
                                     2,
                                     Color.Blue)
            LowerLine.LineAddEnds.SetActive(0)
            LowerLine.Option1 = 0
            UpperLine.Active = 1
            UpperLine.Line.Configure(_ObjectNumType.Group,
                                     _ObjectFormatSource.SingleBase,
                                     0,
                                     0,
                                     0,
                                     1,
                                     2,
                                     Color.Blue)
            UpperLine.LineAddEnds.SetActive(0)
            UpperLine.Option1 = 0
            DiffCILine.Active = 0
            DiffCILine.Line.Configure(_ObjectNumType.Group,
                                      _ObjectFormatSource.SingleBase,
                                      0,
                                      0,
                                      0,
                                      1,
                                      1,
                                      Color.Blue)
            DiffCILine.LineAddEnds.SetActive(0)
            DiffCILine.Option1 = 0
            LowerCILine.Active = 0
            LowerCILine.Line.Configure(_ObjectNumType.Group,
                                       _ObjectFormatSource.SingleBase,
                                       0,
                                       0,
                                       0,
                                       1,
                                       1,
                                       Color.Blue)
            LowerCILine.LineAddEnds.SetActive(0)
            LowerCILine.Option1 = 0
            UpperCILine.Active = 0
            UpperCILine.Line.Configure(_ObjectNumType.Group,
                                       _ObjectFormatSource.SingleBase,
                                       0,
                                       0,
                                       0,
                                       1,
                                       1,
                                       Color.Blue)
            UpperCILine.LineAddEnds.SetActive(0)
            UpperCILine.Option1 = 0
            ' From here through ProbEllipse, the fitted and interval lines all start inactive and
            ' black, with object type Group, format source Group and a third Configure argument of
            ' 2.
            RegLine.Active = 0
            RegLine.Line.Configure(_ObjectNumType.Group,
                                   _ObjectFormatSource.Group,
                                   2,
                                   0,
                                   0,
                                   1,
                                   1,
                                   Color.Black)
            RegLine.LineAddEnds.SetActive(0)
            RegLine.Option1 = 0
            RobRegM.Active = 0
            RobRegM.Line.Configure(_ObjectNumType.Group,
                                   _ObjectFormatSource.Group,
                                   2,
                                   0,
                                   0,
                                   1,
                                   1,
                                   Color.Black)
            RobRegM.LineAddEnds.SetActive(0)
            RobRegM.Option1 = 0
            RobRegQ.Active = 0
            RobRegQ.Line.Configure(_ObjectNumType.Group,
                                   _ObjectFormatSource.Group,
                                   2,
                                   0,
                                   0,
                                   1,
                                   1,
                                   Color.Black)
            RobRegQ.LineAddEnds.SetActive(0)
            RobRegQ.Option1 = 0
            LinRegXY.Active = 0
            LinRegXY.Line.Configure(_ObjectNumType.Group,
                                    _ObjectFormatSource.Group,
                                    2,
                                    0,
                                    0,
                                    1,
                                    1,
                                    Color.Black)
            LinRegXY.LineAddEnds.SetActive(0)
            LinRegXY.Option1 = 0
            OrthReg.Active = 0
            OrthReg.Line.Configure(_ObjectNumType.Group,
                                   _ObjectFormatSource.Group,
                                   2,
                                   0,
                                   0,
                                   1,
                                   1,
                                   Color.Black)
            OrthReg.LineAddEnds.SetActive(0)
            OrthReg.Option1 = 0
            ResidLine.Active = 0
            ResidLine.Line.Configure(_ObjectNumType.Group,
                                     _ObjectFormatSource.Group,
                                     2,
                                     0,
                                     0,
                                     1,
                                     1,
                                     Color.Black)
            ' ResidLine is the only one of these lines whose LineAddEnds is switched on, and it
            ' sets no Option1.
            ResidLine.LineAddEnds.SetActive(1)
            Poly.Active = 0
            Poly.Line.Configure(_ObjectNumType.Group,
                                _ObjectFormatSource.Group,
                                2,
                                0,
                                0,
                                1,
                                1,
                                Color.Black)
            Poly.LineAddEnds.SetActive(0)
            ' Poly, CLInd, CLMean, ConBand and ProbEllipse all use NumCalcs 200. The last four
            ' also share Alpha 0.05.
            Poly.NumCalcs = 200
            Poly.Option1 = 2
            CLInd.Active = 0
            CLInd.Line.Configure(_ObjectNumType.Group,
                                 _ObjectFormatSource.Group,
                                 2,
                                 0,
                                 0,
                                 1,
                                 1,
                                 Color.Black)
            CLInd.LineAddEnds.SetActive(0)
            CLInd.NumCalcs = 200
            CLInd.Alpha = 0.05
            CLMean.Active = 0
            CLMean.Line.Configure(_ObjectNumType.Group,
                                  _ObjectFormatSource.Group,
                                  2,
                                  0,
                                  0,
                                  1,
                                  1,
                                  Color.Black)
            CLMean.LineAddEnds.SetActive(0)
            CLMean.NumCalcs = 200
            CLMean.Alpha = 0.05
            ConBand.Active = 0
            ConBand.Line.Configure(_ObjectNumType.Group,
                                   _ObjectFormatSource.Group,
                                   2,
                                   0,
                                   0,
                                   1,
                                   1,
                                   Color.Black)
            ConBand.LineAddEnds.SetActive(0)
            ConBand.NumCalcs = 200
            ConBand.Alpha = 0.05
            ProbEllipse.Active = 0
            ProbEllipse.Line.Configure(_ObjectNumType.Group,
                                       _ObjectFormatSource.Group,
                                       2,
                                       0,
                                       0,
                                       1,
                                       1,
                                       Color.Black)
            ProbEllipse.LineAddEnds.SetActive(0)
            ProbEllipse.NumCalcs = 200
            ProbEllipse.Alpha = 0.05
            ' Only subtypes 19 and 38 show the CLInd fill by default.
            Select Case subTypeId
                Case 19, 38
                    CLIndFill.Active = _YesNo.Yes
                Case Else
                    CLIndFill.Active = _YesNo.No
            End Select

            CLIndFill.Initialize(_ObjectNumType.Group,
                                 _ObjectFormatSource.Group,
                                 Color.Yellow,
                                 80)
            ' Apart from the subtype switches for CLIndFill and ConnFill, each fill here follows
            ' the same shape: set Active, then call Initialize with object type Group, a format
            ' source, yellow and 80.
            CLMeanFill.Active = _YesNo.No
            CLMeanFill.Initialize(_ObjectNumType.Group,
                                  _ObjectFormatSource.Group,
                                  Color.Yellow,
                                  80)
            ConBandFill.Active = _YesNo.No
            ConBandFill.Initialize(_ObjectNumType.Group,
                                   _ObjectFormatSource.Group,
                                   Color.Yellow,
                                   80)
            ProbEllipseFill.Active = _YesNo.No
            ProbEllipseFill.Initialize(_ObjectNumType.Group,
                                       _ObjectFormatSource.Group,
                                       Color.Yellow,
                                       80)
            ' LimitsFill is the only fill switched on for every subtype. Group 0 is recoloured
            ' after Initialize, because Initialize receives yellow and would overwrite an earlier
            ' colour.
            LimitsFill.Active = _YesNo.Yes
            LimitsFill.Initialize(_ObjectNumType.Group,
                                  _ObjectFormatSource.SingleBase,
                                  Color.Yellow,
                                  80)
            LimitsFill.Group(0).Fill.SolidColor = Color.LimeGreen
            DiffCIFill.Active = _YesNo.No
            DiffCIFill.Initialize(_ObjectNumType.Group,
                                  _ObjectFormatSource.SingleBase,
                                  Color.Yellow,
                                  80)
            ' The recolouring must follow Initialize, as with LimitsFill above.
            DiffCIFill.Group(0).Fill.SolidColor = Color.Green
            LowerCIFill.Active = _YesNo.No
            LowerCIFill.Initialize(_ObjectNumType.Group,
                                   _ObjectFormatSource.SingleBase,
                                   Color.Yellow,
                                   80)
            ' LowerCIFill and UpperCIFill both end with black in group 0, recoloured after
            ' Initialize.
            LowerCIFill.Group(0).Fill.SolidColor = Color.Black
            UpperCIFill.Active = _YesNo.No
            UpperCIFill.Initialize(_ObjectNumType.Group,
                                   _ObjectFormatSource.SingleBase,
                                   Color.Yellow,
                                   80)
            UpperCIFill.Group(0).Fill.SolidColor = Color.Black
            RegFill.Active = _YesNo.No
            RegFill.Initialize(_ObjectNumType.Group,
                               _ObjectFormatSource.Group,
                               Color.Yellow,
                               80)
            PolyFill.Active = _YesNo.No
            PolyFill.Initialize(_ObjectNumType.Group,
                                _ObjectFormatSource.Group,
                                Color.Yellow,
                                80)
            LoessFill.Active = _YesNo.No
            LoessFill.Initialize(_ObjectNumType.Group,
                                 _ObjectFormatSource.Group,
                                 Color.Yellow,
                                 80)
            SplineFill.Active = _YesNo.No
            SplineFill.Initialize(_ObjectNumType.Group,
                                  _ObjectFormatSource.Group,
                                  Color.Yellow,
                                  80)
            MedSmoothFill.Active = _YesNo.No
            MedSmoothFill.Initialize(_ObjectNumType.Group,
                                     _ObjectFormatSource.Group,
                                     Color.Yellow,
                                     80)
            ' Only subtype 22 turns on ConnFill.
            Select Case subTypeId
                Case 22
                    ConnFill.Active = _YesNo.Yes
                Case Else
                    ConnFill.Active = _YesNo.No
            End Select
            ConnFill.Initialize(_ObjectNumType.Group,
                                _ObjectFormatSource.Group,
                                Color.Yellow,
                                80)
            ' Loess uses NumCalcs 100, while MedSmooth, Spline, Poly and the interval lines use
            ' 200. Loess is also the only one that sets Option2 and Option3.
            Loess.Active = 0
            Loess.Line.Configure(_ObjectNumType.Group,
                                 _ObjectFormatSource.Group,
                                 2,
                                 0,
                                 0,
                                 1,
                                 1,
                                 Color.Black)
            Loess.LineAddEnds.SetActive(0)
            Loess.NumCalcs = 100
            Loess.Option1 = 40
            Loess.Option2 = 1
            Loess.Option3 = 0
            MedSmooth.Active = 0
            MedSmooth.Line.Configure(_ObjectNumType.Group,
                                     _ObjectFormatSource.Group,
                                     2,
                                     0,
                                     0,
                                     1,
                                     1,
                                     Color.Black)
            MedSmooth.LineAddEnds.SetActive(0)
            MedSmooth.NumCalcs = 200
            MedSmooth.Option1 = 5
            Spline.Active = 0
            Spline.Line.Configure(_ObjectNumType.Group,
                                  _ObjectFormatSource.Group,
                                  2,
                                  0,
                                  0,
                                  1,
                                  1,
                                  Color.Black)
            Spline.LineAddEnds.SetActive(0)
            Spline.NumCalcs = 200
            Spline.Option1 = 0
            ConnLine.Active = 0
            ConnLine.Line.Configure(_ObjectNumType.Group,
                                    _ObjectFormatSource.Group,
                                    2,
                                    0,
                                    0,
                                    1,
                                    1,
                                    Color.Black)
            ConnLine.LineAddEnds.SetActive(0)
            ' ConnLine is the only line in this method that gets Option1 1.
            ConnLine.Option1 = 1
            MeanLineVert.Active = 0
            MeanLineVert.Line.Configure(_ObjectNumType.Group,
                                        _ObjectFormatSource.Group,
                                        0,
                                        0,
                                        0,
                                        1,
                                        1,
                                        Color.Black)
            MeanLineVert.LineAddEnds.SetActive(0)
            MeanLineHort.Active = 0
            MeanLineHort.Line.Configure(_ObjectNumType.Group,
                                        _ObjectFormatSource.Group,
                                        1,
                                        0,
                                        0,
                                        1,
                                        1,
                                        Color.Black)
            MeanLineHort.LineAddEnds.SetActive(0)
            ' All four iExtend entries, 0 to 3, get 0, with iExtendActive 1. These writes rely on
            ' the arrays created by Meta.AllocateArrays at the top of the method.
            Meta.iExtend(0) = 0
            Meta.iExtend(1) = 0
            Meta.iExtendActive(0) = 1
            Meta.iExtendActive(1) = 1
            Meta.iExtend(2) = 0
            Meta.iExtend(3) = 0
            Meta.iExtendActive(2) = 1
            Meta.iExtendActive(3) = 1
            ' All four data ticks get identical settings, and DataTick is configured only here, by
            ' fixed index.
            DataTick(0).Configure(0,
                                  _ObjectFormatSource.Group,
                                  1,
                                  4,
                                  0,
                                  Color.Black)
            DataTick(1).Configure(0,
                                  _ObjectFormatSource.Group,
                                  1,
                                  4,
                                  0,
                                  Color.Black)
            DataTick(2).Configure(0,
                                  _ObjectFormatSource.Group,
                                  1,
                                  4,
                                  0,
                                  Color.Black)
            DataTick(3).Configure(0,
                                  _ObjectFormatSource.Group,
                                  1,
                                  4,
                                  0,
                                  Color.Black)
            ' Axes 0 and 3 are active, with major ticks on and a visible line. Axes 1 and 2 get
            ' the same tick lengths but start inactive, with their major ticks and line off.
            With Axis(0)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1,
                                            1,
                                            6,
                                            0,
                                            Color.Black)
                .TickMinor.ConfigureDefault(0,
                                            1,
                                            3,
                                            0,
                                            Color.Black)
                ' Axes 0 and 1 switch to Scale 2 with LogFormat 1 only for VIF. Axes 2 and 3 do
                ' the same for RidgeReg as well. These blocks read PlotSubType, which was set at
                ' the top of this method.
                Select Case PlotSubType
                    Case _PlotSubType.VIF
                        .Scale = 2
                        .LogBaseId = 8
                        .LogFormat = 1
                    Case Else
                        .Scale = 1
                        .LogBaseId = 8
                        .LogFormat = 0
                End Select

                .Line.Configure(_ObjectNumType.One,
                                _LineDirection.Vertical,
                                1,
                                Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With
            With Axis(1)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0,
                                            1,
                                            6,
                                            0,
                                            Color.Black)
                .TickMinor.ConfigureDefault(0,
                                            1,
                                            3,
                                            0,
                                            Color.Black)
                Select Case PlotSubType
                    Case _PlotSubType.VIF
                        .Scale = 2
                        .LogBaseId = 8
                        .LogFormat = 1
                    Case Else
                        .Scale = 1
                        .LogBaseId = 8
                        .LogFormat = 0
                End Select
                .Line.Configure(_ObjectNumType.One,
                                _LineDirection.Vertical,
                                1,
                                Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With
            With Axis(2)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0,
                                            1,
                                            6,
                                            0,
                                            Color.Black)
                .TickMinor.ConfigureDefault(0,
                                            1,
                                            3,
                                            0,
                                            Color.Black)

                Select Case PlotSubType
                    Case _PlotSubType.RidgeReg, _PlotSubType.VIF
                        .Scale = 2
                        .LogBaseId = 8
                        .LogFormat = 1
                    Case Else
                        .Scale = 1
                        .LogBaseId = 8
                        .LogFormat = 0
                End Select

                .Line.Configure(_ObjectNumType.One,
                                _LineDirection.Vertical,
                                1,
                                Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With
            With Axis(3)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1,
                                            1,
                                            6,
                                            0,
                                            Color.Black)
                .TickMinor.ConfigureDefault(0,
                                            1,
                                            3,
                                            0,
                                            Color.Black)

                Select Case PlotSubType
                    Case _PlotSubType.RidgeReg, _PlotSubType.VIF
                        .Scale = 2
                        .LogBaseId = 8
                        .LogFormat = 1
                    Case Else
                        .Scale = 1
                        .LogBaseId = 8
                        .LogFormat = 0
                End Select
                .Line.Configure(_ObjectNumType.One,
                                _LineDirection.Vertical,
                                1,
                                Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With

            ' Axes 0 and 1 share one caption text, and axes 2 and 3 share another. The first
            ' argument is 1 only for axes 0 and 3, which matches their Active flags.
            Axis(0).Label.InitNormalText11(1,
                                           StringTable.ReadString(207165))
            Axis(0).Label.ApplyLayoutPreset(6)
            Axis(1).Label.InitNormalText11(0,
                                           StringTable.ReadString(207165))
            Axis(1).Label.ApplyLayoutPreset(7)
            Axis(2).Label.InitNormalText11(0,
                                           StringTable.ReadString(564971))
            Axis(2).Label.ApplyLayoutPreset(9)
            Axis(3).Label.InitNormalText11(1,
                                           StringTable.ReadString(564971))
            Axis(3).Label.ApplyLayoutPreset(9)
            ' Axis(0).Ref starts active, with MajorCountIn 5, MajorUnitIn 10, MinorCountIn 5,
            ' empty hold and line strings and label preset 11.
            With Axis(0).Ref
                .Active = 1
                .MajorType = 0
                .MajorCountIn = 5
                .MajorUnitIn = 10
                .MajorUnitType = 1
                .MajorList = ""
                .MinorType = 0
                .MinorCountIn = 5
                .MinorList = ""
                .ExtendMinorTicks = 1
                .MinHold = ""
                .MaxHold = ""
                .MaxLineStr = ""
                .MaxRefPtStr = ""
                .MinLineStr = ""
                .MinRefPtStr = ""
                .Label.InitNormalText10(1,
                                        "")
                .Label.ApplyLayoutPreset(11)
                .Format.SetDefaults(0)
                .Characters = 8
                .NumRefs = 0
                ' With NumRefs 0, RefValue and RefLab still get index 0, set to 0 and an empty
                ' string.
                ReDim .RefValue(.NumRefs)
                ReDim .RefLab(.NumRefs)
                .RefValue(0) = 0
                .RefLab(0) = ""
            End With
            ' Axis(1).Ref is copied from Axis(0).Ref, so Axis(0).Ref must be fully configured
            ' before this line. After the copy, only the label alignment and the Active flags
            ' differ.
            Axis(1).Ref = CType(Axis(0).Ref.Clone,
                                RefStructure)
            ' Both HortAlign entries, 0 and 1, are set to 0 on the copy only, so Axis(0).Ref keeps
            ' the alignment that its label preset gave it.
            Axis(1).Ref.Label.HortAlign(0) = 0
            Axis(1).Ref.Label.HortAlign(1) = 0
            Axis(1).Ref.Active = 0
            Axis(1).Ref.Label.Active = 0

            ' Axis(3).Ref starts active with the same counts and units as Axis(0).Ref, but with
            ' label preset 12 instead of 11.
            With Axis(3).Ref
                .Active = 1
                .MajorType = 0
                .MajorCountIn = 5
                .MajorUnitIn = 10
                .MajorUnitType = 1

                .MinorType = 0
                .MinorCountIn = 5

                .MinorList = ""
                .ExtendMinorTicks = 1

                .MinHold = ""
                .MaxHold = ""

                .MaxLineStr = ""
                .MaxRefPtStr = ""

                .MinLineStr = ""
                .MinRefPtStr = ""

                .Label.InitNormalText10(1,
                                        "")
                .Label.ApplyLayoutPreset(12)
                .Format.SetDefaults(0)
                .Characters = 8
                .NumRefs = 0
                ReDim .RefValue(.NumRefs)
                ReDim .RefLab(.NumRefs)
                .RefValue(0) = 0
                .RefLab(0) = ""
            End With
            ' Axis(2).Ref is copied from Axis(3).Ref in the same way, so the Axis(3).Ref block
            ' must run first.
            Axis(2).Ref = CType(Axis(3).Ref.Clone,
                                RefStructure)
            Axis(2).Ref.Active = 0
            Axis(2).Ref.Label.Active = 0
            ' The grid presets are 0 for axes 0 and 1 and 1 for axes 2 and 3.
            Axis(0).GridMajor.ApplyPreset(0)
            Axis(0).GridMinor.ApplyPreset(0)
            Axis(1).GridMajor.ApplyPreset(0)
            Axis(1).GridMinor.ApplyPreset(0)
            Axis(2).GridMajor.ApplyPreset(1)
            Axis(2).GridMinor.ApplyPreset(1)
            Axis(3).GridMajor.ApplyPreset(1)
            Axis(3).GridMinor.ApplyPreset(1)
            'SUNFLOWER
            Sun.Active = 0
            ' The sunflower settings start inactive, with 10 by 10 bins, NumZBins 90, MaxPetals 40
            ' and a gray line.
            Sun.NumXBins = 10
            Sun.NumYBins = 10
            Sun.NumZBins = 90
            Sun.MaxPetals = 40
            Sun.Line.Configure(_ObjectNumType.One,
                               _LineDirection.Diagonal,
                               1,
                               Color.Gray)
            Sun.LineAddEnds.SetActive(1)
            ' Every Hort border gets 1 and every Vert border gets 0. Each of the four border kinds
            ' uses its own name for its setup method.
            BorderBoxHort.InitializeDefaults(1)
            BorderBoxVert.InitializeDefaults(0)
            BorderDotHort.ApplyDefaults(1)
            BorderDotVert.ApplyDefaults(0)
            BorderDTraceHort.SetDefaults(1)
            BorderDTraceVert.SetDefaults(0)
            BorderHistoHort.SetDefaults(1)
            BorderHistoVert.SetDefaults(0)
            ' Both border orders get indexes 0 to 3 in identity order. Serialize writes exactly
            ' these four entries each.
            ReDim BorderOrderHort(3)
            For i = 0 To 3
                BorderOrderHort(i) = i
            Next
            ReDim BorderOrderVert(3)
            For i = 0 To 3
                BorderOrderVert(i) = i
            Next
            RegLine.Option1 = 0
        End Sub

        ''' <summary>
        ''' Restores the settings written by Serialize. Fields are taken strictly by position
        ''' through Col, so the sequence below must match Serialize field for field. NumLines and
        ''' NumPaintListBoxOrder are read near the start, and they decide how many fields the
        ''' variable-length sections take further down. A count that disagrees with the text moves
        ''' every later field onto the wrong member. PlotSubType, ExtraLines, ExtraLineAddEnds,
        ''' GroupCount, CurveFitFlag, NumExtraLines, MFName and the Alpha/NoInt flags are not in the
        ''' text, and they keep whatever they held before the call.
        ''' </summary>
        Friend Sub LoadFromString(ByVal source As String)
            Dim Parse() As String
            Dim StartArrayNum As Integer
            Dim Num As Integer
            Dim Col As Integer

            Dim AgreementType As AgreementType
            Dim LCRnd As Integer


            Dim i As Integer
            Dim StringLen As Integer

            ' Parse starts with one element holding a table text. Col is raised before every read,
            ' so the first field read is Parse(1) and Parse(0) is never read in this method.
            ReDim Parse(0)
            Parse(0) = StringTable.ReadString(2962)

            ' The delimiter is the same GlobalSettings text that Serialize puts between fields.
            ' The returned count Num decides between parsing and the default fallback.
            Num = SeriesModule.SplitByString(source,
                                             GlobalSettings.LocalizedTextFortySix,
                                             Parse)


            'Default structure
            If (Num <= 10) Then
                'If no input again get default
                ApplyPlotType(PlotSubType,
                              AgreementType)

                ' Ten or fewer fields count as no saved settings. The structure then gets the
                ' factory defaults for its current PlotSubType, with a default AgreementType, and
                ' nothing is parsed. PlotSubType is not stored in the text, so it has to be set
                ' before this call for the fallback to pick the right subtype.
                Exit Sub
            End If

            Col = 0

            ' The arrays are created again before parsing, so every fixed index used below exists
            ' even when ApplyPlotType never ran on this structure. Those indexes are GridLine 0
            ' and 1, and DataBar, DataLine and DataTick 0 to 3.
            PlotRenderer3.ResetAxisParams(3,
                                          Axis)

            ReDim GridLine1(1)
            ReDim GridLine2(1)
            Legend.InitializeMargins()
            Labs.Initialize()
            PD.AllocateArrays()
            ReDim DataBar(3)
            ReDim DataLine(3)
            ReDim DataTick(3)
            Meta.AllocateArrays()


            Col = (Col + 1)
            ' Version decides at the very end whether a CombineGroups field follows. Strings saved
            ' with Version 0 end one field earlier.
            Version = CInt(NumberParser2.ParseNumericText(Parse(Col)))

            Col = (Col + 1)
            ' CInt rounds a fractional result to the nearest integer, with halves going to the
            ' even neighbour, and throws an OverflowException outside the Integer range.
            NumItems = CInt(NumberParser2.ParseNumericText(Parse(Col)))

            Col = (Col + 1)
            ' NumLines sizes Line further down and sets how many line fields are consumed there.
            ' With the default of 1, exactly one field is read for lines.
            NumLines = CInt(NumberParser2.ParseNumericText(Parse(Col)))

            Col = (Col + 1)
            ' NumPaintListBoxOrder sizes PaintListBoxOrder, and NumPaintListBoxOrder + 1 fields
            ' are consumed for it. The default of 58 takes 59 fields.
            NumPaintListBoxOrder = CInt(NumberParser2.ParseNumericText(Parse(Col)))

            Col = (Col + 1)
            NumSyms = CInt(NumberParser2.ParseNumericText(Parse(Col)))

            Col = (Col + 1)
            NumSymRefs = CInt(NumberParser2.ParseNumericText(Parse(Col)))

            Col = (Col + 1)
            ' NoInt is the last of the seven scalar header fields. The nested structures start
            ' with the next field.
            NoInt = CInt(NumberParser2.ParseNumericText(Parse(Col)))

            Col = (Col + 1)
            ' Axes are stored in the order 2, 3, 0, 1 rather than by index, the same order
            ' Serialize writes them. Reading them in index order would give each axis another
            ' axis's settings.
            Axis(2).LoadFromString(Parse(Col))

            Col = (Col + 1)
            Axis(3).LoadFromString(Parse(Col))

            Col = (Col + 1)
            Axis(0).LoadFromString(Parse(Col))

            Col = (Col + 1)
            Axis(1).LoadFromString(Parse(Col))

            Col = (Col + 1)
            ' Nested settings each read themselves from one field. Their reader names vary (Parse,
            ' LoadFromString, Deserialize, Load), but each one pairs with the writer called at the
            ' same position in Serialize.
            DataLabel.Parse(Parse(Col))

            Col = (Col + 1)
            ' The three DataLabel integers follow the DataLabel field directly, as they do in
            ' Serialize.
            DataLabelPosition = CInt(NumberParser2.ParseNumericText(Parse(Col)))

            Col = (Col + 1)
            DataLabelOverrideColor = CInt(NumberParser2.ParseNumericText(Parse(Col)))

            Col = (Col + 1)
            DataLabelOverrideSize = CInt(NumberParser2.ParseNumericText(Parse(Col)))

            Col = (Col + 1)
            ' All eight borders are read with LoadFromString, while Serialize writes them with
            ' Serialize, ToSerializedString and ToDelimitedString. Match reader and writer by
            ' position, not by name.
            BorderBoxHort.LoadFromString(Parse(Col))

            Col = (Col + 1)
            BorderBoxVert.LoadFromString(Parse(Col))

            Col = (Col + 1)
            BorderDotHort.LoadFromString(Parse(Col))

            Col = (Col + 1)
            BorderDotVert.LoadFromString(Parse(Col))

            Col = (Col + 1)
            BorderDTraceHort.LoadFromString(Parse(Col))

            Col = (Col + 1)
            BorderDTraceVert.LoadFromString(Parse(Col))

            Col = (Col + 1)
            BorderHistoHort.LoadFromString(Parse(Col))

            Col = (Col + 1)
            BorderHistoVert.LoadFromString(Parse(Col))

            ' Each border order always takes exactly four fields, independent of any count stored
            ' in the text. This matches the 0 To 3 loops in Serialize.
            ReDim BorderOrderHort(3)
            For i = 0 To 3
                Col = (Col + 1)
                BorderOrderHort(i) = CInt(NumberParser2.ParseNumericText(Parse(Col)))
            Next i

            ReDim BorderOrderVert(3)
            For i = 0 To 3
                Col = (Col + 1)
                BorderOrderVert(i) = CInt(NumberParser2.ParseNumericText(Parse(Col)))
            Next i

            ' Four bars, then four ticks, each one field, are read in index order 0 to 3.
            Col = (Col + 1)
            DataBar(0).Parse(Parse(Col))

            Col = (Col + 1)
            DataBar(1).Parse(Parse(Col))

            Col = (Col + 1)
            DataBar(2).Parse(Parse(Col))

            Col = (Col + 1)
            DataBar(3).Parse(Parse(Col))

            Col = (Col + 1)
            DataTick(0).Deserialize(Parse(Col))

            Col = (Col + 1)
            DataTick(1).Deserialize(Parse(Col))

            Col = (Col + 1)
            DataTick(2).Deserialize(Parse(Col))

            Col = (Col + 1)
            DataTick(3).Deserialize(Parse(Col))

            ' Line is sized to NumLines and filled from index 1, so Line(0) keeps its default. If
            ' NumLines is 0, no line fields are consumed.
            ReDim Line(NumLines)
            For i = 1 To NumLines
                Col = (Col + 1)
                Line(i).Load(Parse(Col))
            Next i

            ' The grid lines are read as GridLine1(0), GridLine1(1), GridLine2(0), GridLine2(1),
            ' the same sequence Serialize writes.
            Col = (Col + 1)
            GridLine1(0).Parse(Parse(Col))

            Col = (Col + 1)
            GridLine1(1).Parse(Parse(Col))

            Col = (Col + 1)
            GridLine2(0).Parse(Parse(Col))

            Col = (Col + 1)
            GridLine2(1).Parse(Parse(Col))

            Col = (Col + 1)
            ' ParseFourTitles reads the single field that SerializeFourTitles writes for all four
            ' titles.
            Labs.ParseFourTitles(Parse(Col))

            Col = (Col + 1)
            With Legend
                ' The legend takes one field, read with LoadLegend and written with ToFingerprint.
                ' The 3 and 17 passed here are constants, not values taken from the text.
                .LoadLegend(3,
                            Parse(Col),
                            17)
            End With

            Col = (Col + 1)
            ' Meta is read before PaintListBoxOrder, so the NumPaintListBoxOrder read in the
            ' header decides where PD starts. With 58, PD's field is 60 fields after Meta's.
            Meta.Deserialize(Parse(Col))

            ' This reads indexes 0 through NumPaintListBoxOrder, one more field than the stored
            ' count.
            ReDim PaintListBoxOrder(NumPaintListBoxOrder)
            For i = 0 To NumPaintListBoxOrder
                Col = (Col + 1)
                PaintListBoxOrder(i) = CInt(NumberParser2.ParseNumericText(Parse(Col)))
            Next i

            Col = (Col + 1)
            ' PD.Parse reads the field that PD.ToDelimitedString writes.
            PD.Parse(Parse(Col))

            Col = (Col + 1)
            ' From CLInd to Spline, 27 line fields follow in the same order as in Serialize.
            ' Swapping two neighbours in either method would load each line's settings into the
            ' other.
            CLInd.Parse(Parse(Col))

            Col = (Col + 1)
            CLMean.Parse(Parse(Col))

            Col = (Col + 1)
            ConBand.Parse(Parse(Col))

            Col = (Col + 1)
            ConnLine.Parse(Parse(Col))

            Col = (Col + 1)
            DataLine(0).Parse(Parse(Col))

            Col = (Col + 1)
            DataLine(1).Parse(Parse(Col))

            Col = (Col + 1)
            DataLine(2).Parse(Parse(Col))

            Col = (Col + 1)
            DataLine(3).Parse(Parse(Col))

            Col = (Col + 1)
            DiffLine.Parse(Parse(Col))

            Col = (Col + 1)
            LowerLine.Parse(Parse(Col))

            Col = (Col + 1)
            UpperLine.Parse(Parse(Col))

            Col = (Col + 1)
            DiffCILine.Parse(Parse(Col))

            Col = (Col + 1)
            LowerCILine.Parse(Parse(Col))

            Col = (Col + 1)
            UpperCILine.Parse(Parse(Col))

            Col = (Col + 1)
            RegLine.Parse(Parse(Col))

            Col = (Col + 1)
            LinRegXY.Parse(Parse(Col))

            Col = (Col + 1)
            Loess.Parse(Parse(Col))

            Col = (Col + 1)
            MeanLineHort.Parse(Parse(Col))

            Col = (Col + 1)
            MeanLineVert.Parse(Parse(Col))

            Col = (Col + 1)
            MedSmooth.Parse(Parse(Col))

            Col = (Col + 1)
            OrthReg.Parse(Parse(Col))

            Col = (Col + 1)
            Poly.Parse(Parse(Col))

            Col = (Col + 1)
            ProbEllipse.Parse(Parse(Col))

            Col = (Col + 1)
            ResidLine.Parse(Parse(Col))

            Col = (Col + 1)
            RobRegM.Parse(Parse(Col))

            Col = (Col + 1)
            RobRegQ.Parse(Parse(Col))

            Col = (Col + 1)
            Spline.Parse(Parse(Col))

            Col = (Col + 1)
            ' Fourteen fill fields follow, from CLIndFill to ConnFill, again in the order
            ' Serialize writes them.
            CLIndFill.Parse(Parse(Col))

            Col = (Col + 1)
            CLMeanFill.Parse(Parse(Col))

            Col = (Col + 1)
            ConBandFill.Parse(Parse(Col))

            Col = (Col + 1)
            ProbEllipseFill.Parse(Parse(Col))

            Col = (Col + 1)
            LimitsFill.Parse(Parse(Col))

            Col = (Col + 1)
            DiffCIFill.Parse(Parse(Col))

            Col = (Col + 1)
            LowerCIFill.Parse(Parse(Col))

            Col = (Col + 1)
            UpperCIFill.Parse(Parse(Col))

            Col = (Col + 1)
            RegFill.Parse(Parse(Col))

            Col = (Col + 1)
            PolyFill.Parse(Parse(Col))

            Col = (Col + 1)
            LoessFill.Parse(Parse(Col))

            Col = (Col + 1)
            SplineFill.Parse(Parse(Col))

            Col = (Col + 1)
            MedSmoothFill.Parse(Parse(Col))

            Col = (Col + 1)
            ConnFill.Parse(Parse(Col))

            Col = (Col + 1)
            ' Sun, Symbols and ExtraSymbols each read one field with Deserialize, and each pairs
            ' with a Serialize call on the writer side.
            Sun.Deserialize(Parse(Col))

            Col = (Col + 1)
            Symbols.Deserialize(Parse(Col))

            Col = (Col + 1)
            ExtraSymbols.Deserialize(Parse(Col))

            Col = (Col + 1)
            ' Xfactor and Yfactor are still read although marked obsolete. Their slots keep every
            ' later field at its expected position.
            Xfactor = CDbl(NumberParser2.ParseNumericText(Parse(Col)))

            Col = (Col + 1)
            Yfactor = CDbl(NumberParser2.ParseNumericText(Parse(Col)))

            Col = (Col + 1)
            ' Ex is restored from the text, so the group counts and ranges that ApplyPlotType set
            ' are replaced by the saved limits.
            Ex.ParseLimits(Parse(Col))

            Col = (Col + 1)
            Line45.Parse(Parse(Col))

            Col = (Col + 1)
            ' Line45 and its fill take one field each, followed by the three fill integers.
            ' Line45FillTransparency is the last field that strings of both versions share.
            Line45Fill.Parse(Parse(Col))

            Col = (Col + 1)
            Line45FillActive = CInt(NumberParser2.ParseNumericText(Parse(Col)))

            Col = (Col + 1)
            Line45FillDirection = CInt(NumberParser2.ParseNumericText(Parse(Col)))

            Col = (Col + 1)
            Line45FillTransparency = CInt(NumberParser2.ParseNumericText(Parse(Col)))

            'Very beginning
            If (Version >= 1) Then
                'Favored treatments groups if 2 groups
                Col = (Col + 1)
                ' This is the last field read, so any extra fields after it are ignored.
                CombineGroups = CInt(NumberParser2.ParseNumericText(Parse(Col)))
            Else
                ' A Version 0 string carries no CombineGroups field. The value falls back to 0,
                ' the same value ApplyPlotType sets.
                CombineGroups = 0
            End If
        End Sub

        ''' <summary>
        ''' Writes every persisted setting as one string, with GlobalSettings.LocalizedTextFortySix
        ''' placed before each field except the first. This order is the storage format.
        ''' LoadFromString reads fields by position alone, so adding, removing or moving a field
        ''' here needs the identical change there. No field's text may contain the delimiter, or the
        ''' split produces extra fields and shifts everything after it. With the factory defaults
        ''' (NumLines 1, NumPaintListBoxOrder 58) the result holds 160 fields: 100 fixed ones, 1
        ''' line entry and 59 paint-order entries.
        ''' </summary>
        Friend Function Serialize() As String
            Dim LCRet As String
            Dim LCRetCode As String

            Dim i As Integer
            Dim StringLen As Integer

            StringLen = 0
            ' Taking the delimiter once into LCRetCode keeps every append below on the same text
            ' that LoadFromString splits on.
            LCRetCode = GlobalSettings.LocalizedTextFortySix
            ' Version is set to 1 on the structure itself as well as in the output. LoadFromString
            ' reads the trailing CombineGroups field only when this value is 1 or more.
            Version = 1
            LCRet = Version.ToString
            ' From here on, each field is appended as the delimiter followed by its text, so the
            ' result has no leading or trailing delimiter.
            LCRet = (LCRet & (LCRetCode & NumItems.ToString))
            LCRet = (LCRet & (LCRetCode & NumLines.ToString))
            LCRet = (LCRet & (LCRetCode & NumPaintListBoxOrder.ToString))
            LCRet = (LCRet & (LCRetCode & NumSyms.ToString))
            LCRet = (LCRet & (LCRetCode & NumSymRefs.ToString))
            LCRet = (LCRet & (LCRetCode & NoInt.ToString))
            ' The axes go out in the order 2, 3, 0, 1, which LoadFromString reads back in the same
            ' order.
            LCRet = (LCRet & (LCRetCode & Axis(2).Serialize))
            LCRet = (LCRet & (LCRetCode & Axis(3).Serialize))
            LCRet = (LCRet & (LCRetCode & Axis(0).Serialize))
            LCRet = (LCRet & (LCRetCode & Axis(1).Serialize))
            LCRet = (LCRet & (LCRetCode & DataLabel.Serialize))
            LCRet = (LCRet & (LCRetCode & DataLabelPosition.ToString))
            LCRet = (LCRet & (LCRetCode & DataLabelOverrideColor.ToString))
            LCRet = (LCRet & (LCRetCode & DataLabelOverrideSize.ToString))
            LCRet = (LCRet & (LCRetCode & BorderBoxHort.Serialize))
            LCRet = (LCRet & (LCRetCode & BorderBoxVert.Serialize))
            ' The border writers use three different method names. Each must stay at the position
            ' of its matching LoadFromString read.
            LCRet = (LCRet & (LCRetCode & BorderDotHort.ToSerializedString))
            LCRet = (LCRet & (LCRetCode & BorderDotVert.ToSerializedString))
            LCRet = (LCRet & (LCRetCode & BorderDTraceHort.ToDelimitedString))
            LCRet = (LCRet & (LCRetCode & BorderDTraceVert.ToDelimitedString))
            LCRet = (LCRet & (LCRetCode & BorderHistoHort.ToDelimitedString))
            LCRet = (LCRet & (LCRetCode & BorderHistoVert.ToDelimitedString))

            ' Exactly four entries are written per border order, matching the fixed four-field
            ' reads in LoadFromString. Both arrays must have at least indexes 0 to 3, which
            ' ApplyPlotType and LoadFromString provide with ReDim (3).
            For i = 0 To 3
                LCRet = (LCRet & (LCRetCode & BorderOrderHort(i).ToString))
            Next i

            For i = 0 To 3
                LCRet = (LCRet & (LCRetCode & BorderOrderVert(i).ToString))
            Next i

            ' Bars, then ticks, are written four each by fixed index, so both arrays must have
            ' indexes 0 to 3.
            LCRet = (LCRet & (LCRetCode & DataBar(0).Serialize))
            LCRet = (LCRet & (LCRetCode & DataBar(1).Serialize))
            LCRet = (LCRet & (LCRetCode & DataBar(2).Serialize))
            LCRet = (LCRet & (LCRetCode & DataBar(3).Serialize))
            LCRet = (LCRet & (LCRetCode & DataTick(0).Serialize))
            LCRet = (LCRet & (LCRetCode & DataTick(1).Serialize))
            LCRet = (LCRet & (LCRetCode & DataTick(2).Serialize))
            LCRet = (LCRet & (LCRetCode & DataTick(3).Serialize))

            ' Line is written from index 1 and index 0 is never saved. The NumLines value written
            ' earlier tells the loader how many of these fields follow.
            For i = 1 To NumLines
                ' NumLines must not exceed the upper bound of Line. ApplyPlotType and
                ' LoadFromString both ReDim Line to NumLines, which keeps the two in step.
                LCRet = (LCRet & (LCRetCode & Line(i).Serialize))
            Next i

            LCRet = (LCRet & (LCRetCode & GridLine1(0).Serialize))
            LCRet = (LCRet & (LCRetCode & GridLine1(1).Serialize))
            LCRet = (LCRet & (LCRetCode & GridLine2(0).Serialize))
            LCRet = (LCRet & (LCRetCode & GridLine2(1).Serialize))
            LCRet = (LCRet & (LCRetCode & Labs.SerializeFourTitles))
            ' Legend.ToFingerprint produces the single legend field that LoadLegend reads back.
            LCRet = (LCRet & (LCRetCode & Legend.ToFingerprint))
            LCRet = (LCRet & (LCRetCode & Meta.Serialize))

            ' NumPaintListBoxOrder + 1 entries are written, index 0 included.
            For i = 0 To NumPaintListBoxOrder
                ' PaintListBoxOrder must reach index NumPaintListBoxOrder. ApplyPlotType and
                ' LoadFromString both ReDim it to exactly that bound.
                LCRet = (LCRet & (LCRetCode & PaintListBoxOrder(i).ToString))
            Next i

            ' PD's field comes right after the paint order, so its position depends on
            ' NumPaintListBoxOrder.
            LCRet = (LCRet & (LCRetCode & PD.ToDelimitedString))
            LCRet = (LCRet & (LCRetCode & CLInd.Serialize))
            LCRet = (LCRet & (LCRetCode & CLMean.Serialize))
            LCRet = (LCRet & (LCRetCode & ConBand.Serialize))
            LCRet = (LCRet & (LCRetCode & ConnLine.Serialize))
            LCRet = (LCRet & (LCRetCode & DataLine(0).Serialize))
            LCRet = (LCRet & (LCRetCode & DataLine(1).Serialize))
            LCRet = (LCRet & (LCRetCode & DataLine(2).Serialize))
            LCRet = (LCRet & (LCRetCode & DataLine(3).Serialize))
            LCRet = (LCRet & (LCRetCode & DiffLine.Serialize))
            LCRet = (LCRet & (LCRetCode & LowerLine.Serialize))
            LCRet = (LCRet & (LCRetCode & UpperLine.Serialize))
            LCRet = (LCRet & (LCRetCode & DiffCILine.Serialize))
            LCRet = (LCRet & (LCRetCode & LowerCILine.Serialize))
            LCRet = (LCRet & (LCRetCode & UpperCILine.Serialize))
            LCRet = (LCRet & (LCRetCode & RegLine.Serialize))
            LCRet = (LCRet & (LCRetCode & LinRegXY.Serialize))
            LCRet = (LCRet & (LCRetCode & Loess.Serialize))
            LCRet = (LCRet & (LCRetCode & MeanLineHort.Serialize))
            LCRet = (LCRet & (LCRetCode & MeanLineVert.Serialize))
            LCRet = (LCRet & (LCRetCode & MedSmooth.Serialize))
            LCRet = (LCRet & (LCRetCode & OrthReg.Serialize))
            LCRet = (LCRet & (LCRetCode & Poly.Serialize))
            LCRet = (LCRet & (LCRetCode & ProbEllipse.Serialize))
            LCRet = (LCRet & (LCRetCode & ResidLine.Serialize))
            LCRet = (LCRet & (LCRetCode & RobRegM.Serialize))
            LCRet = (LCRet & (LCRetCode & RobRegQ.Serialize))
            LCRet = (LCRet & (LCRetCode & Spline.Serialize))
            ' The fourteen fills follow the lines in the same order as the loader's Parse calls.
            LCRet = (LCRet & (LCRetCode & CLIndFill.Serialize))
            LCRet = (LCRet & (LCRetCode & CLMeanFill.Serialize))
            LCRet = (LCRet & (LCRetCode & ConBandFill.Serialize))
            LCRet = (LCRet & (LCRetCode & ProbEllipseFill.Serialize))
            LCRet = (LCRet & (LCRetCode & LimitsFill.Serialize))
            LCRet = (LCRet & (LCRetCode & DiffCIFill.Serialize))
            LCRet = (LCRet & (LCRetCode & LowerCIFill.Serialize))
            LCRet = (LCRet & (LCRetCode & UpperCIFill.Serialize))
            LCRet = (LCRet & (LCRetCode & RegFill.Serialize))
            LCRet = (LCRet & (LCRetCode & PolyFill.Serialize))
            LCRet = (LCRet & (LCRetCode & LoessFill.Serialize))
            LCRet = (LCRet & (LCRetCode & SplineFill.Serialize))
            LCRet = (LCRet & (LCRetCode & MedSmoothFill.Serialize))
            LCRet = (LCRet & (LCRetCode & ConnFill.Serialize))
            LCRet = (LCRet & (LCRetCode & Sun.Serialize))
            LCRet = (LCRet & (LCRetCode & Symbols.Serialize))
            LCRet = (LCRet & (LCRetCode & ExtraSymbols.Serialize))
            ' Xfactor and Yfactor keep their slots in the format even though marked obsolete,
            ' since dropping them would shift every later field. Double.ToString uses the current
            ' culture, so the decimal separator in these two fields depends on the machine that
            ' saves.
            LCRet = (LCRet & (LCRetCode & Xfactor.ToString))
            LCRet = (LCRet & (LCRetCode & Yfactor.ToString))
            ' Ex.Serialize writes the limits that Ex.ParseLimits reads back.
            LCRet = (LCRet & (LCRetCode & Ex.Serialize))
            LCRet = (LCRet & (LCRetCode & Line45.Serialize))
            LCRet = (LCRet & (LCRetCode & Line45Fill.Serialize))
            ' Line45FillTransparency is the last field that a Version 0 string contains.
            LCRet = (LCRet & (LCRetCode & Line45FillActive.ToString))
            LCRet = (LCRet & (LCRetCode & Line45FillDirection.ToString))
            LCRet = (LCRet & (LCRetCode & Line45FillTransparency.ToString))
            ' CombineGroups is always the last field. Keep any new field after it, or older
            ' strings that end before it will be read at the wrong positions.
            LCRet = (LCRet & (LCRetCode & CombineGroups.ToString))

            Return LCRet
        End Function
    End Structure

    ''' <summary>A plot option's Active, Custom and Show switches: 0 off, 1 on.</summary>
    Public Enum OffOn As Integer
        Off = 0
        ''' <summary>
        ''' On is in brackets because On is a reserved word in Visual Basic.
        ''' </summary>
        [On] = 1
    End Enum

    ''' <summary>The passes of a legend drawing routine: 1 measures, 2 lays out, 3 paints.</summary>
    Public Enum LegendLayoutPass As Integer
        ''' <summary>
        ''' The passes start at 1, so a value of 0 matches no member.
        ''' </summary>
        LegendDimensionPass = 1
        LegendDrawPass = 2
        LegendPositionFullPass = 3
    End Enum

    ''' <summary>Legend.VertSpacingType: rows spaced by the box height or by the text height.</summary>
    Public Enum LabelSpacingType As Integer
        MajorTextCenter = 0
        ''' <summary>
        ''' ApplyPlotType sets Legend.VertSpacingType to 1, which is this member.
        ''' </summary>
        MinorTextCenter = 1
    End Enum

    ''' <summary>Legend.Orientation: entries stacked down (0) or across (1).</summary>
    Public Enum DisplayType As Integer
        Vertical = 0
        Horizontal = 1
    End Enum

    ''' <summary>Legend.TLabColorSource: the default text colour, the symbol fill or the symbol border.</summary>
    Public Enum TextLabelStyle As Integer
        ''' <summary>
        ''' ApplyPlotType sets TLabColorSource to 0, so a fresh legend starts with Custom.
        ''' </summary>
        Custom = 0
        Symbol = 1
        SymbolText = 2
    End Enum

    ''' <summary>TextLabels(k).LabelOrder: group text then label text, label then group, group alone, label alone.</summary>
    Public Enum TextLabelOrder As Integer
        VarParam = 0
        ParamVar = 1
        Var = 2
        Param = 3
    End Enum

    ''' <summary>The Placement of PlotFormFactory.DrawTextLine: 1 starts the text right of the anchor.</summary>
    Public Enum TxAlign As Integer
        ''' <summary>
        ''' Left is the only named Placement value.
        ''' </summary>
        Left = 1
    End Enum

    ''' <summary>Legend.GLabSymDisplayType: the group's own symbol, a square or a circle.</summary>
    Public Enum LegendDisplayTypes As Integer
        ''' <summary>
        ''' ApplyPlotType sets GLabSymDisplayType to 0, so a fresh legend starts with ByData.
        ''' </summary>
        ByData = 0
        AsSquare = 1
        AsCircle = 2
    End Enum

    ''' <summary>Legend.TLabWidthSource: 1 takes the common width kept on TextLabels(0).</summary>
    Public Enum SourceType As Integer
        ''' <summary>
        ''' ApplyPlotType sets TLabWidthSource to 0, which matches no member here, so a fresh legend
        ''' does not take the common width.
        ''' </summary>
        CommonSource = 1
    End Enum

    ''' <summary>TextLabels(k).ShowByGroups: one line for the layer, or one line for each group.</summary>
    Public Enum TextLineLabels As Integer
        AsOneLine = 0
        ForEachGroup = 1
    End Enum

    ''' <summary>TextLabels(k).ShowSymbols: a symbol for each layer line or for each group's text.</summary>
    Public Enum TextLabelSymbols As Integer
        SymbolForEachVariable = 0
        SymbolForEachText = 1
    End Enum

End Module
End Namespace
