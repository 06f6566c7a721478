' Declares the value-type records used by reporting and has no behavior of its own. A RowItem sits
' at the top and holds arrays of MemberData for members, braces and columns. Each MemberData in
' turn holds an array of GroupSummary, and RowItem also carries one BeamEndData, an array of
' EffectEstimate and a Vector3D for gravity. AnalysisInput is a separate flat record of settings,
' counts and text. Fields declared with Dim in a structure are Public, so any code can read and
' write them directly, and nothing here checks ranges or keeps counts in step with array lengths.
Namespace Reporting
''' <summary>
''' Members of a Module are implicitly Shared and promoted to the namespace, so these structures can
''' be named without the module prefix wherever Reporting is imported.
''' </summary>
Module MetaDataModel
    ''' <summary>
    ''' Friend limits this constant to the declaring assembly, and as a Const its value is fixed at
    ''' compile time.
    ''' </summary>
    Friend Const DefaultText As String = "ta"

    ''' <summary>
    ''' Four fields here are unbounded arrays (Profile, Spectrum, Samples, Weights), and they stay
    ''' Nothing in a new or default instance until they are sized with ReDim or assigned. Copying a
    ''' GroupSummary copies the scalars, but both copies' array fields point to the same arrays, so
    ''' writing an element through one copy shows in the other.
    ''' </summary>
    Public Structure GroupSummary
        Dim Length As Double
        Dim Id As Integer
        Dim Kind As Integer
        Dim Area As Double
        Dim Inertia As Double
        Dim Depth As Double
        Dim Width As Double
        Dim Thickness As Double
        Dim Stress As Double
        Dim Strain As Double
        Dim Moment As Double
        Dim Shear As Double
        Dim Axial As Double
        Dim Torsion As Double
        Dim Weight As Double
        Dim Mass As Double
        Dim Stiffness As Double
        Dim Ratio As Double
        Dim Angle As Double
        Dim Offset As Double
        Dim Rotation As Double
        Dim Pressure As Double
        Dim Temperature As Double
        Dim Group As Integer
        Dim Factor As Double
        Dim MinValue As Double
        Dim MaxValue As Double
        Dim Tolerance As Double
        Dim Ductility As Double
        Dim Damping As Double
        Dim Spacing As Double
        Dim Sequence As Integer
        Dim Ordinate As Double
        Dim Abscissa As Double
        Dim Elevation As Double
        Dim Deflection As Double
        Dim Curvature As Double
        Dim Energy As Double
        Dim Profile() As Double
        Dim Velocity As Double
        Dim Acceleration As Double
        Dim Force As Double
        Dim Momentum As Double
        Dim Impulse As Double
        Dim Density As Double
        Dim Viscosity As Double
        Dim Conductivity As Double
        Dim Capacity As Double
        Dim Resistance As Double
        Dim Reactance As Double
        Dim Impedance As Double
        Dim Admittance As Double
        Dim Spectrum() As Double
        Dim Phase As Double
        Dim Frequency As Double
        Dim Period As Double
        Dim Wavelength As Double
        Dim Amplitude As Double
        Dim Gain As Double
        Dim Loss As Double
        Dim Efficiency As Double
        Dim Margin As Double
        Dim Clearance As Double
        Dim Bias As Double
        Dim Drift As Double
        Dim Samples() As Double
        Dim Weights() As Double
    End Structure
    ''' <summary>
    ''' No other structure in this module refers to ItemRecord, and Label is its only reference-type
    ''' field, which defaults to Nothing.
    ''' </summary>
    Public Structure ItemRecord
        Dim Number As Integer
        Dim Label As String
        Dim Scale As Double
        Dim BaseValue As Double
        Dim Extent As Double
        Dim Index As Integer
        Dim Payload As Double
        Dim Reserve As Double
        Dim Buffer As Double
        Dim Order As Integer
    End Structure
    ''' <summary>
    ''' Segments is a separate Integer, and nothing ties it to Elements.Length, so code that loops
    ''' up to Segments must first size Elements to match.
    ''' </summary>
    Public Structure MemberData
        Dim Length As Double
        Dim Area As Double
        Dim Segments As Integer
        ''' <summary>
        ''' Array elements are structures stored inline, so Elements(i).Length = x changes the
        ''' stored element, while copying Elements(i) into a local and editing that local leaves the
        ''' array unchanged.
        ''' </summary>
        Dim Elements() As GroupSummary
        Dim Start As Integer
        Dim Finish As Integer
        Dim Origin As Double
        Dim Tilt As Double
        Dim Flags As Integer
    End Structure
    ''' <summary>
    ''' A default Vector3D is (0, 0, 0), and RowItem.Gravity starts at that value.
    ''' </summary>
    Public Structure Vector3D
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
    End Structure
    ''' <summary>
    ''' Both release fields are embedded in this record, and the six Double dimensions default to
    ''' zero.
    ''' </summary>
    Public Structure BeamEndData
        Dim StartRelease As LogLinearModels.ColumnRecord
        Dim EndRelease As LogLinearModels.ColumnRecord
        Dim Distance As Double
        Dim Height As Double
        Dim Pitch As Double
        Dim Breadth As Double
        Dim Shift As Double
        Dim Tension As Double
    End Structure
    ''' <summary>
    ''' Because these are structures, setting a nested field such as EndData.Distance on a RowItem
    ''' held in an array changes it in place. Doing the same on a RowItem read from a property or a
    ''' List(Of RowItem) would target a copy, and VB rejects that assignment at compile time.
    ''' </summary>
    Public Structure RowItem
        ''' <summary>
        ''' Constraints and Restraints share one element type, and both are Nothing until allocated.
        ''' </summary>
        Dim Constraints() As EstimateTypes.ConLimType
        Dim Restraints() As EstimateTypes.ConLimType
        Dim Timestep As Double
        Dim Order As Integer
        Dim Title As String
        Dim Revision As Integer
        Dim Gravity As Vector3D
        Dim Members() As MemberData
        Dim Group As Integer
        Dim Description As String
        Dim EndData As BeamEndData
        Dim SectionList() As EffectEstimate
        Dim Braces() As MemberData
        Dim Columns() As MemberData
        Dim Loads As LogLinearModels.AnalysisOptions
        Dim BaseValue As Double
        Dim Stage As Integer
        Dim Cycle As Integer
        Dim Index As Integer
        Dim Pressures() As Double
        Dim Iterations As Integer
        Dim Sweep As Integer
        Dim Slots As Integer
    End Structure
    ''' <summary>
    ''' Integer and Double fields default to 0, and String fields and the arrays (MaterialNames,
    ''' Labels, Aliases, Indices, Keywords, Bounds, Factors) default to Nothing.
    ''' </summary>
    Public Structure AnalysisInput
        Dim Span As Double
        Dim Bays As Integer
        Dim ProjectName As String
        Dim Storeys As Integer
        Dim Rows As Integer
        Dim Timestep As Double
        Dim ColumnCount As Integer
        Dim BeamCount As Integer
        Dim Material As String
        Dim MaterialNames() As String
        Dim Code As String
        Dim CodeEdition As String
        Dim Region As String
        Dim Unit As String
        Dim Standard As String
        Dim Combination As String
        Dim Notes As String
        Dim Remarks As String
        Dim Summary As String
        Dim Header As String
        Dim Footer As String
        Dim Prefix As String
        Dim Suffix As String
        Dim Comment As String
        Dim Tag As String
        Dim Source As String
        Dim Labels() As String
        Dim Aliases() As String
        Dim Version As Integer
        Dim Group As Integer
        Dim Path As String
        Dim Location As String
        Dim Coefficient As Double
        Dim Decimals As Integer
        Dim Precision As Integer
        Dim Rounding As Integer
        Dim Retries As Integer
        Dim Limit As Integer
        Dim Threshold As Integer
        Dim Attempts As Integer
        Dim Timeout As Integer
        Dim Interval As Integer
        Dim Delay As Integer
        Dim Mode As Integer
        Dim Level As Integer
        Dim Indices() As Integer
        Dim Sequence As Integer
        Dim Keywords() As String
        Dim Ratio As Double
        Dim Passes As Integer
        Dim Minimum As Double
        Dim Maximum As Double
        Dim Bounds() As Integer
        Dim Selection As Integer
        ''' <summary>
        ''' Option is a reserved word in VB, so the brackets are needed to declare it as a field,
        ''' while member access such as input.Option works without them.
        ''' </summary>
        Dim [Option] As Integer
        Dim Release As Integer
        Dim Phase As Integer
        Dim Sweeps As Integer
        Dim Cycles As Integer
        Dim Ordering As Integer
        Dim Grouping As Integer
        Dim Symmetry As Integer
        Dim Anchor As Integer
        Dim Spacing As Integer
        Dim Pivot As Integer
        Dim Weighting As Integer
        Dim Smoothing As Integer
        Dim Scheme As String
        Dim Dimension As Integer
        Dim Sampling As Integer
        Dim Factors() As Factors.FactorType
        Dim Sections As Integer
        Dim Periods As Integer
        Dim Quantity As Integer
        Dim Exponent As Integer
        Dim Multiplier As Integer
        Dim Fraction As Double
        Dim Flags As Integer
        Dim Iterations As Integer
        Dim Sweep As Integer
        Dim Counter As Integer
        Dim Marker As Integer
    End Structure
    ''' <summary>
    ''' Every field is a Double or an Integer, so assigning one EffectEstimate to another yields a
    ''' fully independent copy with no shared arrays.
    ''' </summary>
    Public Structure EffectEstimate
        Dim Flange As Double
        Dim WebThickness As Double
        Dim FlangeWidth As Double
        Dim Perimeter As Double
        Dim ShearArea As Double
        Dim PlasticModulus As Double
        Dim Modulus As Double
        Dim Elasticity As Double
        Dim Order As Integer
        Dim Radius As Double
        Dim SecondMoment As Double
        Dim Eccentricity As Double
        Dim CentroidY As Double
        Dim CentroidZ As Double
        Dim Camber As Double
        Dim Slenderness As Double
        Dim Buckling As Double
        Dim Warping As Double
        Dim TorsionConstant As Double
        Dim Rigidity As Double
        Dim Compliance As Double
        Dim Flexibility As Double
        Dim Hardening As Double
        Dim Yield As Double
        Dim Ultimate As Double
        Dim Fatigue As Double
        Dim Creep As Double
        Dim Relaxation As Double
        Dim Shrinkage As Double
        Dim Rank As Integer
        Dim Iterations As Integer
    End Structure
End Module
End Namespace
