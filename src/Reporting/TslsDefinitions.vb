' Declares the record structures that the reporting code fills and passes around: score
' parameters, per-group and overall T2 statistics with their Bartlett values, column storage for
' selected variables, TSLS results, bounded parameter sets, and a family of summary and option
' records. Most structures implement ICloneable with a Clone that builds a fresh instance, assigns
' its scalars and strings, and gives each allocated array its own copy with Array.Clone, so
' writing to the copy's arrays leaves the source alone. Nested structures are copied through their
' own Clone, either directly or element by element in a loop. Arrays of structures copied by
' Array.Clone alone still share the arrays held inside their elements. The structures from
' RecordState onward have no Clone, so copying one by assignment shares every array and object
' reference it holds.
Imports System.Math

Namespace Reporting
''' <summary>
''' The module is Friend, so every type declared in it is usable only inside this assembly even
''' though each type and field is marked Public.
''' </summary>
Friend Module TslsDefinitions
''' <summary>
''' Holds the settings and computed values of one scoring run as value fields, plus two nested
''' values T and CI. Assigning a P2ScoreType already copies the numeric fields, so Clone matters for
''' T and CI, which it copies through their own Clone methods rather than by assignment.
''' </summary>
<Serializable()> Public Structure P2ScoreType
    Implements System.ICloneable

    ''' <summary>
    ''' Builds a fresh P, copies every field into it and returns it boxed as Object, as ICloneable
    ''' requires; callers cast it back with CType, as the other Clone methods here do. The method is
    ''' Friend, so code outside this assembly reaches it only through an ICloneable reference.
    ''' </summary>
    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New P2ScoreType

        P.Active = Active
        P.Alpha = Alpha
        P.PolyOrder = PolyOrder
        P.MaxN = MaxN
        P.NumSteps = NumSteps
        P.NumBins = NumBins
        P.Reduct = Reduct
        P.N = N
        P.M1 = M1
        P.M2 = M2
        P.N1 = N1
        P.N2 = N2
        P.A = A
        P.B = B
        P.C = C
        P.D = D
        P.Delta = Delta
        P.Diff = Diff
        P.DX = DX
        P.DY = DY
        P.FY = FY
        P.OddsRatio = OddsRatio
        P.P1 = P1
        P.P2 = P2
        P.P1T = P1T
        P.P2T = P2T
        P.RSum = RSum
        P.Pi1 = Pi1
        P.Pi2 = Pi2
        P.LPi1 = LPi1
        P.LPi2 = LPi2
        P.LQi1 = LQi1
        P.LQi2 = LQi2

        P.NFlag = NFlag
        P.RatHat = RatHat
        P.Ratio = Ratio
        ' T and CI are passed through their own Clone and cast back to their declared types, so
        ' the copy is only as separate from the source as those Clone methods make it.
        P.T = CType(T.Clone, Reporting2.SimulationParams)
        P.TType = TType
        P.CI = CType(CI.Clone, EstimateTypes.ConLimType)
        P.ZeroMethod = ZeroMethod
        P.ZeroValue = ZeroValue
        Clone = P
    End Function

    ''' <summary>
    ''' An Integer holding a VB Boolean stores CInt(True), which is -1, or 0 for False, so tests
    ''' should compare against 0 rather than against 1.
    ''' </summary>
    Public Active As Integer         'CHANGED 1/22/98 - True/False

    Public Alpha As Double
    Public PolyOrder As Integer

    Public MaxN As Double            'User Spec if Group 2 not specified
    Public NumSteps As Integer
    Public NumBins As Integer
    Public Reduct As Double


    Public N As Double
    Public M1 As Double
    Public M2 As Double
    Public N1 As Double
    Public N2 As Double
    Public A As Double
    Public B As Double
    Public C As Double
    Public D As Double
    Public Delta As Double
    Public Diff As Double
    Public DX As Double
    Public DY As Double
    Public FY As Double
    Public OddsRatio As Double
    Public P1 As Double
    Public P2 As Double
    Public P1T As Double
    Public P2T As Double
    Public RSum As Double

    Public Pi1 As Double
    Public Pi2 As Double

    Public LPi1 As Double
    Public LPi2 As Double
    Public LQi1 As Double
    Public LQi2 As Double
    Public NFlag As Integer
    Public RatHat As Double
    Public Ratio As Double
    ''' <summary>
    ''' T2 is cloned through its Clone in P2ScoreType.Clone, so any type used here has to keep a
    ''' Clone whose result casts back to SimulationParams.
    ''' </summary>
    Public T As Reporting2.SimulationParams
    Public TType As Integer
    ''' <summary>
    ''' Cloned the same way as T, so its type must keep a Clone whose result casts back to
    ''' ConLimType.
    ''' </summary>
    Public CI As EstimateTypes.ConLimType
    Public ZeroMethod As Integer
    Public ZeroValue As Double

End Structure


''' <summary>
''' Per-group record that T2Type keeps in its G array: one-dimensional arrays ECorr, EVC and Mean,
''' two-dimensional arrays Ss and Vc, a Bartlett record, a label, the group number and a count N.
''' </summary>
<Serializable()> Public Structure T2GroupType
    Implements System.ICloneable

    ''' <summary>
    ''' Copies scalars and the string Label directly, since a .NET string cannot be changed in
    ''' place, and gives each allocated array a copy of its own.
    ''' </summary>
    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New T2GroupType

        ' Bart is a structure field and so is never Nothing; its Clone always runs and the boxed
        ' result is cast back to BartlettType.
        P.Bart = CType(Bart.Clone, BartlettType)
        ' Each array is copied only when allocated; P starts with default fields, so an array that
        ' is Nothing in the source stays Nothing in the copy.
        If ECorr IsNot Nothing Then
            P.ECorr = CType(ECorr.Clone, Double())
        End If
        If EVC IsNot Nothing Then
            P.EVC = CType(EVC.Clone, Double())
        End If
        P.GroupNum = GroupNum
        P.Label = Label
        P.LDetCorr = LDetCorr
        P.LDetVC = LDetVC
        ' Value is an Object; when it holds a reference-type object, source and clone point at
        ' that same object after this assignment.
        P.Value = Value
        P.N = N
        If Mean IsNot Nothing Then
            P.Mean = CType(Mean.Clone, Double())
        End If

        If Ss IsNot Nothing Then
            ' Array.Clone on a Double(,) keeps both dimensions, so the CType to Double(,)
            ' succeeds; a 3 by 3 Ss gives a new 3 by 3 array with the same nine values that can be
            ' changed without touching the source.
            P.Ss = CType(Ss.Clone, Double(,))
        End If

        If Vc IsNot Nothing Then
            P.Vc = CType(Vc.Clone, Double(,))
        End If

        Clone = P
    End Function

    Public Bart As BartlettType
    Public ECorr() As Double
    Public EVC() As Double
    Public GroupNum As Integer
    Public Label As String
    Public LDetCorr As Double
    Public LDetVC As Double
    Public Value As Object
    Public N As Integer
    Public Mean() As Double
    Public Ss(,) As Double
    Public Vc(,) As Double
End Structure

''' <summary>
''' Holds only Double and Integer fields, so Clone produces the same result as a plain assignment;
''' T2GroupType and T2VarType call it for their Bart fields.
''' </summary>
<Serializable()> Public Structure BartlettType
    Implements System.ICloneable

    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New BartlettType

        P.Cs = Cs
        P.CSProb = CSProb
        P.Df1 = Df1
        P.Df2 = Df2
        P.ErrFlag = ErrFlag
        P.FA1S = FA1S
        P.F = F
        P.FProb = FProb
        P.GA1S = GA1S
        P.H1Logs = H1Logs
        P.M = M
        Clone = P
    End Function


    Public Cs As Double
    Public CSProb As Double
    Public Df1 As Double
    Public Df2 As Double
    Public ErrFlag As Integer
    Public FA1S As Double
    Public F As Double
    Public FProb As Double
    Public GA1S As Double
    Public H1Logs As Double
    Public M As Double

End Structure


''' <summary>
''' Wraps one BartlettType; Clone copies Bart, its only field, so a field added here stays at its
''' default in every copy unless Clone is extended too.
''' </summary>
<Serializable()> Public Structure T2VarType
    Implements System.ICloneable

    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New T2VarType
        P.Bart = CType(Bart.Clone, BartlettType)
        Clone = P
    End Function
    Public Bart As BartlettType

End Structure

''' <summary>
''' One set of T2 statistics with their degrees of freedom, probabilities and counters; T2Type keeps
''' one of these in t2 and an array of them in T2O.
''' </summary>
<Serializable()> Public Structure T2ResultsType
    Implements System.ICloneable

    ''' <summary>
    ''' Scalars are assigned; the four arrays Diff, T2MCCnt, T2MCProb and V are copied only when
    ''' allocated.
    ''' </summary>
    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New T2ResultsType

        If Diff IsNot Nothing Then
            P.Diff = CType(Diff.Clone, Double())
        End If
        P.Df1 = Df1
        P.Df2 = Df2
        P.F = F
        P.T = T
        P.t2 = t2
        P.T2Alone = T2Alone
        P.T2AloneProb = T2AloneProb
        P.T2Con = T2Con
        P.T2ConDF = T2ConDF
        P.T2ConProb = T2ConProb
        P.T2Omit = T2Omit
        P.T2OmitProb = T2OmitProb
        P.T2Prob = T2Prob

        If T2MCCnt IsNot Nothing Then
            ' T2MCCnt and T2MCProb are arrays and get copies, while T2MCSCnt, T2MCCCnt, T2MCSProb
            ' and T2MCCProb beside them are scalars assigned directly.
            P.T2MCCnt = CType(T2MCCnt.Clone, Double())
        End If
        P.T2MCSCnt = T2MCSCnt
        P.T2MCCCnt = T2MCCCnt
        If T2MCProb IsNot Nothing Then
            P.T2MCProb = CType(T2MCProb.Clone, Double())
        End If
        P.T2MCSProb = T2MCSProb
        P.T2MCCProb = T2MCCProb

        P.T2Star = T2Star
        P.T2StarDF = T2StarDF
        P.T2StarProb = T2StarProb

        If V IsNot Nothing Then
            ' V is an array of structures copied by Array.Clone, which copies each element's Bart
            ' as a value; since BartlettType holds no arrays, the copied elements share nothing
            ' with the source.
            P.V = CType(V.Clone, T2VarType())
        End If
        Clone = P
    End Function
    Public Diff() As Double
    Public Df1 As Double
    Public Df2 As Double
    Public F As Double
    Public T As Double
    Public t2 As Double
    Public T2Alone As Double
    Public T2AloneProb As Double
    Public T2Con As Double
    Public T2ConDF As Double
    Public T2ConProb As Double
    Public T2Omit As Double
    Public T2OmitProb As Double
    Public T2Prob As Double

    Public T2MCCnt() As Double
    Public T2MCSCnt As Double
    Public T2MCCCnt As Double
    Public T2MCProb() As Double
    Public T2MCSProb As Double
    Public T2MCCProb As Double

    Public T2Star As Double
    Public T2StarDF As Double
    Public T2StarProb As Double

    Public V() As T2VarType

End Structure

''' <summary>
''' Top-level T2 record: the alpha level, format strings, display switches, per-group records in G,
''' the Group object matrix, the Ri and RD arrays, the overall results in t2, further result sets in
''' T2O and Bartlett records in V.
''' </summary>
<Serializable()> Public Structure T2Type
    Implements System.ICloneable

    ''' <summary>
    ''' Scalars and format strings are assigned; the arrays G, Group, Ri, RD, T2O and V are copied
    ''' only when allocated, and t2 goes through its own Clone.
    ''' </summary>
    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New T2Type

        P.Alpha = Alpha
        P.AlphaCL = AlphaCL
        P.ErrFlag = ErrFlag
        P.FmtEigen = FmtEigen
        P.FmtCorr = FmtCorr
        P.FmtDet = FmtDet
        P.FmtMean = FmtMean
        P.FmtProb = FmtProb
        P.FmtT2 = FmtT2
        P.FmtVC = FmtVC

        If G IsNot Nothing Then
            ' G is copied with Array.Clone, which copies each T2GroupType value but not the arrays
            ' inside it, so the clone's G(i).Mean, Ss, Vc, ECorr and EVC are the same array
            ' objects as the source's, and element writes to them show in both.
            P.G = CType(G.Clone, T2GroupType())
        End If
        If Group IsNot Nothing Then
            ' Group is Object(,); the new matrix holds the same object references as the source,
            ' so cells holding reference-type objects are shared.
            P.Group = CType(Group.Clone, Object(,))
        End If
        P.MCSamples = MCSamples
        P.NG = NG
        P.NGroup = NGroup
        P.Nobs = Nobs
        P.NumPs = NumPs
        P.NumRows = NumRows
        P.NumXs = NumXs

        P.NumVars = NumVars
        If Ri IsNot Nothing Then
            P.Ri = CType(Ri.Clone, Integer())
        End If
        If RD IsNot Nothing Then
            P.RD = CType(RD.Clone, Double())
        End If

        P.ShowBart = ShowBart
        P.ShowCI = ShowCI
        P.ShowCorrEigen = ShowCorrEigen
        P.ShowMean = ShowMean
        P.ShowT2 = ShowT2
        P.ShowT2O = ShowT2O
        P.ShowVCEigen = ShowVCEigen
        P.ShowWCorr = ShowWCorr
        ' t2 is a structure field and is never Nothing, so it is cloned with no check, and its own
        ' Clone gives it separate Diff, T2MCCnt, T2MCProb and V arrays.
        P.t2 = CType(t2.Clone, T2ResultsType)
        If T2O IsNot Nothing Then
            ' T2O is copied with Array.Clone, so each copied element still shares its Diff,
            ' T2MCCnt, T2MCProb and V arrays with the matching source element.
            P.T2O = CType(T2O.Clone, T2ResultsType())
        End If
        If V IsNot Nothing Then
            P.V = CType(V.Clone, T2VarType())
        End If

        Clone = P
    End Function
    Public Alpha As Double
    Public AlphaCL As String
    Public ErrFlag As Integer
    Public FmtEigen As String
    Public FmtCorr As String
    Public FmtDet As String
    Public FmtMean As String
    Public FmtProb As String
    Public FmtT2 As String
    Public FmtVC As String
    Public G() As T2GroupType
    Public Group(,) As Object
    Public MCSamples As Integer
    Public NG As Integer
    Public NGroup As Integer
    Public Nobs As Integer
    Public NumPs As Integer
    Public NumRows As Integer
    Public NumXs As Integer

    Public NumVars As Integer
    Public Ri() As Integer
    Public RD() As Double
    Public ShowBart As Integer       'True/False
    Public ShowCI As Integer         'True/False
    ''' <summary>
    ''' These Show flags are Integers like ShowBart and ShowCI above and hold the same -1 or 0
    ''' values.
    ''' </summary>
    Public ShowCorrEigen As Integer
    Public ShowMean As Integer
    Public ShowT2 As Integer
    Public ShowT2O As Integer
    Public ShowVCEigen As Integer
    Public ShowWCorr As Integer

    Public t2 As T2ResultsType
    Public T2O() As T2ResultsType
    Public V() As T2VarType

End Structure


''' <summary>
''' Describes one stored variable by its name, column count and first and last column numbers. Its
''' fields are Integers and a string, so Clone gives the same result as assignment;
''' StorageType.Clone calls it for each SV element.
''' </summary>
<Serializable()> Public Structure MLStoreType
    Implements System.ICloneable

    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New MLStoreType

        P.Active = Active

        P.Name = Name
        P.NCols = NCols
        P.FCol = FCol
        P.LCol = LCol
        Clone = P
    End Function

    Public Active As Integer             'CHANGED 1/22/98 - True/False
    'True when selected by user
    Public Name As String           'name given to this variable
    Public NCols As Integer         'number of columns (1 for real, I for complex)
    Public FCol As Integer          'First column # of this variable
    Public LCol As Integer          'Last column   of this variable

End Structure

''' <summary>
''' Tracks the variables a user selected for column storage: SV holds one MLStoreType per variable
''' and NCols a per-variable column count, with counters NumSV and NumSVC and offsets beside them.
''' </summary>
<Serializable()> Public Structure StorageType
    Implements System.ICloneable

    ''' <summary>
    ''' Strings and scalars are assigned, NCols gets its own copy when allocated, and SV is rebuilt
    ''' one element at a time.
    ''' </summary>
    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New StorageType
        Dim I, UB As Integer


        P.DesCol = DesCol

        P.ErrStr = ErrStr
        P.FirstCol = FirstCol
        P.IDstr = IDstr
        If NCols IsNot Nothing Then
            P.NCols = CType(NCols.Clone, Integer())
        End If
        P.NumSV = NumSV
        P.NumSVC = NumSVC
        P.RtOffset = RtOffset
        ' SV is deep-copied element by element: after the ReDim, each slot receives its source
        ' element's Clone cast back to MLStoreType, and a Nothing SV leaves P.SV Nothing.
        If SV IsNot Nothing Then
            UB = SV.GetUpperBound(0)                                       'Row Dimension
            ReDim P.SV(UB)
            For I = 0 To UB
                P.SV(I) = CType(SV(I).Clone, MLStoreType)
            Next
        End If
        P.Optionn = Optionn

        Clone = P
    End Function

    Public DesCol As Integer
    Public ErrStr As String
    Public FirstCol As Integer
    Public IDstr As String          'Needed for the Parse Routines in the stats window
    Public NCols() As Integer       'Number of columns needed to store variable
    Public NumSV As Integer
    Public NumSVC As Integer        'Number of variables selected by user
    Public RtOffset As Integer      'This keeps var count in sync with col count
    Public SV() As MLStoreType
    Public Optionn As Integer

End Structure


''' <summary>
''' Stores one TSLS estimation: coefficients and variance matrices for the fit (Beta, VC) and their
''' OLS counterparts (BetaOLS, VCOLS), the arrays ending in stg1, descriptive arrays such as Mean,
''' SD, MinHold and MaxHold, row bookkeeping, sums of squares and degrees of freedom for both fits,
''' Hausman values, index spans and the variable lists.
''' </summary>
<Serializable()> Public Structure TSLSType
    Implements System.ICloneable

    ''' <summary>
    ''' Copies each allocated array with Array.Clone, keeping the shape of rectangular ones such as
    ''' AX, VC, VCOLS, XZXI, BetaStg1 and SbStg1, and assigns every scalar.
    ''' </summary>
    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New TSLSType

        ' Arrays guarded this way may be Nothing when Clone runs, so a partly built result can
        ' still be cloned and its missing arrays stay Nothing in the copy.
        If AX IsNot Nothing Then
            P.AX = CType(AX.Clone, Double(,))
        End If
        If Beta IsNot Nothing Then
            P.Beta = CType(Beta.Clone, Double())
        End If
        If BetaOLS IsNot Nothing Then
            P.BetaOLS = CType(BetaOLS.Clone, Double())
        End If
        If VCOLS IsNot Nothing Then
            P.VCOLS = CType(VCOLS.Clone, Double(,))
        End If
        If XZXI IsNot Nothing Then
            P.XZXI = CType(XZXI.Clone, Double(,))
        End If
        P.NumRowsTotal = NumRowsTotal
        P.NumRowsAfterFilter = NumRowsAfterFilter
        P.NumRowsNoMissing = NumRowsNoMissing
        If BetaStg1 IsNot Nothing Then
            P.BetaStg1 = CType(BetaStg1.Clone, Double(,))
        End If

        If Collab IsNot Nothing Then
            P.Collab = CType(Collab.Clone, String())
        End If
        If MaxHold IsNot Nothing Then
            P.MaxHold = CType(MaxHold.Clone, Double())
        End If
        If MinHold IsNot Nothing Then
            P.MinHold = CType(MinHold.Clone, Double())
        End If
        If Mean IsNot Nothing Then
            P.Mean = CType(Mean.Clone, Double())
        End If
        If Sum IsNot Nothing Then
            P.Sum = CType(Sum.Clone, Double())
        End If
        If SD IsNot Nothing Then
            P.SD = CType(SD.Clone, Double())
        End If
        If RowsAfterFilter IsNot Nothing Then
            P.RowsAfterFilter = CType(RowsAfterFilter.Clone, Integer())
        End If
        If RowsNoMissing IsNot Nothing Then
            P.RowsNoMissing = CType(RowsNoMissing.Clone, Integer())
        End If

        If TypeStr IsNot Nothing Then
            P.TypeStr = CType(TypeStr.Clone, String())
        End If
        If VC IsNot Nothing Then
            P.VC = CType(VC.Clone, Double(,))
        End If
        ' y, yHat and Resid are declared as Integer arrays, so the CType casts here must name
        ' Integer() to match.
        If y IsNot Nothing Then
            P.y = CType(y.Clone, Integer())
        End If
        If yHat IsNot Nothing Then
            P.yHat = CType(yHat.Clone, Integer())
        End If
        If Resid IsNot Nothing Then
            P.Resid = CType(Resid.Clone, Integer())
        End If
        If SbStg1 IsNot Nothing Then
            P.SbStg1 = CType(SbStg1.Clone, Double(,))
        End If
        If DFEstg1 IsNot Nothing Then
            P.DFEstg1 = CType(DFEstg1.Clone, Integer())
        End If
        If DFMstg1 IsNot Nothing Then
            P.DFMstg1 = CType(DFMstg1.Clone, Integer())
        End If
        If DFTstg1 IsNot Nothing Then
            P.DFTstg1 = CType(DFTstg1.Clone, Integer())
        End If
        If MSEstg1 IsNot Nothing Then
            P.MSEstg1 = CType(MSEstg1.Clone, Double())
        End If
        If R2stg1 IsNot Nothing Then
            P.R2stg1 = CType(R2stg1.Clone, Double())
        End If

        P.Intercept = Intercept
        P.iXex_First = iXex_First
        P.iXex_Last = iXex_Last
        P.iXiv_First = iXiv_First
        P.iXiv_Last = iXiv_Last
        P.iVen_First = iVen_First
        P.iVen_Last = iVen_Last
        P.iY = iY
        P.N = N
        P.NumXexVars = NumXexVars
        P.NumXivVars = NumXivVars
        P.NumVenVars = NumVenVars
        P.NumVars = NumVars
        P.Kex = Kex
        P.Ken = Ken
        P.Kiv = Kiv
        P.Kx = Kx
        P.Kz = Kz
        P.SSM = SSM
        P.MSE = MSE
        P.SSE = SSE
        P.SST = SST
        P.SSMean = SSMean
        P.R2 = R2
        P.RootMSE = RootMSE
        P.SSMOLS = SSMOLS
        P.SSEOLS = SSEOLS
        P.SSTOLS = SSTOLS
        P.MSEOLS = MSEOLS
        P.RootMSEOLS = RootMSEOLS
        P.R2OLS = R2OLS
        P.SSMeanOLS = SSMeanOLS

        P.HausmanX2 = HausmanX2
        P.HausmanPr = HausmanPr
        P.DFT = DFT
        P.DFM = DFM
        P.DFE = DFE
        P.DFEOLS = DFEOLS
        P.DFMOLS = DFMOLS
        P.DFTOLS = DFTOLS

        ' Unlike the arrays above, these five FactorType arrays and VT are cloned with no Nothing
        ' check, so each must be allocated before Clone is called, or the call on it throws
        ' NullReferenceException.
        P.XexVars = CType(XexVars.Clone, Factors.FactorType())
        P.XivVars = CType(XivVars.Clone, Factors.FactorType())
        P.VenVars = CType(VenVars.Clone, Factors.FactorType())
        P.YVars = CType(YVars.Clone, Factors.FactorType())
        P.Vars = CType(Vars.Clone, Factors.FactorType())

        P.VT = CType(VT.Clone, Values.ValueType())

        Clone = P
    End Function

    Public AX(,) As Double
    Public Beta() As Double
    Public BetaOLS() As Double
    Public BetaStg1(,) As Double
    Public Collab() As String
    Public MaxHold() As Double
    Public MinHold() As Double
    Public Mean() As Double
    Public Sum() As Double
    Public SD() As Double
    Public SbStg1(,) As Double
    Public RowsAfterFilter() As Integer
    Public RowsNoMissing() As Integer
    Public y() As Integer
    Public yHat() As Integer
    Public Resid() As Integer
    Public TypeStr() As String
    Public VC(,) As Double

    Public VCOLS(,) As Double
    Public XZXI(,) As Double
    Public DFEstg1() As Integer
    Public DFMstg1() As Integer
    Public DFTstg1() As Integer
    Public MSEstg1() As Double
    Public R2stg1() As Double

    Public DFE As Integer
    Public DFM As Integer
    Public DFT As Integer
    Public DFEOLS As Integer
    Public DFMOLS As Integer
    Public DFTOLS As Integer

    Public Intercept As Integer
    ''' <summary>
    ''' The iXex, iXiv and iVen pairs each bound a span of indices by a first and a last value, and
    ''' iY is a single index; Clone copies all seven as plain Integers.
    ''' </summary>
    Public iXex_First As Integer
    Public iXex_Last As Integer
    Public iXiv_First As Integer
    Public iXiv_Last As Integer
    Public iVen_First As Integer
    Public iVen_Last As Integer
    Public iY As Integer

    Public N As Integer
    Public NumXexVars As Integer
    Public NumXivVars As Integer
    Public NumVenVars As Integer
    Public NumVars As Integer
    Public NumRowsTotal As Integer
    Public NumRowsAfterFilter As Integer
    Public NumRowsNoMissing As Integer
    Public Kex As Integer
    Public Ken As Integer
    Public Kiv As Integer
    Public Kx As Integer
    Public Kz As Integer
    Public SSM As Double
    Public SSE As Double
    Public SST As Double
    Public MSE As Double
    Public RootMSE As Double
    Public R2 As Double
    Public SSMean As Double
    Public SSMOLS As Double
    Public SSEOLS As Double
    Public SSTOLS As Double
    Public MSEOLS As Double
    Public RootMSEOLS As Double
    Public R2OLS As Double
    Public SSMeanOLS As Double

    'Hausman Test
    Public HausmanX2 As Double
    Public HausmanPr As Double

    ''' <summary>
    ''' These five FactorType arrays and VT below are the fields Clone copies without a Nothing
    ''' check.
    ''' </summary>
    Public XexVars() As Factors.FactorType
    Public XivVars() As Factors.FactorType
    Public VenVars() As Factors.FactorType
    Public YVars() As Factors.FactorType
    Public Vars() As Factors.FactorType
    Public VT() As Values.ValueType
End Structure

''' <summary>
''' One iteration record with a Beta vector, the iteration number iter and the value Obj; Clone
''' gives the copy its own Beta array when Beta is allocated.
''' </summary>
<Serializable()> Public Structure FBIterType
    Implements System.ICloneable

    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New FBIterType

        If Beta IsNot Nothing Then
            P.Beta = CType(Beta.Clone, Double())
        End If
        P.iter = iter
        P.Obj = Obj

        Clone = P
    End Function

    Public Beta() As Double
    Public iter As Integer
    Public Obj As Double
End Structure

''' <summary>
''' Describes one parameter: its values, bounds, start value, gradient, standard error, group and
''' naming strings, plus an XVar factor. Clone assigns the scalars and strings and obtains XVar
''' through its own Clone.
''' </summary>
<Serializable()> Public Structure FBBetaType
    Implements System.ICloneable

    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New FBBetaType

        P.Beta = Beta
        P.BetaName = BetaName
        P.Discrete = Discrete
        P.FBeta = FBeta
        P.FixedBound = FixedBound
        P.Gradient = Gradient
        P.Group = Group
        P.Name = Name
        P.NameComp = NameComp
        P.NameType = NameType
        P.LowerBound = LowerBound
        P.StartValue = StartValue
        P.StdErr = StdErr
        P.T = T
        ' The field is declared as [Type] because Type is a VB keyword; after the dot in P.Type no
        ' brackets are needed.
        P.Type = [Type]
        P.UpperBound = UpperBound
        P.Value = Value
        P.VIndex = VIndex

        ' XVar is a field of a value type holder and is cloned with no check, then cast back to
        ' Factors.FactorType.
        P.XVar = CType(XVar.Clone, Factors.FactorType)
        P.VRType = VRType
        Clone = P
    End Function

    Public Beta As Double
    Public BetaName As String
    Public Discrete As Integer
    Public FBeta As Double
    Public FixedBound As Double
    Public Gradient As Double
    Public Group As Integer
    Public Name As String            'parm name
    Public NameComp As String        'used to identify the parm
    Public NameType As String        'used to identify the parm
    Public LowerBound As Double
    Public StartValue As Double
    Public StdErr As Double
    Public T As Double
    Public [Type] As Integer
    Public UpperBound As Double
    Public Value As Double
    Public VIndex As Integer
    Public XVar As Factors.FactorType

    Public VRType As Integer

End Structure

''' <summary>
''' Holds one chart's settings, labels, a Names array, two FBBetaType arrays and an Indices array.
''' It is not marked Serializable, unlike the FBBetaType elements it contains, so formatter-based
''' serialization refuses it and anything holding it.
''' </summary>
Public Structure ChartData
    Implements System.ICloneable

    ''' <summary>
    ''' Assigns the scalars and strings, copies Names and Indices with Array.Clone, and rebuilds
    ''' Betas and Coefficients one element at a time.
    ''' </summary>
    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New ChartData
        Dim UB1, I, UB2, J As Integer

        P.Iterations = Iterations
        P.SampleSize = SampleSize
        P.Tolerance = Tolerance
        P.Bandwidth = Bandwidth
        P.Folds = Folds
        P.Threshold = Threshold
        P.Seed = Seed
        P.MaxLag = MaxLag
        P.Weight = Weight
        P.Title = Title
        P.OutputPath = OutputPath
        P.InputFile = InputFile
        P.ColumnCount = ColumnCount
        P.Label29 = Label29
        P.Caption = Caption
        P.Footer = Footer
        P.Notes = Notes
        If Names IsNot Nothing Then
            P.Names = CType(Names.Clone, String())
        End If
        P.Level = Level
        P.Mean4 = Mean4
        P.Variance = Variance
        P.Scale = Scale
        P.Rank = Rank
        P.Order = Order
        P.Offset = Offset
        P.Method = Method
        P.Rate = Rate
        P.StartIndex = StartIndex
        P.EndIndex = EndIndex
        P.FirstRow = FirstRow
        P.LastRow = LastRow
        P.Count = Count
        P.Kind = Kind
        P.Flags = Flags
        P.Mode = Mode
        P.Dimension = Dimension
        P.LowerBound4 = LowerBound4
        P.UpperBound4 = UpperBound4
        P.Shift = Shift
        P.Slope = Slope
        P.Intercept2 = Intercept2
        P.Curvature = Curvature
        P.Repeats = Repeats
        P.StepSize = StepSize
        P.MinValue = MinValue
        P.MaxValue = MaxValue
        P.Epsilon = Epsilon
        P.Penalty = Penalty
        P.Gamma = Gamma
        P.Lambda = Lambda
        P.Beta3 = Beta3
        ' Betas is copied element by element rather than with Array.Clone, so each element passes
        ' through FBBetaType.Clone and gets its XVar through XVar's own Clone; a Betas with UB1 =
        ' 4 yields five cloned elements.
        If Betas IsNot Nothing Then
            UB1 = Betas.GetUpperBound(0)
            ReDim P.Betas(UB1)
            For I = 0 To UB1
                P.Betas(I) = CType(Betas(I).Clone, FBBetaType)
            Next
        End If
        ' Coefficients follows the same element-by-element pattern as Betas, using its own bound
        ' UB2 and counter J.
        If Coefficients IsNot Nothing Then
            UB2 = Coefficients.GetUpperBound(0)
            ReDim P.Coefficients(UB2)
            For J = 0 To UB2
                P.Coefficients(J) = CType(Coefficients(J).Clone, FBBetaType)
            Next
        End If
        If Indices IsNot Nothing Then
            P.Indices = CType(Indices.Clone, Integer())
        End If
        P.Scalar = Scalar
        Clone = P
    End Function

    Public Iterations As Integer
    Public SampleSize As Integer
    Public Tolerance As Double
    Public Bandwidth As Double
    Public Folds As Integer
    Public Threshold As Double
    Public Seed As Integer
    Public MaxLag As Integer
    Public Weight As Double
    Public Title As String
    Public OutputPath As String
    Public InputFile As String
    Public ColumnCount As Integer
    Public Label29 As String
    Public Caption As String
    Public Footer As String
    Public Notes As String
    Public Names() As String
    Public Level As Integer
    Public Mean4 As Double
    Public Variance As Double
    Public Scale As Double
    Public Rank As Integer
    Public Order As Integer
    Public Offset As Double
    Public Method As String
    Public Rate As Double
    Public StartIndex As Integer
    Public EndIndex As Integer
    Public FirstRow As Integer
    Public LastRow As Integer
    Public Count As Integer
    Public Kind As Integer
    Public Flags As Integer
    Public Mode As Integer
    Public Dimension As Integer
    Public LowerBound4 As Double
    Public UpperBound4 As Double
    Public Shift As Double
    Public Slope As Double
    Public Intercept2 As Double
    Public Curvature As Double
    Public Repeats As Integer
    Public StepSize As Double
    Public MinValue As Double
    Public MaxValue As Double
    Public Epsilon As Double
    Public Penalty As Double
    Public Gamma As Double
    Public Lambda As Double
    Public Beta3 As Double
    Public Betas() As FBBetaType
    Public Coefficients() As FBBetaType
    Public Indices() As Integer
    Public Scalar As Double

End Structure

''' <summary>
''' Holds N, the X and Y means and standard deviations, SXY and r as plain values, so Clone equals
''' assignment; GroupSummary clones it for each cell of its PairCorrelations and PairCovariances
''' matrices.
''' </summary>
<Serializable()> Public Structure CorrType
    Implements System.ICloneable

    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New CorrType

        P.N = N
        P.MeanX = MeanX
        P.MeanY = MeanY
        P.r = r
        P.SDX = SDX
        P.SDY = SDY
        P.SXY = SXY
        Clone = P
    End Function

    Public N As Double
    ''' <summary>
    ''' In VB the trailing As Double applies to all six names on this line, so each is a Double
    ''' field.
    ''' </summary>
    Public MeanX, MeanY, r, SDX, SDY, SXY As Double
End Structure


''' <summary>
''' A Low and High pair of values; Clone equals assignment, and TslsStageResults calls it for
''' FirstFit and SecondFit.
''' </summary>
Public Structure FitStats
    Implements System.ICloneable
    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New FitStats

        P.Low = Low
        P.High = High
        Clone = P
    End Function

    Public Low As Double
    Public High As Double
End Structure

''' <summary>
''' Value fields plus LimitType; Clone assigns the Doubles and obtains LimitType through its own
''' Clone, cast back to Constants.ConLimitType.
''' </summary>
Public Structure ResidualStats
    Implements System.ICloneable

    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New ResidualStats

        P.Value7 = Value7
        P.Minimum = Minimum
        P.Maximum = Maximum
        P.LimitType = CType(LimitType.Clone, Constants.ConLimitType)
        P.Lower = Lower
        P.Upper = Upper
        P.Width = Width
        P.Center = Center
        P.Margin = Margin
        P.Spread = Spread
        P.Skew = Skew
        P.Kurtosis = Kurtosis
        P.Bias = Bias
        P.Coverage = Coverage
        P.Quantile = Quantile
        P.Sigma = Sigma
        P.Tail = Tail
        P.Pivot = Pivot
        ' Step is a VB keyword, so the field is declared as [Step]; P.Step after the dot needs no
        ' brackets, but the unqualified source field does.
        P.Step = [Step]
        P.Ratio3 = Ratio3
        P.Total = Total
        Clone = P
    End Function

    Public Value7 As Double
    Public Minimum As Double
    Public Maximum As Double
    Public LimitType As Constants.ConLimitType
    Public Lower As Double
    Public Upper As Double
    Public Width As Double
    Public Center As Double

    Public Margin As Double
    Public Spread As Double
    Public Skew As Double
    Public Kurtosis As Double
    Public Bias As Double
    Public Coverage As Double
    Public Quantile As Double
    Public Sigma As Double
    Public Tail As Double

    Public Pivot As Double
    Public [Step] As Double
    Public Ratio3 As Double
    Public Total As Double

End Structure


''' <summary>
''' Five Double values; Clone equals assignment, and TslsStageResults holds two of these as
''' LowerBounds and UpperBounds.
''' </summary>
Public Structure Bounds2
    Implements System.ICloneable

    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New Bounds2

        P.Sum5 = Sum5
        P.SumSquares = SumSquares
        P.Skewness = Skewness
        P.Excess = Excess
        P.Range = Range
        Clone = P
    End Function

    Public Sum5 As Double
    Public SumSquares As Double
    Public Skewness As Double
    Public Excess As Double
    Public Range As Double

End Structure

''' <summary>
''' Results for one stage: Double arrays for coefficients, standard errors, fitted values, residuals
''' and related series, nested ResidualStats, FitStats and Bounds2 values, axis labels, and row,
''' column and degree-of-freedom counts.
''' </summary>
Public Structure TslsStageResults
    Implements System.ICloneable

    ''' <summary>
    ''' Copies each allocated Double array, assigns the labels and counts, and calls Clone on each
    ''' nested structure.
    ''' </summary>
    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New TslsStageResults

        If Coefficients IsNot Nothing Then
            P.Coefficients = CType(Coefficients.Clone, Double())
        End If
        If StdErrors IsNot Nothing Then
            P.StdErrors = CType(StdErrors.Clone, Double())
        End If
        ' ResidualStatsValue, FirstFit, SecondFit, LowerBounds and UpperBounds are structure
        ' fields and never Nothing, so each is cloned with no check.
        P.ResidualStatsValue = CType(ResidualStatsValue.Clone, ResidualStats)
        If Instruments IsNot Nothing Then
            P.Instruments = CType(Instruments.Clone, Double())
        End If
        If Fitted IsNot Nothing Then
            P.Fitted = CType(Fitted.Clone, Double())
        End If
        If Leverage IsNot Nothing Then
            P.Leverage = CType(Leverage.Clone, Double())
        End If
        If Residuals IsNot Nothing Then
            P.Residuals = CType(Residuals.Clone, Double())
        End If
        If Variances IsNot Nothing Then
            P.Variances = CType(Variances.Clone, Double())
        End If
        If Weights IsNot Nothing Then
            P.Weights = CType(Weights.Clone, Double())
        End If
        If Means IsNot Nothing Then
            P.Means = CType(Means.Clone, Double())
        End If
        If Totals IsNot Nothing Then
            P.Totals = CType(Totals.Clone, Double())
        End If
        P.LabelX = LabelX
        P.LabelY = LabelY
        P.FirstFit = CType(FirstFit.Clone, FitStats)
        P.SecondFit = CType(SecondFit.Clone, FitStats)
        P.RowCount = RowCount
        P.ColumnCount = ColumnCount
        P.StageIndex = StageIndex
        P.DegreesFree = DegreesFree
        P.DegreesModel = DegreesModel
        P.DegreesTotal = DegreesTotal
        If Slopes IsNot Nothing Then
            P.Slopes = CType(Slopes.Clone, Double())
        End If
        If Intercepts IsNot Nothing Then
            P.Intercepts = CType(Intercepts.Clone, Double())
        End If
        If Predictions IsNot Nothing Then
            P.Predictions = CType(Predictions.Clone, Double())
        End If
        P.LowerBounds = CType(LowerBounds.Clone, Bounds2)
        P.UpperBounds = CType(UpperBounds.Clone, Bounds2)
        P.SumSquares = SumSquares
        P.MeanSquare = MeanSquare
        P.RootMeanSquare = RootMeanSquare
        If Ranks IsNot Nothing Then
            P.Ranks = CType(Ranks.Clone, Double())
        End If
        If Scores IsNot Nothing Then
            P.Scores = CType(Scores.Clone, Double())
        End If
        If Offsets IsNot Nothing Then
            P.Offsets = CType(Offsets.Clone, Double())
        End If
        If Scales IsNot Nothing Then
            P.Scales = CType(Scales.Clone, Double())
        End If
        If Centers IsNot Nothing Then
            P.Centers = CType(Centers.Clone, Double())
        End If
        If Spreads IsNot Nothing Then
            P.Spreads = CType(Spreads.Clone, Double())
        End If
        Clone = P
    End Function

    Public Coefficients() As Double
    Public StdErrors() As Double
    Public ResidualStatsValue As ResidualStats
    Public Instruments() As Double
    Public Fitted() As Double
    Public Leverage() As Double
    Public Residuals() As Double
    Public Variances() As Double
    Public Weights() As Double
    Public Means() As Double
    Public Totals() As Double
    Public LabelX As String
    Public LabelY As String
    Public FirstFit As FitStats
    Public SecondFit As FitStats
    Public RowCount As Integer
    Public ColumnCount As Integer
    Public StageIndex As Integer
    Public DegreesFree As Integer
    Public DegreesModel As Integer

    Public DegreesTotal As Integer

    Public Slopes() As Double
    Public Intercepts() As Double
    Public Predictions() As Double
    Public LowerBounds As Bounds2
    Public UpperBounds As Bounds2
    Public SumSquares As Double
    Public MeanSquare As Double
    Public RootMeanSquare As Double

    Public Ranks() As Double
    Public Scores() As Double
    Public Offsets() As Double
    Public Scales() As Double
    Public Centers() As Double
    Public Spreads() As Double

End Structure


''' <summary>
''' Collects Totals, per-group TslsStageResults, several Double matrices, and two CorrType matrices
''' PairCorrelations and PairCovariances.
''' </summary>
Public Structure GroupSummary
    Implements System.ICloneable

    ''' <summary>
    ''' Groups and the two CorrType matrices are deep-copied element by element; Totals and the
    ''' Double matrices are copied with Array.Clone.
    ''' </summary>
    Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim P As New GroupSummary
        Dim UB, I, Rows1, Cols1, M, N, Rows2, Cols2, X, Y As Integer

        If Totals IsNot Nothing Then
            P.Totals = CType(Totals.Clone, Double())
        End If
        ' Groups is copied element by element so each TslsStageResults passes through its own
        ' Clone and gets its own arrays; Array.Clone alone would leave the copies sharing those
        ' arrays with the source.
        If Groups IsNot Nothing Then
            UB = Groups.GetUpperBound(0)
            ReDim P.Groups(UB)
            For I = 0 To UB
                P.Groups(I) = CType(Groups(I).Clone, TslsStageResults)
            Next
        End If
        If CovarianceMatrix IsNot Nothing Then
            P.CovarianceMatrix = CType(CovarianceMatrix.Clone, Double(,))
        End If
        If CorrelationMatrix IsNot Nothing Then
            P.CorrelationMatrix = CType(CorrelationMatrix.Clone, Double(,))
        End If
        If ScatterMatrix IsNot Nothing Then
            P.ScatterMatrix = CType(ScatterMatrix.Clone, Double(,))
        End If
        If PairCorrelations IsNot Nothing Then
            ' GetUpperBound(0) and GetUpperBound(1) give the last row and column indices: a 4 by 3
            ' matrix yields Rows1 = 3 and Cols1 = 2, so ReDim P.PairCorrelations(3, 2) recreates a
            ' 4 by 3 matrix before the nested loops fill its 12 cells.
            Rows1 = PairCorrelations.GetUpperBound(0)
            Cols1 = PairCorrelations.GetUpperBound(1)
            ReDim P.PairCorrelations(Rows1, Cols1)
            For M = 0 To Rows1
                For N = 0 To Cols1
                    P.PairCorrelations(M, N) = CType(PairCorrelations(M, N).Clone, CorrType)
                Next
            Next
        End If
        ' PairCovariances is rebuilt the same way with Rows2, Cols2, X and Y; a Nothing matrix
        ' leaves the copy's field Nothing.
        If PairCovariances IsNot Nothing Then
            Rows2 = PairCovariances.GetUpperBound(0)
            Cols2 = PairCovariances.GetUpperBound(1)
            ReDim P.PairCovariances(Rows2, Cols2)
            For X = 0 To Rows2
                For Y = 0 To Cols2
                    P.PairCovariances(X, Y) = CType(PairCovariances(X, Y).Clone, CorrType)
                Next
            Next
        End If
        If Hat IsNot Nothing Then
            P.Hat = CType(Hat.Clone, Double(,))
        End If
        If Projection IsNot Nothing Then
            P.Projection = CType(Projection.Clone, Double(,))
        End If
        Clone = P
    End Function

    Public Totals() As Double
    Public Groups() As TslsStageResults
    Public CovarianceMatrix(,) As Double
    Public CorrelationMatrix(,) As Double
    Public ScatterMatrix(,) As Double
    Public PairCorrelations(,) As CorrType
    Public PairCovariances(,) As CorrType
    Public Hat(,) As Double
    Public Projection(,) As Double

End Structure

''' <summary>
''' Plain record with no Clone; assigning it copies the Integers and Elapsed but only the reference
''' held in Payload.
''' </summary>
Public Structure RecordState
    Public Status As Integer
    Public Payload As Object
    Public Attempts As Integer
    Public Elapsed As Double
    Public Code As Integer
    Public Retries As Integer
    Public Generation As Integer
End Structure

''' <summary>
''' Plain record of limits, a test statistic, p-value, power and effect, four EquivTestType results
''' and further Double terms; with no Clone, copies are made by assignment.
''' </summary>
Public Structure ComparisonResult
    Public LowerLimit As Double
    Public UpperLimit As Double
    Public LimitKind As Constants.ConLimitType
    Public TestStatistic As Double
    Public PValue As Double

    Public Power As Double
    Public Effect As Double
    Public TestLower As EstimateTypes.EquivTestType
    Public TestUpper As EstimateTypes.EquivTestType
    Public TestCombined As EstimateTypes.EquivTestType
    Public TestOverall As EstimateTypes.EquivTestType

    Public Rho As Double
    Public SdLower As Double
    Public SdUpper As Double
    Public Correlation As Double
    Public CovarianceTerm As Double
    Public Asymmetry As Double
    Public Scaling As Double
    Public Adjustment As Double
    Public Correction As Double
    Public Dispersion As Double
    Public Residual As Double
    Public GrandTotal As Double

End Structure

''' <summary>
''' Position and Length sit beside a Values array; assignment copies the two Integers but leaves
''' both copies pointing at the same Values array.
''' </summary>
Public Structure Observation
    Public Position As Integer
    Public Length As Integer
    Public Values() As Double
End Structure

''' <summary>
''' No Clone, so assignment shares Positions, Samples and Probabilities between copies while copying
''' Baseline, Span, Spacing and Mass.
''' </summary>
Public Structure WeightedSeries
    Public Positions() As Integer
    Public Baseline As Double
    Public Span As Integer
    Public Spacing As Double
    Public Samples() As Double
    Public Probabilities() As Double
    Public Mass As Double
End Structure

''' <summary>
''' Mostly scalar regression terms plus a Coefficients array that assignment shares between copies.
''' </summary>
Public Structure Coefficient
    Public MeanX2 As Double
    Public VarX As Double
    Public Covariance As Double
    Public Determinant As Double
    Public Dof As Integer
    Public BetaHat As Double
    Public StdErrBeta As Double
    Public LowBound As Double
    Public HighBound As Double
    Public SumResidSq As Double
    Public SumSq As Double
    Public Slope As Double
    Public Intercept3 As Double
    Public Variance As Double
    Public R22 As Double

    Public Coefficients() As Double

End Structure

''' <summary>
''' Broad options record: confidence and significance levels, format strings, five EquivTestType
''' tests, six bounds, display flags, many count settings, factor lists and an embedded MatchState
''' in ExtendedStats. With no Clone, assignment copies the scalars and the embedded MatchState by
''' value but shares every array.
''' </summary>
Public Structure AnalysisOptions
    Public Confidence As Double
    Public ReportTitle As String
    Public ReportFooter As String
    Public Significance As Double
    Public OutputFormat As String
    Public Precision As Integer
    Public Breaks() As Double
    Public Cutoff As Double
    Public MaxIterations As Integer
    Public Quantiles() As Double
    Public Decimals As Integer
    Public MeanFormat As String
    Public CorrFormat As String
    Public DetFormat As String
    Public ProbFormat As String
    Public T2Format As String
    Public VarFormat As String
    Public CovFormat As String
    Public BartFormat As String
    Public StatFormat As String
    Public CIFormat As String
    Public TestMain As EstimateTypes.EquivTestType
    Public TestSecond As EstimateTypes.EquivTestType
    Public TestThird As EstimateTypes.EquivTestType
    Public TestFourth As EstimateTypes.EquivTestType
    Public TestFifth As EstimateTypes.EquivTestType
    Public Bound1 As Double
    Public Bound2 As Double
    Public Bound3 As Double
    Public Bound4 As Double
    Public Bound5 As Double
    Public Bound6 As Double
    Public RowNames() As String
    Public ColumnNames() As String
    Public ShowCorr As Integer
    Public ShowCov As Integer
    Public ShowDet As Integer
    Public ShowEigen As Integer
    Public ShowProb As Integer
    Public ShowStat As Integer
    Public ShowCI2 As Integer
    Public ShowBart2 As Integer
    Public ShowT22 As Integer
    Public ShowT2Omit As Integer
    Public ShowVCEigen2 As Integer
    Public ShowWCorr2 As Integer
    ''' <summary>
    ''' MatchState holds only scalars, so this field is copied in full whenever an AnalysisOptions
    ''' value is assigned.
    ''' </summary>
    Public ExtendedStats As MatchState

    Public Heading As String
    Public Subheading As String

    Public GroupCount As Integer
    Public VarCount As Integer
    Public ObsCount As Integer
    Public MaxSteps As Integer
    Public Restarts As Integer
    Public Checks As Integer
    Public Cycles As Integer
    Public Burnin As Integer
    Public Thinning As Integer
    Public Chains As Integer
    Public Workers As Integer
    Public Batches As Integer
    Public Blocks As Integer
    Public Passes As Integer
    Public Probes As Integer
    Public Reps As Integer
    Public Trials As Integer

    Public Pairs As Integer
    Public Strata As Integer
    Public Clusters As Integer
    Public Partitions As Integer
    Public Splits As Integer
    Public Buckets As Integer

    Public Slots As Integer
    Public Levels As Integer
    Public Tiers As Integer
    Public Stages As Integer
    Public Phases As Integer
    Public Sweeps As Integer
    Public Grids As Integer
    Public Rounds As Integer

    Public Epochs As Integer
    Public Draws As Integer
    Public Tries As Integer
    Public Replicates As Integer
    Public Segments As Integer
    Public Regions As Integer
    Public Lanes As Integer
    Public Cells As Integer
    Public Deviations() As Double
    Public Bins As Integer
    Public Knots As Integer
    Public Jumps As Integer
    Public Hops As Integer

    Public Shifts As Integer
    Public Turns As Integer
    ''' <summary>
    ''' The type is qualified from Reporting because inside this structure the name Factors refers
    ''' to this field, not to the Factors container.
    ''' </summary>
    Public Factors() As Reporting.Factors.FactorType
    Public Covariates() As Reporting.Factors.FactorType
    Public Responses() As Reporting.Factors.FactorType
    Public Instruments() As Reporting.Factors.FactorType
    Public Controls() As Reporting.Factors.FactorType

    Public Noise As Double
    Public Kind2 As Integer
    Public Risk As Double
    Public PowerTarget As Double
    Public Cost As Double
    Public Gain As Double
    Public Priority As Integer
    Public Budget As Double

End Structure


''' <summary>
''' Holds a three-dimensional Tensor with Shape, Buffer and Scratch arrays, a Code2 value and an
''' Object in Extra; with no Clone, assigned copies share all four arrays and the Extra object.
''' </summary>
Public Structure TensorState

    Public Code2 As Integer
    Public Extra As Object
    Public Shape() As Integer
    Public Tensor(,,) As Double
    Public Buffer() As Double
    Public Scratch() As Double

End Structure

''' <summary>
''' Per-item summary with five arrays and four scalars; assignment shares the arrays between copies.
''' </summary>
Public Structure RecordItem
    Public Observations() As Double
    Public Sums() As Double
    Public Dispersion2 As Double
    Public Medians() As Double
    Public Lowest As Double
    Public Highest As Double
    Public Asymmetry2 As Double
    Public Peakedness As Double

    Public Quartiles() As Double
    Public Percentiles() As Double
End Structure

''' <summary>
''' Holds only Double fields, so assignment makes a full copy; AnalysisOptions2 embeds one as
''' Moments.
''' </summary>
Public Structure ContingencyTable
    Public Estimate As Double
    Public Offset As Double
    Public ScaleFactor As Double
    Public Skewness As Double
    Public Kurtosis As Double

    Public Variance As Double

    Public Mean5 As Double
    Public Total As Double
    Public Weight As Double
    Public Center As Double
    Public Spread As Double
    Public Lower As Double

    Public Upper As Double
    Public MinEstimate As Double

    Public MaxEstimate As Double
    Public FloorValue As Double
    Public CeilingValue As Double
    Public Counter As Double
    Public Sigma As Double
    Public Tail As Double
    Public Pivot As Double

    Public [Step] As Double
    Public Ratio4 As Double
    Public Margin As Double
    Public Coverage As Double
    Public Remainder As Double

End Structure

''' <summary>
''' Narrower options record sharing many field names with AnalysisOptions but holding a
''' ContingencyTable in Moments instead of a MatchState. The two are separate types, so values move
''' between them only field by field.
''' </summary>
Public Structure AnalysisOptions2
    Public Certainty As Double
    Public Title As String
    Public Alpha5 As Double
    Public Format As String
    Public Digits As Integer
    Public Boundaries() As Double
    Public MaxRounds As Integer
    Public Percentiles() As Double
    Public Columns As Integer
    Public MeanFormat As String
    Public DetFormat As String
    Public ProbFormat As String
    Public BartFormat As String
    Public StatFormat As String
    Public CIFormat As String
    Public TestMain As EstimateTypes.EquivTestType
    Public Bound1 As Double
    Public Bound2 As Double
    Public Bound3 As Double
    Public Bound4 As Double
    Public Bound5 As Double
    Public Bound6 As Double
    Public RowNames() As String
    Public ColumnNames() As String
    Public ShowCorr As Integer
    Public ShowCov As Integer
    Public ShowDet As Integer
    Public ShowEigen As Integer
    Public ShowProb As Integer
    Public ShowStat As Integer
    Public ShowCI3 As Integer
    Public ShowBart3 As Integer
    Public ShowT23 As Integer
    Public ShowT2Omit As Integer
    Public ShowVCEigen3 As Integer
    Public ShowWCorr3 As Integer
    Public Moments As ContingencyTable

    Public Heading As String
    Public Subheading As String

    Public Pairs As Integer
    Public Strata As Integer
    Public Clusters As Integer
    Public Partitions As Integer
    Public Splits As Integer
    Public Buckets As Integer

    Public Slots As Integer
    Public Levels As Integer
    Public Tiers As Integer
    Public Stages As Integer
    Public Lanes As Integer
    Public Cells As Integer
    Public Deviations() As Double
    Public Bins As Integer
    Public Knots As Integer
    Public Jumps As Integer
    Public Hops As Integer
    Public Shifts As Integer
    Public Turns As Integer
    ''' <summary>
    ''' Qualified from Reporting for the same reason as in AnalysisOptions, since the field named
    ''' Factors takes that name inside this structure.
    ''' </summary>
    Public Factors() As Reporting.Factors.FactorType
    Public Covariates() As Reporting.Factors.FactorType
    Public Responses() As Reporting.Factors.FactorType
    Public Instruments() As Reporting.Factors.FactorType
    Public Controls() As Reporting.Factors.FactorType
    Public Noise As Double
End Structure

''' <summary>
''' Scalar-only record of Doubles plus Lag, Degree and Stage as Integers, embedded in
''' AnalysisOptions as ExtendedStats and copied in full with it.
''' </summary>
Public Structure MatchState
    Public Estimate As Double
    Public Offset As Double
    Public ScaleFactor As Double
    Public Skewness As Double
    Public Kurtosis As Double
    Public Variance As Double
    Public Mean6 As Double
    Public Total As Double
    Public Weight As Double
    Public Center As Double
    Public Spread As Double
    Public Lower As Double

    Public Upper As Double
    Public MinEstimate As Double

    Public MaxEstimate As Double
    Public FloorValue As Double
    Public CeilingValue As Double
    Public Counter As Double
    Public Sigma As Double
    Public Tail As Double
    Public Pivot As Double

    Public [Step] As Double
    Public Ratio5 As Double
    Public Margin As Double
    Public Coverage As Double
    Public Remainder As Double
    Public Residual As Double
    Public Fitted As Double
    Public Deviation As Double
    Public Median As Double

    Public LowerQuartile As Double
    Public UpperQuartile As Double
    Public Range As Double

    Public Leverage As Double
    Public Influence As Double
    Public CooksDistance As Double

    Public HatValue As Double
    ''' <summary>
    ''' Partial is a VB keyword, so this field is declared as [Partial].
    ''' </summary>
    Public [Partial] As Double
    Public Marginal As Double

    Public Conditional As Double
    Public Joint As Double
    Public Cumulative As Double

    Public Density As Double
    Public Hazard As Double
    Public Survival As Double

    Public FailureRate As Double
    Public Censoring As Double
    Public Exposure As Double

    Public Reference As Double
    Public Expected As Double
    Public Observed As Double

    Public Surplus As Double
    Public Deficit As Double
    Public Gap As Double

    Public Shortfall As Double
    Public Overshoot As Double
    Public Undershoot As Double

    Public Drift As Double
    Public Trend As Double
    Public Season As Double

    Public Cycle As Double
    Public Jitter As Double
    Public Smoothing As Double

    Public Filter As Double

    Public Lag As Integer
    Public Kernel As Double
    Public Degree As Integer
    Public Ceiling As Double
    Public Stage As Integer
    Public Limit As Double
End Structure
''' <summary>
''' Three Double arrays around a strength, note, position and increment; with no Clone, assignment
''' shares Scales, Candidates and Alternatives between copies.
''' </summary>
Public Structure ScanResults

    Public Scales() As Double
    Public Strength As Double
    Public Note As String
    Public Position As Integer
    Public Increment As Double
    Public Candidates() As Double
    Public Alternatives() As Double

End Structure
End Module
End Namespace
