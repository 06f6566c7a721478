Namespace Reporting
''' <summary>
''' Types declared in a Module can be used within the Reporting namespace without the module name.
''' </summary>
Module MixedModelData

    ''' <summary>
    ''' Every field type reached from a serialized record must itself be serializable, so a new
    ''' field's type needs the same attribute. Fields declared with Dim in a Structure are Public.
    ''' </summary>
    <Serializable()>
    Public Structure MxM_Varttype
        Implements ICloneable
        'Variable type information.

        'Variable ID

        Dim Id As Integer

        'Variable Value in Raw Data array

        Dim IRawPos As Integer

        'Variable level number for current subject

        Dim Level As Integer

        'Number of levels of base stratum for factor variables

        Dim NumLevels As Integer

        '1=Fied Continuous
        '2=Factor Variable

        Dim Type As Integer

        'The variable value.

        Dim Var As Factors.FactorType

        ''' <summary>
        ''' Every field is copied by hand, here and in the other Clone methods of this module. A
        ''' field added to one of these records must also be added to its Clone, or the copy
        ''' silently keeps the default value (0 or Nothing).
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone

            ' New on a structure gives every field its default value, so the result holds only
            ' what the With block assigns. lResult is a local variable, so With writes into it
            ' directly and not into a temporary copy.
            Dim lResult As New MxM_Varttype

            With lResult
                .Id = Id
                .IRawPos = IRawPos
                .Level = Level
                .NumLevels = NumLevels
                .Type = Type
                ' Var is cloned with no Nothing test, unlike the array fields in the other
                ' records, so Var must hold a value that Clone can be called on whenever this
                ' record is cloned. The copy is only as deep as Factors.FactorType.Clone makes it.
                .Var = CType(Var.Clone(), Factors.FactorType)
            End With

            ' Returning As Object boxes the structure. Callers unbox it with CType, which gives
            ' them their own copy.
            Return lResult
        End Function


    End Structure

    <Serializable()>
    Public Structure MxM_GMatrixType
        Implements ICloneable
        'The random effects G matrix Type record.

        'The G matrix name id.

        Dim GUid As Integer

        'The number of variables that thee G matrix contains.
        'This will be the number of variables that have parameters fit.

        Dim NumVars As Integer

        'The Variable information.

        Dim Var() As MxM_Varttype


        Public Function Clone() As Object Implements System.ICloneable.Clone

            Dim I As Integer
            Dim UB As Integer


            Dim lResult As New MxM_GMatrixType

            With lResult
                .GUid = GUid
                ' NumVars is copied as stored and is not recomputed from the length of Var. The
                ' two agree in the copy only if they agreed in the source.
                .NumVars = NumVars

                If Not (Var Is Nothing) Then

                    ' For an empty array GetUpperBound(0) returns -1, so ReDim .Var(-1) makes an
                    ' empty array and the loop does not run. An empty source therefore gives an
                    ' empty copy, while a Nothing source gives Nothing.
                    UB = Var.GetUpperBound(0)
                    ReDim .Var(UB)

                    ' Each element is cloned on its own. Array.Clone on an array of structures
                    ' copies only each element's fields, so any reference held inside an element
                    ' would stay shared between the source and the copy.
                    For I = 0 To UB
                        .Var(I) = CType(Var(I).Clone(), MxM_Varttype)
                    Next I
                End If
            End With

            Return lResult
        End Function


    End Structure

    <Serializable()>
    Public Structure MxM_G_GrpType
        Implements ICloneable
        'Then G matrix can be separated according to the subgroup levels
        'of the grouping variable.  This record type contains the
        'information for a given subgroup.

        'The parameter vector associated with the Groups G matrix stored
        'as a column vector (n x 1)

        Dim ParmG() As Double

        'The physical G matrix.  It is of size NGrpLevels.GDim x NGrpLevels.GDim
        'It contains the variances and covariances of the random effects terms.

        Dim G(,) As Double

        '1=G is positive definite
        '0=G is Not positive definite.

        Dim GOkay As Integer

        'The log of the determinant of G

        Dim LogGDet As Double

        Public Function Clone() As Object Implements System.ICloneable.Clone

            Dim lResult As New MxM_G_GrpType

            With lResult
                If Not (Me.ParmG Is Nothing) Then
                    ' Array.Clone on Double() or Double(,) copies values, so the result is fully
                    ' independent. Clone returns Object, hence the CType. A Nothing array is left
                    ' Nothing in the copy rather than made empty.
                    .ParmG = CType(Me.ParmG.Clone(), Double())
                End If

                If Not (Me.G Is Nothing) Then
                    ' The two-dimensional clone keeps both bounds, so a GDim x GDim G stays GDim x
                    ' GDim.
                    .G = CType(Me.G.Clone(), Double(,))
                End If

                ' GOkay (1 = positive definite, 0 = not) is copied with G and LogGDet, so the flag
                ' still describes the G stored in the copy.
                .GOkay = GOkay
                ' Read LogGDet together with GOkay. When G is not positive definite its
                ' determinant can be zero or negative, and then there is no real logarithm to
                ' hold.
                .LogGDet = LogGDet

            End With

            Return lResult
        End Function


    End Structure

    <Serializable()>
    Public Structure MxM_GuidType
        Implements ICloneable
        'The Random variance terms are assumed to be normally distributed.
        'In the general case the variance terms are designed around two
        'levels where the lower level is the individual person and the
        'higher is is the subgroup (classroom, grade, school, etc.).
        'The variance terms are as follows:
        'v(i) = e(i)Z(i) + T(i)b(i)
        'In this process variables are selected as either lower (i) or upper (j)
        'level variables.  The lower level provides the resituals (v(i))
        'and the upper level variables provide the random effects (b(i).
        'The b(i) varibles are treated as variables having a distribution
        'with a variance matrix of G(b).  For our current problem we will
        'relegate the upper level variables to being only grouping variables
        'and not possible additional random effects variable.  We will bring
        'in those independent variables from the lower level.

        'The true distribution of v(i) is of course e(i).Z, but in the MIXED
        'process all we really need is to be able to model the variance matrix
        'of v(i).  Hence to satisfy the MIXED form we have to select some
        'covariance types for Z(i).  We will provide three covariance types.
        '   1) No variable is random
        '   2) Only intercept (Z(i) will be deduced as a vector of 1's)
        '   3) Intercept and slope (Z(i) is a column vector selected by
        '         the user)  It will be assumed that the intercept is also
        '         the first term of the matrix.
        'Given the type Z(i) we can then determine the block diagonal G
        'matrix over all levels in the model using Z(i), T(i) and b(i).

        'G(j) = [n(j),n(j)]Diagonal[G(1j),G(2j),...,G(gj)]

        'When examining the G(j) matrix above we see that we can separate the
        'overall G(j) matrix into subgroups where each subgroup is specified
        'by a clasification variable (usually called a grouping variable).
        'The overall control of the block diagonal structure of the G matrix
        'is suppied by two record types.  The first is MxM_GuidType and the
        'Second is MxM_G_GrpType.  This record type, MxM_GuidType, controlls
        'the actual structure of a GU(j)(jth grouping variable) matrix and the
        'MxM_G_GrpType record type controls the parameterization of the G_GrpLevel
        'matrices.  Note that the G_GrpLevel matrices along with the residual
        'R(i) from MxM_RpGrpType make up the block diagonals of V(i).
        'Constraints and Assumptions:
        '   1) We assume that each b term must have a non-zero variance.
        '   2) We also constrain the covariance our Z(i) columns so that
        'all covariance terms are set to 0.0 it is assumed that the first
        'term of Z(i) is the Z(i) intercept term.  This makes sense given
        'that the intercept is fit as a random effect and a slope is the
        'difference between subjects.  Further all columns must be different.

        'The MxM_GuidType lets us specify G(gj) for each grouping variable (Guid)
        'the overall G(j) matrix would be made up using the following:
        'G(j) = [n(j),n(j)]Diagonal[GU(1),GU(2),...,GU(gs)]

        'If the gs Guid's all consist of Diagonal G(gs,gs) matrices, then
        'the result is block Diagonal (of diagonals).
        'If one of the GU(s) is a full matrix then we will get a block diagonal
        'matrix block diagonal matrix consisting of a full matrix.

        'Consider the following Random terms with 10 subjects per classroom,
        'three classrooms in a school, and two schools.
        'v(i) = e(i).Z(i)1 + T(ij)b(jk)(0) + T(ijk)b(jk)(1) + T(ijk)b(jk)(2)

        'Z(i) = a Vector of size [nz,1]
        'e(i) = a Vector of size [n(i) = 1,1]
        'Z(i)1 = n(i) x nz
        'T(ij) = Vector of ones of size  [n(i)=10]

        'G(1j) = Variance/Covariance matrix of the school effect = [1 x 1]
        'G(2j) = Variance/Covariance matrix of the class effect = [3 x 3]
        'G(3j) = Variance/Covariance matrix of the student effect = [3 x 3]

        'So the overal G(j) matrix would look like:

        'G(j) = Diagonal(G(1j), G(2j), G(3j))

        'The appropriate values for the G(j) matrix would thus be sufficent
        'to model v(i) for the entire model.

        'The G(j) matrix controls the structure of how v(j) interacts across
        'subjects.  This is independent of |V(i)| which controls the residuals
        'G(j) is the structural matrix for all v(i), hcovars V(i) is unique unless
        'we impose some additional constraints.

        'The general rule in the system will be to design an models and find
        'the best fitting model will adhere to a strict hierracy of models.

        '1) All grouping variables will be done before any slope variables
        '   are included.  That is, assume: G(j) = [n(j),n(j)]Diagonal(GU1,GU2)
        '   if both GU1 and GU2 are Intercept only variance matrixes then
        '   we start with the equal variance model and gradually move to an
        '   unequal variance model.  In the unequal variance model each
        '   parameter of the GU matrix has a different value.  Only after the
        '   unequal variance model is established but not significant do we
        '   then gradually introduce independent variables to the GU matrixes.

        '2) All Z(i) (slope parameters) will be removed at the same time from
        '  the model simualtaneously.  For example if we find that the unequal
        '  variance model is not significantly different then we will drop
        '  all Z slopes and fit the intercept equal variance model.

        '2) After all non three level slopes are removed from the model we will
        '   only remove the slopes of the three level variables one variable
        '   at a time.  Variables will only be removed if they are found to not
        '   be significant.  The slope of the variable with the largest P value
        '   is removed from the model.

        '3) After all three level slopes have been removed we then will begin
        '   to remove the two level slopes one at a time from the lowest to the
        '   highest nested level.


        'Information on each grouping variable defining the Guid matrix that is
        'associated with the current Guid id.

        Dim GroupVar As MxM_Varttype

        'The name of the Guid id.

        Dim Name As String

        'The current number of G matrixes associated with the currrent Guidid.

        Dim NumTrms As Integer

        'The list of G matrixes associated with the given Guid id.

        Dim Trm() As MxM_GMatrixType

        Public Function Clone() As Object Implements System.ICloneable.Clone

            Dim I As Integer
            Dim UB As Integer


            Dim lResult As New MxM_GuidType

            With lResult
                ' GroupVar is a structure and can never be Nothing, so it is cloned without a
                ' test. Its Clone keeps Var from being shared with Me.
                .GroupVar = CType(Me.GroupVar.Clone(), MxM_Varttype)
                ' Strings cannot be changed in place, so sharing Name between the source and the
                ' copy leaves neither open to change through the other.
                .Name = Me.Name
                ' NumTrms is copied as stored, apart from the length of Trm.
                .NumTrms = Me.NumTrms

                If Not (Me.Trm Is Nothing) Then

                    UB = Me.Trm.GetUpperBound(0)
                    ReDim .Trm(UB)

                    For I = 0 To UB
                        .Trm(I) = CType(Me.Trm(I).Clone(), MxM_GMatrixType)
                    Next I
                End If
            End With

            Return lResult
        End Function


    End Structure


    <Serializable()>
    Public Structure MxM_GrType
        Implements ICloneable
        'The random effect matrix G contains the variances and covariances
        'of the random effects in our model.  It is possible to divide the
        'gamma matrix into several sub matrixes based on the values of some
        'grouping variable(s).  This record type contains N copies of each
        'sub matrix.  For example if we were sampling 5 people per classroom,
        '20 classrooms, and 3 schools then we have one classroom variable,
        'one school variable and one student variable.  The school variable
        'is said to be in the first group and the classroom variable is said to
        'be in the second group.  Student variables on the other hand would be
        'on the lowest level and have no group membership.  So if we combined
        'the three schools variables, the twenty classroom variables and the
        '60 (20x3) student variables then group 1 would contain three variables
        'group two wound have twenty variables and the student variables have
        'no group membership.  If we were counstructing our random effects G
        'matrix then each of the groupings would define a sub G matrix.
        'Where all elements of the G matrix whose variables where not in the
        'current grouping would be set to zero.  Hence the resulting GB
        'matrix can be formulated as a block diagaonal matrix.  If the
        'elements of G(gi) are full matrices then the GB matrix simply becomes
        'a full matrix.  In order for the matrix to be block diagonal however,
        'then those variables in each of the group elements must be uncorrelated.
        'The constraints for matrix inversion are simply:
        'G(gi) are symmetric square matrixes.
        'None of the G(gi) matrixes must be singular.
        'If we assume that G(gi) are positive definite matrixes then these
        'constraints are achieved.  Futher, if one of the G(gi) matrixes is
        'singular then the overall G matrix is singular.  It is these constraints
        'that are monitered during the computation of the G matrix.
        'All other matrixes must ensure hat they have valid or at least
        'specified conformability.


        'One of Gz(0) or GU(1),...,GU(gs) is present.  Since we test for
        'these before storing them we can detirmine if they appeared in
        '[GFIX], [GHES] BY testing for Gz(1).  The following record
        'describes how to store G matrix for either a fixed or random effect.

        Dim GD() As MatrixPrintHelpers.MatrixType

        'GroupVar

        Dim GroupVar As MxM_Varttype

        Dim IStart As Integer


        'This record type controlls the G matrix.

        Dim Grp() As MxM_G_GrpType

        'The total number of observations over all subjects for a given model.  Since
        'subjects can have differenint numbers of observations we define N as being
        'the sum of n(i) for i = 1 to K, and K is the total number of subjects.

        Dim N As Integer

        'The first variables are the grouping variables which are all exog.
        'The number of group levels in the last group for each grouping variable.

        Dim NumGrpLevels As Integer

        'The current structure being tested.  If the number of intercept
        'variances for each grouping variable then this is the number in
        'each group.  If there are slope variables, then the value gets
        'a little more complicated.  Once a slope is added to the model
        'then we fit a full matrix.  Hence the size of the matrix must be
        'one bigger than the number of variances if we fit the intercept
        'and slope variance components.

        Dim iStructure As Integer

        'The maximum number of diagonal elements on or below the prinicple
        'diagonal for all of the GU(gi) matrixes.

        Dim MaxG As Integer

        'The size of the overall G matrix.  This is the sum of the number
        'ofequivalence classes for each grouping variable times the
        'dimension of the random effects model.  For example if we had
        'two student variables, three class variables, and two schools
        'with free intercept model then NumGrpLevels =7, GDim = 1 and GNum = 7

        Dim GDim As Integer

        'The number of grouping variables.

        Dim NumGU As Integer

        'The total number of diagonal elements in the G matrix.

        Dim NumGUDiag As Integer

        'The total number of off diagonal elements in the G mastrix.

        Dim OffDiag As Integer

        'The first sorted GroupVar is the lowest level grouping variable
        'for GU(1) then GU(gs) is the highest variable in the set.

        Dim GuidTerms() As MxM_GuidType

        'The G matrix at the subject level.

        Dim Gnz As DerivativeConstants.MatrixNonZeroType


        Public Function Clone() As Object Implements System.ICloneable.Clone

            Dim lResult As New MxM_GrType
            Dim I As Integer
            Dim UB As Integer


            With lResult
                If Not (Me.GD Is Nothing) Then
                    UB = Me.GD.GetUpperBound(0)
                    ReDim .GD(UB)

                    For I = 0 To UB
                        .GD(I) = CType(Me.GD(I).Clone(), MatrixPrintHelpers.MatrixType)
                    Next I
                End If

                ' GroupVar is a structure and never Nothing, so it needs no test before Clone.
                .GroupVar = CType(Me.GroupVar.Clone(), MxM_Varttype)

                .IStart = Me.IStart

                If Not (Me.Grp Is Nothing) Then
                    UB = Me.Grp.GetUpperBound(0)
                    ReDim .Grp(UB)

                    For I = 0 To UB
                        .Grp(I) = CType(Me.Grp(I).Clone(), MxM_G_GrpType)
                    Next I
                End If

                .N = Me.N
                .NumGrpLevels = Me.NumGrpLevels

                .iStructure = Me.iStructure

                ' MaxG counts the entries on or below the diagonal. A d x d matrix has d*(d+1)/2
                ' of them; for example, d = 3 gives 6.
                .MaxG = Me.MaxG

                .GDim = Me.GDim

                .NumGU = Me.NumGU

                .NumGUDiag = Me.NumGUDiag

                .OffDiag = Me.OffDiag

                If Not (Me.GuidTerms Is Nothing) Then
                    UB = Me.GuidTerms.GetUpperBound(0)
                    ReDim .GuidTerms(UB)

                    For I = 0 To UB
                        .GuidTerms(I) = CType(Me.GuidTerms(I).Clone(), MxM_GuidType)
                    Next I
                End If

                ' Gnz is cloned with no Nothing test, so it must hold a value that Clone can be
                ' called on. How deep the copy goes depends on
                ' DerivativeConstants.MatrixNonZeroType.Clone.
                .Gnz = CType(Me.Gnz.Clone(), DerivativeConstants.MatrixNonZeroType)

            End With

            Return lResult

        End Function


    End Structure

    <Serializable()>
    Public Structure MxM_RpGrpType
        Implements ICloneable
        'Set up the Residual Parameter group
        'The important thing to note here is that the NGrps residual parameter
        'groups NO LONGER correspond to the levels of the grouping variables.
        'Since the NGrps corresponds ONLY to the possible number of subject level
        'covariance matrixes.

        '1) Dimension of R matrix at the subject level.
        '2) Structure of R matrix:
        '   1=DIAG
        '   2=ARH1
        '   3=CS
        '   4=CSH
        '   5=FULL
        '   6=UN
        '   7=Toeplitz
        '   8=Toeplitz(with heterogeneous diagonal)
        '   9=AR(1)
        '   10=AR(1)H

        '   3) Homogeneous or Heterogeneous:
        '   1=Homo, 2=Hetero

        Dim RDim As Integer
        ''' <summary>
        ''' Pattern here follows the 1 to 10 list above (1=DIAG through 10=AR(1)H), not the 1 to 9
        ''' list of MxM_RepeatedType.Pattern. The same integer names a different structure in the
        ''' two records: 1 is DIAG here but Unstructured there. A value must therefore be mapped
        ''' between them, never copied across.
        ''' </summary>
        Dim Pattern As Integer
        ''' <summary>
        ''' Hetero uses 1=Homo and 2=Hetero, while MxM_RepeatedType.Heterogeneous uses 0=No and
        ''' 1=Yes. So the value 1 means homogeneous here and heterogeneous there.
        ''' </summary>
        Dim Hetero As Integer


        'Each R array contains two parts, the physical positions of the parameters
        'in the parameter vector and the actual parameter value.  The physical
        'array is stored first with the values and it is dimensioned (1:NParm)
        'in length.  After the position array the actual residual values are stored
        '(1:NParm).  The array is redimensioned so that R contains 1:2 x NParm


        'Number of Diagonal elements
        Dim NDiag As Integer

        'Number of unique off diagonal elements
        Dim NCorr As Integer

        'The physical positions of the Diagonal elements of the parameter vector.
        'They should be in increasing order.  Those positions that are not used
        'to designate residual positions have a value of zero.
        Dim PListDiag() As Integer

        'The physical positions of the off diagonal elements of the parameter vector.
        'Again all zero values indicate that diagonal position was either all zero
        'If the off diagonal matrix.  All other non-zero entries indicate the
        'positions in the parmater vector for those values.
        'Unique off diagonals.
        Dim PListCorr() As Integer

        'The values associated with the Diagonal element list.
        Dim Diag() As Double

        'The values associated with the off diagonal elements after they have
        'been expanded into the full matrix.
        Dim Corr() As Double

        'The R matrix for this group.  It maybe singular so we have to
        'take this into account in our calculations.
        Dim RMat(,) As Double

        'The V(i) matrix for this group.  It too may be singular so we have
        'to take this into account in our calculations.

        Dim V(,) As DerivativeConstants.MxM_ViiDetailType


        Public Function Clone() As Object Implements System.ICloneable.Clone

            Dim lResult As New MxM_RpGrpType
            Dim I As Integer
            Dim J As Integer
            Dim UBound0 As Integer
            Dim UBound1 As Integer


            With lResult
                .RDim = Me.RDim
                .Pattern = Me.Pattern
                .Hetero = Me.Hetero
                ' NDiag and NCorr are copied as counts and are not rederived from the position
                ' lists. A symmetric RDim x RDim R has RDim diagonal entries and at most
                ' RDim*(RDim-1)/2 unique off diagonals; for example, RDim = 4 gives 4 and 6.
                .NDiag = Me.NDiag
                .NCorr = Me.NCorr

                ' Zero entries in PListDiag and PListCorr mark positions not used for residual
                ' parameters, and they are copied unchanged.
                If Not (Me.PListDiag Is Nothing) Then
                    .PListDiag = CType(Me.PListDiag.Clone(), Integer())
                End If

                If Not (Me.PListCorr Is Nothing) Then
                    .PListCorr = CType(Me.PListCorr.Clone(), Integer())
                End If

                If Not (Me.Diag Is Nothing) Then
                    .Diag = CType(Me.Diag.Clone(), Double())
                End If

                If Not (Me.Corr Is Nothing) Then
                    .Corr = CType(Me.Corr.Clone(), Double())
                End If

                If Not (Me.RMat Is Nothing) Then
                    .RMat = CType(Me.RMat.Clone(), Double(,))
                End If

                If Not (Me.V Is Nothing) Then
                    ' Both upper bounds are needed for a two-dimensional array. If either
                    ' dimension has length zero its bound is -1, ReDim keeps that shape, and the
                    ' loops copy nothing.
                    UBound0 = Me.V.GetUpperBound(0)
                    UBound1 = Me.V.GetUpperBound(1)
                    ReDim .V(UBound0, UBound1)

                    For I = 0 To UBound0
                        For J = 0 To UBound1
                            ' Each MxM_ViiDetailType is cloned in place, so the copy's V cells do
                            ' not share their contents with Me.
                            .V(I, J) = CType(Me.V(I, J).Clone(), DerivativeConstants.MxM_ViiDetailType)
                        Next J
                    Next I
                End If


            End With

            Return lResult
        End Function


    End Structure

    <Serializable()>
    Public Structure MxM_RepeatedType
        Implements ICloneable
        'The repeated statement information

        'Does the repeated statement imply a heterogenous covariance structure?
        '0=No; 1=Yes
        Dim Heterogeneous As Integer

        'What is the desired covariance Pattern
        '1=Unstructured
        '2=Autoregressive (Heterogeneous)
        '3=Autoregressive
        '4=Banded
        '5=Compound Symmetry
        '6=Compound Symmetry (Heterogeneous)
        '7=Toeplitz
        '8=Toeplitz (Heterogeneous)
        '9=Ante-dependence (Heterogeneous)
        Dim Pattern As Integer
        ''' <summary>
        ''' PatternName is stored apart from Pattern, and Clone copies both as they are. Nothing in
        ''' this record keeps the text in step with the code number.
        ''' </summary>
        Dim PatternName As String

        'The variable being used to group repeated effects
        Dim GroupVar As MxM_Varttype


        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim lResult As New MxM_RepeatedType
            With lResult
                .Heterogeneous = Me.Heterogeneous
                .Pattern = Me.Pattern
                .PatternName = Me.PatternName
                ' GroupVar is cloned rather than assigned, so the copy does not share Var with Me.
                .GroupVar = CType(Me.GroupVar.Clone(), MxM_Varttype)
            End With
            Return lResult
        End Function


    End Structure

    ''' <summary>
    ''' Per the note at MxM_PoolType.Perm, these records hold the permuted R matrices kept beside
    ''' the originals in ParmR.
    ''' </summary>
    <Serializable()>
    Public Structure MxM_PermType
        Implements ICloneable
        Dim Grp() As Integer
        Dim RMat(,) As Double


        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim lResult As New MxM_PermType
            With lResult
                If Not (Me.Grp Is Nothing) Then
                    .Grp = CType(Me.Grp.Clone(), Integer())
                End If

                If Not (Me.RMat Is Nothing) Then
                    .RMat = CType(Me.RMat.Clone(), Double(,))
                End If
            End With
            Return lResult
        End Function


    End Structure

    <Serializable()>
    Public Structure MxM_RpType
        Implements ICloneable
        'Residual Parameter Type: there can be more than one Residual cov
        'matrix.  Since there can be MORE than one cov matrix then this
        'record type contains and array of variable size depending on the
        'number of cov matrixes that are required.

        'The number of residual cov matrixes required GT 1 or LT
        'NumSubjects

        Dim NGrps As Integer

        'The residual cov matrixes that defiine the data

        Dim Grp() As MxM_RpGrpType

        'Information concerning the repeated statements if any.

        Dim Rp As MxM_RepeatedType


        Public Function Clone() As Object Implements System.ICloneable.Clone

            Dim lResult As New MxM_RpType
            Dim I As Integer
            Dim UB As Integer


            With lResult
                ' NGrps is copied as stored and is not checked against the length of Grp.
                .NGrps = Me.NGrps

                If Not (Me.Grp Is Nothing) Then
                    UB = Me.Grp.GetUpperBound(0)
                    ReDim .Grp(UB)

                    For I = 0 To UB
                        .Grp(I) = CType(Me.Grp(I).Clone(), MxM_RpGrpType)
                    Next I
                End If

                ' Rp is a structure and is never Nothing. Cloning it keeps its GroupVar from being
                ' shared with Me.
                .Rp = CType(Me.Rp.Clone(), MxM_RepeatedType)

            End With

            Return lResult

        End Function


    End Structure

    ''' <summary>
    ''' There is one record for each cell of MxM_SData2Type.Pmat. Only the array fields need Clone;
    ''' the scalar fields copy by value.
    ''' </summary>
    <Serializable()>
    Public Structure MxM_PmatType
        Implements ICloneable
        Dim CPCP() As Double
        Dim CQ() As Double
        Dim PCP() As Double
        Dim Q(,) As Double
        Dim S(,) As Double
        Dim H As Double
        Dim W As Double
        Dim TrDVDV As Double
        Dim TrTCPC2 As Double
        Dim Hessian As Double
        Dim H1rs As Double
        Dim H2rs As Double
        Dim H3rs As Double
        Dim Hrs2(,) As Double
        Dim Hrs3(,) As Double
        Dim VVrs(,) As Double
        Dim VVrVVs(,) As Double
        Dim VVrsV(,) As Double
        Dim VVrVVsV(,) As Double
        Dim TrVVrVVs As Double
        Dim TrCQ As Double
        Dim TrCPCP As Double


        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim lResult As New MxM_PmatType
            With lResult
                If Not (Me.CPCP Is Nothing) Then
                    .CPCP = CType(Me.CPCP.Clone(), Double())
                End If

                If Not (Me.CQ Is Nothing) Then
                    .CQ = CType(Me.CQ.Clone(), Double())
                End If

                If Not (Me.PCP Is Nothing) Then
                    .PCP = CType(Me.PCP.Clone(), Double())
                End If

                If Not (Me.Q Is Nothing) Then
                    .Q = CType(Me.Q.Clone(), Double(,))
                End If

                If Not (Me.S Is Nothing) Then
                    .S = CType(Me.S.Clone(), Double(,))
                End If

                .H = Me.H
                .W = Me.W
                .TrDVDV = Me.TrDVDV
                .TrTCPC2 = Me.TrTCPC2
                .Hessian = Me.Hessian
                .H1rs = Me.H1rs
                .H2rs = Me.H2rs
                .H3rs = Me.H3rs

                If Not (Me.Hrs2 Is Nothing) Then
                    .Hrs2 = CType(Me.Hrs2.Clone(), Double(,))
                End If

                If Not (Me.Hrs3 Is Nothing) Then
                    .Hrs3 = CType(Me.Hrs3.Clone(), Double(,))
                End If

                If Not (Me.VVrs Is Nothing) Then
                    .VVrs = CType(Me.VVrs.Clone(), Double(,))
                End If

                If Not (Me.VVrVVs Is Nothing) Then
                    .VVrVVs = CType(Me.VVrVVs.Clone(), Double(,))
                End If

                If Not (Me.VVrsV Is Nothing) Then
                    .VVrsV = CType(Me.VVrsV.Clone(), Double(,))
                End If

                If Not (Me.VVrVVsV Is Nothing) Then
                    .VVrVVsV = CType(Me.VVrVVsV.Clone(), Double(,))
                End If

                .TrVVrVVs = Me.TrVVrVVs
                .TrCQ = Me.TrCQ
                .TrCPCP = Me.TrCPCP

            End With

            Return lResult
        End Function


    End Structure

    <Serializable()>
    Public Structure MxM_PvecType
        Implements ICloneable
        'This record structuer holds information needed to compute
        'second derivatives.

        'DX(i) = Vi^{-1} dX(i)/db(a)
        Dim D(,) As Double

        'Hmm I think we use this to hold the current DX(i) array = dX(i)/db(a)
        Dim P(,) As Double

        'DV(i) = dVi/dqs = DX(i).S(p)
        Dim DV(,) As Double

        'H12(i) = U(i)DV(i)Vi^{-1}
        'DX(i) = DX(i).S(23,r).Zi.DG(s).Zi9T(i)
        Dim DX(,) As Double

        'CP(i) = Vi^{-1}
        Dim CP(,) As Double

        'CPC(i) = CP(i).DG(3s).ZTCP(i)
        Dim CPC(,) As Double

        'TCPC(i) = ZTCP(i).DG(3s).ZTCP(i)
        Dim TCPC(,) As Double

        'TCPC Trace
        Dim TrTCPC As Double

        'E = (y(i)-X(i)b)
        Dim E() As Double

        'G1(i) = CP0gi  = g(gi)
        Dim G1 As Double

        'G2(i) = CPC - CPC(gj)
        Dim G2 As Double

        'G3(i) = E(i)E(i)T
        Dim G3 As Double

        'VVR(i) = DX(i).S(rs).DX(i) 
        '       = dU(i)/dqr
        Dim VVr(,) As Double

        Dim VVrV(,) As Double
        'VVrV(i) = DX(i).S(rs).DX(i).ZDG.ZTDX(i)

        'H2R(i) = trace[U(i)DV(i)Vi^{-1}DV(j)Vi^{-1}]
        'H3R(i) = trace[U(i)DV(i)Vi^{-1}]
        Dim H2r(,) As Double
        Dim H3r(,) As Double

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim lResult As New MxM_PvecType
            With lResult
                If Not (Me.D Is Nothing) Then
                    .D = CType(Me.D.Clone(), Double(,))
                End If

                If Not (Me.P Is Nothing) Then
                    .P = CType(Me.P.Clone(), Double(,))
                End If

                If Not (Me.DV Is Nothing) Then
                    .DV = CType(Me.DV.Clone(), Double(,))
                End If

                If Not (Me.DX Is Nothing) Then
                    .DX = CType(Me.DX.Clone(), Double(,))
                End If

                If Not (Me.CP Is Nothing) Then
                    .CP = CType(Me.CP.Clone(), Double(,))
                End If

                If Not (Me.CPC Is Nothing) Then
                    .CPC = CType(Me.CPC.Clone(), Double(,))
                End If

                If Not (Me.TCPC Is Nothing) Then
                    .TCPC = CType(Me.TCPC.Clone(), Double(,))
                End If

                .TrTCPC = Me.TrTCPC

                If Not (Me.E Is Nothing) Then
                    .E = CType(Me.E.Clone(), Double())
                End If

                .G1 = Me.G1
                .G2 = Me.G2
                .G3 = Me.G3

                If Not (Me.VVr Is Nothing) Then
                    .VVr = CType(Me.VVr.Clone(), Double(,))
                End If

                If Not (Me.VVrV Is Nothing) Then
                    .VVrV = CType(Me.VVrV.Clone(), Double(,))
                End If

                If Not (Me.H2r Is Nothing) Then
                    .H2r = CType(Me.H2r.Clone(), Double(,))
                End If

                If Not (Me.H3r Is Nothing) Then
                    .H3r = CType(Me.H3r.Clone(), Double(,))
                End If

            End With
            Return lResult
        End Function


    End Structure

    <Serializable()>
    Public Structure MxM_SData2Type
        Implements ICloneable
        'Convergence info is stored here.

        Dim ConvHAbs As Double
        Dim ConvHRel As Double
        Dim CStar(,) As Double
        Dim C(,) As Double
        Dim CP(,) As Double
        Dim Vc(,) As Double
        Dim Gradient() As Double
        Dim GHG As Double
        Dim Hessian(,) As Double
        Dim HessianSing As Integer
        Dim HessWarning As Integer

        'PreMVQ Vectors, it is assumed that we select PreMVQ
        'vectors by Pool.  This way if we need them later, they
        'will be directly addressable.
        'Beta
        Dim MVQVc() As Double

        'Gradient

        Dim MVQGrad() As Double

        'Hessian

        Dim MVQHess() As Double

        'Number of Independent Subject (i)s.

        Dim Ni As Integer

        'Store information used to compute second derivatives.

        Dim Pvec() As MxM_PvecType

        'The P Matrixes that contain all pairwise combinations
        'of P(r) and P(s).

        Dim Pmat(,) As MxM_PmatType

        'V = Z(i)G(s)Z(i)'+T(i)G(us)T(i)'+R(i)
        'But for our purposes the T(i)G(us)T(i) is actually
        'collapsed into G(s)G(s) where each of the G(k) are
        'block diagonals = [N(i)I(i)g(1) + n(i)I(i)g(2) +...G(L)]
        'Each g has the same number of elements.

        Dim V(,) As Double

        'V^{-1}

        Dim V1(,) As Double

        'V-1XBeta

        Dim V1X(,) As Double

        'The leverage or hat matrix which is computed using the MIXED technique.
        'H = D(i)V^{-1}SSX(i)'V{-1}
        'D(i) = Y(i)NX(i), X(i) = XB(i), NX(i) = [X(i)NX(0)]
        Dim H(,) As Double

        Dim W(,) As Double


        ''' <summary>
        ''' UB serves the one-dimensional Pvec, while UBound0 and UBound1 serve the Pmat grid.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone

            Dim lResult As New MxM_SData2Type
            Dim I As Integer
            Dim J As Integer
            Dim UB As Integer
            Dim UBound0 As Integer
            Dim UBound1 As Integer


            With lResult
                .ConvHAbs = Me.ConvHAbs
                .ConvHRel = Me.ConvHRel

                If Not (Me.CStar Is Nothing) Then
                    .CStar = CType(Me.CStar.Clone(), Double(,))
                End If

                If Not (Me.C Is Nothing) Then
                    .C = CType(Me.C.Clone(), Double(,))
                End If

                If Not (Me.CP Is Nothing) Then
                    .CP = CType(Me.CP.Clone(), Double(,))
                End If

                If Not (Me.Vc Is Nothing) Then
                    .Vc = CType(Me.Vc.Clone(), Double(,))
                End If

                If Not (Me.Gradient Is Nothing) Then
                    .Gradient = CType(Me.Gradient.Clone(), Double())
                End If

                .GHG = Me.GHG

                If Not (Me.Hessian Is Nothing) Then
                    .Hessian = CType(Me.Hessian.Clone(), Double(,))
                End If

                .HessianSing = Me.HessianSing
                .HessWarning = Me.HessWarning

                If Not (Me.MVQVc Is Nothing) Then
                    .MVQVc = CType(Me.MVQVc.Clone(), Double())
                End If

                If Not (Me.MVQGrad Is Nothing) Then
                    .MVQGrad = CType(Me.MVQGrad.Clone(), Double())
                End If

                If Not (Me.MVQHess Is Nothing) Then
                    .MVQHess = CType(Me.MVQHess.Clone(), Double())
                End If

                .Ni = Me.Ni

                ' Each MxM_PvecType holds up to eleven matrices plus the E vector, and each is
                ' cloned element by element.
                If Not (Me.Pvec Is Nothing) Then
                    UB = Me.Pvec.GetUpperBound(0)
                    ReDim .Pvec(UB)

                    For I = 0 To UB
                        .Pvec(I) = CType(Me.Pvec(I).Clone(), MxM_PvecType)
                    Next I
                End If

                ' Every cell of the two-dimensional Pmat grid is cloned. Upper bounds of 2 and 2
                ' give 3 x 3 = 9 records, each with up to eight matrices and three vectors of its
                ' own.
                If Not (Me.Pmat Is Nothing) Then
                    UBound0 = Me.Pmat.GetUpperBound(0)
                    UBound1 = Me.Pmat.GetUpperBound(1)
                    ReDim .Pmat(UBound0, UBound1)

                    For I = 0 To UBound0
                        For J = 0 To UBound1
                            .Pmat(I, J) = CType(Me.Pmat(I, J).Clone(), MxM_PmatType)
                        Next J
                    Next I
                End If

                If Not (Me.V Is Nothing) Then
                    .V = CType(Me.V.Clone(), Double(,))
                End If

                If Not (Me.V1 Is Nothing) Then
                    .V1 = CType(Me.V1.Clone(), Double(,))
                End If

                If Not (Me.V1X Is Nothing) Then
                    .V1X = CType(Me.V1X.Clone(), Double(,))
                End If

                If Not (Me.H Is Nothing) Then
                    .H = CType(Me.H.Clone(), Double(,))
                End If

                If Not (Me.W Is Nothing) Then
                    .W = CType(Me.W.Clone(), Double(,))
                End If

            End With

            Return lResult
        End Function

    End Structure


    ''' <summary>
    ''' This record has no Clone. Assigning it makes a copy that shares Ri, Row, Xi, XCi, Yi, EI, zi
    ''' and Zr with the source; only Subject, Ni, nz and NX become independent values.
    ''' </summary>
    <Serializable()>
    Public Structure MxM_SDataType
        'The structure and process that is being used here is:
        'We build Mod2GCM and compute the inverse of Y(i)' and X(i)'
        'then we restructur the raw data to create a stack of
        'forming matrixes that are used to form move complicated
        'arrangements of matrixes.


        'Number of the current Subject.

        Dim Subject As Integer

        'The number of dependent variable groups for subject i the
        'total number of dependent variables for subject i is:
        'n(i) = \sum_{j=1, n(i)} n(ij)
        Dim Ni As Integer

        'The number of random effect variables in the random effects model.

        Dim nz As Integer

        'The number of independent variable groups for subject i the
        'total number of independent variables for subject i is:
        'X(i) = \sum_{n(i.NX) = 1,NX} X(i.n(i.NX))
        'This variable NX(i) indicates the number of keepers for the
        'current subject.

        Dim NX As Integer

        'R = R(i) + \sum_{i[M2GCM] R(i) This is the overall R(i) matrix
        'The R(i) matrix for the current subject.

        Dim Ri() As MxM_ZiRowType

        'We also note that to which R matrix does a given i belong too
        'is not always negative.  Hence we have to track this information
        Dim Row() As Integer

        'The Independent variables for the current subject.

        Dim Xi(,) As Double
        Dim XCi(,) As Double

        'The Dependent variables for the current subject.

        Dim Yi() As Double

        'EI(1:Ni,1:(NX+1)) holds the output (output = [Y(i)MNY(i)]'[X(i)MNX(i)])
        Dim EI(,) As Double

        'The zi matrixes for the current subject.

        Dim zi() As MxM_ZiRowType

        'The Z matrix for the current subject.

        Dim Zr() As MxM_ZrType

    End Structure

    ''' <summary>
    ''' This record has no Clone either. A copied record shares Grp, i and Z with its source, and N
    ''' is only a count stored beside them.
    ''' </summary>
    <Serializable()>
    Public Structure MxM_ZiRowType
        'The zi matrix is the matrix that gives onld relation between
        'one set of variables and Xi(i) hence we have to take yi
        'the row of data and separate this into Xi(i), and zi(j)
        'by the column number col(j).  So the Zi matrixes are a Hiercical
        'set of matrixes with row and col pointers to yi as well as
        'for the Gz(ii) matrix, yi, and xi.  We also want to point to the
        'appropriate G matrix by level.  Given that we have H Z matrixes
        'each at level k and nz(k) number of variables then we also need to
        'get G(k) by pointing to IRval(k) = IZrk(k,i)'


        'The column vector that points back to the original Data array for
        'each column of z in the current row.  Hence z(col(j)) comes from
        'Y[i,col[j]] where Y is the raw data array.
        '1 <= j <= N(i)
        Dim Grp() As Integer

        'The level to which a grouping variable belongs.  Those groups that
        'belong to the same level are to the same variance term.

        Dim i() As Integer

        Dim N As Integer

        'The extracted Z matrix it cannot be redimensioned unless it is copied.
        'Hence we have N + 1 because we will extract column 1 and subtract it
        'from the total number of elements.

        Dim Z() As Double

    End Structure

    ''' <summary>
    ''' A copy of this record shares the H array, and through it the arrays of every element, with
    ''' the source.
    ''' </summary>
    <Serializable()>
    Public Structure MxM_ZrType
        'Note that our H array holds the columns that come from a specific
        'Raw array.  If two Zi matrixes come from the same H array then
        'we have a problem.  We have to ensure that no variable occurs more
        'than once in this array.

        'The H array holds all of the grouping variables for a specified
        'level number L.  If the grouping variable is different than the
        'one immediately inward and adjacent to the grouping variable then
        'we stort the Zi column vector in z(L,1).  If the grouping variable
        'is the same as the one immediately inward then we append that Zi
        'vector to the current zi extraction vector.
        Dim H() As MxM_ZiRowType

    End Structure

    <Serializable()>
    Public Structure MxM_PoolType
        Implements ICloneable
        'This is used when we are pooling subjects who have the same
        'number of observations.

        'The general form of this is: V(s) = z(s)G(s)z(s)'+R(s)
        '1) We must first order the subjects by the number of their
        'observations.  Each different number of observations belongs to
        'a different pool of variances.  Note that all pools are distinct
        'elements of the [IPool, IDim, Likelihood(SubjectDataType)]
        'record.  One of the critical issues is that this record must
        'be made of the subjects ONLY of a given pool.  The NDim element
        'Indicates the number of observatings for that subject and gives
        'the size of the pool.  Only Selected pools as validated by the
        'SelectPoolDim array are considered for analysis.

        '2) We then select out all subjects who have the current Pool dimension
        'which is stored in Pool.Dim.

        '3) We next construct the X(i) and y(i) matrices for each subject
        '(i) in the current Pool by using the Variables in the Variable are.
        '(SelectedSubjectVars).  Standard stuff.

        'Note: In the case of multilevel analysis, the dimension of X(i)
        'is variable and hence when we resort the subjects we are actually
        'resorting the matrixes X(i) and collecting all the same dimensioned
        'X(i) and putting them together.

        '4) At this point each pool has the standard form for the matrixes
        'UsedX, UsedY, Xi^{-1}Xi, and Xi^{-1}Yi.

        'The preX1X, preX1Y, preY1Y and weight array are the summed values
        'of X1X, X1y, Y1Y over each grouping variable or subject.  So we
        'we are now concerned with constructing matrixes that take into
        'account that "V(s)" and most simply V((i,j),(i,j)) in that it
        'is extended to the block diagonal form.

        'We will find some way to accomodate these complications.
        'Use Max values we can then reformulate the arrays to keep only
        'the needed variables.

        'Given multiple levels, then the results of this is that ultimately
        'we reduce [Yi,Xi] to [CYi, CXi] "and delete Yi,Xi" where we can
        'perform the calculations that we need to on this subject or subject element
        'and [CXi'CXi] and [CXi'CYi] are stored for regression estimates.
        'Repeat analysis:
        'Note: for repeated analysis we have a block diagonal matrix
        '[sum g(n(i))T(i)G(s)T(i)' + sum g(i)R(i)] which is (I(i) + T(i)G(s)T(i)')
        'form which forms V(i)  We can without error merely evaluate
        'T(i)G(s)T(i)' to form the blocksARh1, compound symetry and the like
        'structures in that they cannot be partitioned out like AR1 or
        'toepletz.  If we deal with non-repeated measures models then
        'if(sjk) a special is a blocked structure then we can partition
        'that into a different type.  We can if needed form a B(s) matrix
        'which is simply directly related to the structure of G(s)


        'When we sort the subjects according to their pooled structure
        'we find there are N(g) subjects who have D(j) observations
        'and so if N(g) is larger or equal to D(j) then each subject
        'can have its own Rp group since this subject can support its own
        'R matrix.  A subject i is marked as a candidate if at least N(g)
        'x n(i) points are not missing.  Otherwise we cannot use the subject

        '9-7-06 revision. In the revised system I propose to provide two
        'subject D structures.
        '1) The sorted subject [x,y,z] data stored in Pool[N(g),n(i),NDX]
        'array. (Reference
        'Absent datae we will ensure that this matrix is Full [N(g),n(i)]
        'by properly sorting all cases where subject data are missing or
        'where the subject may not belong to a pool of dimension n(i)
        'That is, can support an n(i) x n(i) R matrix.
        '2) The Igz(rs) N(gi) element vectors which identify the subject
        'number (i) which identifers the subject.  The igz(rs) vectors
        'are identical to the SRawCase if and only if all subjects in the
        'Pool support n(i) x n(i) cov(i) matrixes.  Otherwise when those
        'subjects with n(i) = 1,2,3,4 data are entered this is not true.
        'However we can still hanldle all N(g) subjects in the Pool by
        'using the 'igz(rs) matrix.

        Dim Azero As Double
        Dim B() As Double
        Dim EVE As Double
        Dim Der As DerivativeConstants.MxM_DerivType
        Dim GR() As MxM_GrType
        Dim GOkay As Integer
        Dim Hy As MxM_SData2Type
        Dim LnV As Double

        'After the pool is resorted then the G matrix
        'is Ri R Ri' where Ri = [G(s)Z(i)C(i)] x [1 0|0 Gz(s)]cholesky U
        'And likewise R is created as Ri R Ri where Ri is created above.
        'Likelihood drops the overall p*LOG(2*PI) since this is a constant.

        Dim Likelihood As Double
        Dim LikeTrouble As Integer

        '1=Number of permutations
        'this value relates to the level of trouble that we are
        '1 = 2 nested permutations correct.
        '0 -1 correct, but higher order permutations are difficult
        '   examine CREL
        '-1 = HMT is not positive definite all G matrixes are OK unless
        '   there is a G matrix problem
        '-2 = No convergence in Newton Raphson for CREL

        Dim NumRepeated As Integer

        ''' <summary>
        ''' NumPerms is a count stored apart from the length of Perm, and Clone does not check the
        ''' two against each other.
        ''' </summary>
        Dim NumPerms As Integer

        'Updated by Pool on 3-20-06
        'Part of the search has found that pool can be reduced to a list
        'of Subjects.  Hence we should dimension Pool to contain the number
        'of subjects that fit into this model.  This will help to save space
        'in the program.

        Dim NumSubjectVis As Integer

        'The number of parameters that are fit using likelihood
        'includes: B, a(0), R and G.  No Gz yet)

        Dim NumB As Integer

        'This record contains all of the parameters for the subjects model.

        Dim ParmR() As MxM_RpType

        'Each R array contains two parts, the physical positions of the parameters
        'in the parameter vector and the actual parameter value.  The physical
        'array is stored first with the values and it is dimensioned (1:NParm)
        'in length.  After the position array the actual residual values are stored
        '(1:NParm).  The array is redimensioned so that R contains 1:2 x NParm

        'In ParmR we also have to keep the original as well as the Permuted
        'R matrixes.  So we need to be able to find the proper permutations

        Dim Perm() As MxM_PermType

        Dim RDim As Integer

        Dim ROKay As Integer

        'RAllDiag is set to one when the R matrix is not determined
        'to be a diagonal matrix but is all Diagonal
        'Meaning that all of the off diagonals of the matrix
        'are zero.  Hence if RAllDiag = 1 then R does not
        'need be diagonalized.

        Dim RAllDiag As Integer

        'Sigma-Val is the default value of residual cov.
        'Sigma-val updates params name sigma-val to value.
        'V = {g(1)z(i).G(s)z(i) + R(Sigma-val)} Thus Sigma-Val
        'will give us a scaling factor.  For the user who feels uncomfortable
        'with stating sigma-val = 1. This scaling factor is NOT one exthe
        'parameter estimates are wrt the typical Sigma^2 estimate and they
        'are simply multiplied by SigmaVal.  The user is thus free not to
        'worry about this scaling factor.

        Dim Sigma2 As Double

        Dim Subject() As DerivativeConstants.MxM_ViType

        'The parameter vector for the current pool.  It is an array of
        'Size NB pus all of R which is NRmat x

        Dim T() As Double

        Dim XVX(,) As Double
        ''' <summary>
        ''' XvX1 differs from XVX by its trailing 1. Visual Basic ignores case in names, so a new
        ''' field spelled xvx would clash with XVX.
        ''' </summary>
        Dim XvX1(,) As Double
        Dim XVY() As Double
        Dim YVY As Double

        ''' <summary>
        ''' This copies the whole pool, down to the derivative and convergence workspaces in Hy. Its
        ''' cost therefore grows with the number of subjects and with the size of the Pmat grid, and
        ''' it is meant for independent snapshots rather than reads.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone

            Dim lResult As New MxM_PoolType
            Dim I As Integer
            Dim UB As Integer


            With lResult
                .Azero = Me.Azero

                If Not (Me.B Is Nothing) Then
                    .B = CType(Me.B.Clone(), Double())
                End If

                .EVE = Me.EVE

                ' Der is copied through its own Clone, so how much it shares with Me depends on
                ' DerivativeConstants.MxM_DerivType.Clone.
                .Der = CType(Me.Der.Clone(), DerivativeConstants.MxM_DerivType)

                If Not (Me.GR Is Nothing) Then
                    UB = Me.GR.GetUpperBound(0)
                    ReDim .GR(UB)

                    For I = 0 To UB
                        .GR(I) = CType(Me.GR(I).Clone(), MxM_GrType)
                    Next I
                End If

                .GOkay = Me.GOkay

                ' Hy is a structure and is never Nothing. MxM_SData2Type.Clone copies every array
                ' in it, including the Pvec and Pmat records.
                .Hy = CType(Me.Hy.Clone(), MxM_SData2Type)

                .LnV = Me.LnV

                ' Likelihood leaves out the constant p*LOG(2*PI) noted at its declaration, so only
                ' differences between fits on the same observations carry meaning. For p = 10 the
                ' omitted term is 10*ln(2*PI), about 18.38.
                .Likelihood = Me.Likelihood
                .LikeTrouble = Me.LikeTrouble
                .NumRepeated = Me.NumRepeated

                .NumPerms = Me.NumPerms

                .NumSubjectVis = Me.NumSubjectVis

                .NumB = Me.NumB

                If Not (Me.ParmR Is Nothing) Then
                    UB = Me.ParmR.GetUpperBound(0)
                    ReDim .ParmR(UB)

                    For I = 0 To UB
                        .ParmR(I) = CType(Me.ParmR(I).Clone(), MxM_RpType)
                    Next I
                End If

                If Not (Me.Perm Is Nothing) Then
                    UB = Me.Perm.GetUpperBound(0)
                    ReDim .Perm(UB)

                    For I = 0 To UB
                        .Perm(I) = CType(Me.Perm(I).Clone(), MxM_PermType)
                    Next I
                End If


                .RDim = Me.RDim

                .ROKay = Me.ROKay

                .RAllDiag = Me.RAllDiag

                .Sigma2 = Me.Sigma2

                If Not (Me.Subject Is Nothing) Then
                    UB = Me.Subject.GetUpperBound(0)
                    ReDim .Subject(UB)

                    For I = 0 To UB
                        .Subject(I) = CType(Me.Subject(I).Clone(), DerivativeConstants.MxM_ViType)
                    Next I
                End If

                If Not (Me.T Is Nothing) Then
                    .T = CType(Me.T.Clone(), Double())
                End If

                If Not (Me.XVX Is Nothing) Then
                    .XVX = CType(Me.XVX.Clone(), Double(,))
                End If

                If Not (Me.XvX1 Is Nothing) Then
                    .XvX1 = CType(Me.XvX1.Clone(), Double(,))
                End If

                If Not (Me.XVY Is Nothing) Then
                    .XVY = CType(Me.XVY.Clone(), Double())
                End If

                .YVY = Me.YVY

            End With

            Return lResult

        End Function

    End Structure

    ''' <summary>
    ''' All fields are values, so plain assignment gives a fully independent copy and no Clone is
    ''' needed. Unlike the MxM_ records, it is not marked Serializable.
    ''' </summary>
    Public Structure ConvergenceOptions
        Dim Tolerance As Double
        Dim MaxIterations As Integer
        Dim StepSize As Double
        Dim Iterations As Integer
        Dim ScaleA As Double
        Dim ScaleB As Double
        Dim ScaleC As Double
        Dim Flag1 As Integer
        Dim Flag2 As Integer
        Dim Flag3 As Integer
        Dim Flag4 As Integer
        Dim Count As Integer
        Dim Value1 As Double
        Dim Value2 As Double
        Dim Value3 As Double
    End Structure

    ''' <summary>
    ''' All fields are values, so assigning FitControls gives an independent copy.
    ''' </summary>
    Public Structure FitControls
        Dim Lower As Double
        Dim MaxSteps As Integer
        Dim Upper As Double
        Dim Damping As Double
        Dim Restarts As Integer
        Dim Epsilon As Double
        Dim Seed As Integer
        Dim Scale As Double
        Dim Threshold As Double
        Dim Order As Integer
        Dim Precision As Integer
        Dim Mode As Integer
        Dim Trace As Integer
        Dim Method As Integer
        ''' <summary>
        ''' Step is a reserved word in Visual Basic, so the field is declared in brackets. After a
        ''' dot it is written .Step.
        ''' </summary>
        Dim [Step] As Double
        Dim Floor As Double
        Dim Ceiling As Double
        Dim UseDefaults As Boolean
        Dim Retries As Integer
        Dim Tail As Double
    End Structure

    ''' <summary>
    ''' LevelCount is a count stored beside Items. Assigning a LevelInfo shares the Items array.
    ''' </summary>
    Public Structure LevelInfo
        Dim LevelName As String
        Dim LevelCount As Integer
        Dim Items() As ItemInfo
    End Structure

    Public Structure SplitInfo
        Dim Indices() As Integer
        Dim Start As Integer
        ''' <summary>
        ''' End is reserved, hence the brackets. Start and End are stored apart from Indices and
        ''' Values and are not checked against their lengths.
        ''' </summary>
        Dim [End] As Integer
        Dim Weight As Double
        Dim Values() As Double
    End Structure

    Public Structure ItemInfo
        Dim ItemName As String
        Dim ItemIndex As Integer
        Dim ItemLength As Integer
        Dim ItemFlags As Integer
    End Structure

    ''' <summary>
    ''' Assigning a ModelTerm shares TermItems with the source. Variable is copied field by field,
    ''' without the deep copy that MxM_Varttype.Clone makes of Var.
    ''' </summary>
    Public Structure ModelTerm
        Dim Variable As MxM_Varttype
        Dim TermName As String
        Dim TermIndex As Integer
        Dim TermLabel As String
        Dim TermOrder As Integer
        Dim TermCount As Integer
        Dim TermKey As String
        Dim TermStart As Integer
        Dim TermEnd As Integer
        Dim TermItems() As LevelInfo
    End Structure

    ''' <summary>
    ''' Assignment shares all six arrays. Only BlockId, BlockLeft and BlockRight are copied
    ''' independently.
    ''' </summary>
    Public Structure BlockInfo
        Dim BlockId As Integer
        Dim BlockRows() As Integer
        Dim BlockCols() As Integer
        Dim BlockStart() As Integer
        Dim BlockWeight() As Double
        Dim BlockOffsets() As Integer
        Dim BlockLeft As Integer
        Dim BlockRight As Integer
    End Structure

    ''' <summary>
    ''' ModelState has no Clone and is not marked Serializable. Counts such as NumIndices,
    ''' NumLabels, NumGMatrices, NumSplits, NumBlocks and NumLinearTests are stored beside their
    ''' arrays, and nothing here keeps them equal to the array lengths.
    ''' </summary>
    Public Structure ModelState
        Dim Criterion As Double
        ''' <summary>
        ''' Tolerance and MaxIterations are separate from ModelParameters.Tolerance and
        ''' ModelParameters.MaxIterations. Likewise Threshold and Scale exist both here and in
        ''' Controls, and nothing in this record ties each pair together.
        ''' </summary>
        Dim Tolerance As Double
        Dim MaxIterations As Integer
        Dim ParameterValues() As Double
        Dim LeftBlocks() As BlockInfo
        Dim RightBlocks() As BlockInfo
        Dim IndexList() As Integer
        Dim NumIndices As Integer
        Dim Status As Integer
        ''' <summary>
        ''' Controls holds only values, so a copy of ModelState has its own copy of it.
        ''' </summary>
        Dim Controls As FitControls
        Dim Derivatives As DerivativeConstants.MxM_DerivType
        Dim CurrentTerm As ModelTerm
        Dim Labels() As String
        Dim LabelIndex() As Integer
        Dim NumLabels As Integer
        Dim ModelName As String
        Dim GMatrices() As MxM_GrType
        Dim NumGMatrices As Integer
        ''' <summary>
        ''' Workspace.MatrixValues is an array, so copies of ModelState share it.
        ''' </summary>
        Dim Workspace As MatrixInfo
        Dim SData As MxM_SData2Type
        Dim NumSubjects As Integer
        Dim LogLikelihood As Double
        Dim NumObservations As Integer
        Dim Title As String
        Dim FactorList() As Factors.FactorType
        Dim Alpha As Double
        Dim NumFactors As Integer
        Dim Confidence As Double
        Dim ModelResults As LogLinearModels.MdlModelType
        Dim Models() As LogLinearModels.MdlModelType
        Dim Range As LogLinearModels.MinMaxType
        Dim ModelHolder As PlotStructures.MRType
        Dim ModelParameters As ConvergenceOptions
        Dim NumParameters As Integer
        Dim ParameterIndex() As Integer
        Dim Setting1 As Integer
        Dim Setting2 As Integer
        Dim Setting3 As Integer
        Dim Setting4 As Integer
        Dim Setting5 As Integer
        Dim Setting6 As Integer
        Dim Setting7 As Integer
        Dim Setting8 As Integer
        Dim Setting9 As Integer
        Dim LevelCount As Integer
        Dim Setting10 As Integer
        Dim Setting11 As Integer
        Dim Setting12 As Integer
        Dim Setting13 As Integer
        Dim Setting14 As Integer
        Dim GroupInfo() As DerivativeConstants.ModelInfo
        Dim Pools() As MxM_PoolType
        ''' <summary>
        ''' Assigning a pool to CurrentPool, BestPool or an element of Pools or SavedPools copies
        ''' the structure but shares every array inside it, such as GR, ParmR, Subject, T and the
        ''' arrays of Hy. Later work on the source pool then shows up in the stored one too.
        ''' MxM_PoolType.Clone gives an independent snapshot.
        ''' </summary>
        Dim CurrentPool As MxM_PoolType
        Dim SavedPools() As MxM_PoolType
        ''' <summary>
        ''' To keep its values once the working pool changes, BestPool has to be filled from a Clone
        ''' rather than by plain assignment.
        ''' </summary>
        Dim BestPool As MxM_PoolType
        Dim Terms() As ModelTerm
        Dim RepeatedList() As MxM_RepeatedType
        Dim Splits() As SplitInfo
        Dim NumSplits As Integer
        Dim Caption As String
        Dim Scale As Double
        Dim NumSections As Integer
        Dim sections() As Reporting2.SectionListType
        Dim ReportOption1 As Integer
        Dim ReportOption2 As Integer
        Dim ReportOption3 As Integer
        Dim ReportOption4 As Integer
        Dim ReportOption5 As Integer
        Dim ReportOption6 As Integer
        Dim ReportOption7 As Integer
        Dim ReportOption8 As Integer
        Dim ReportOption9 As Integer
        Dim ReportOption10 As Integer
        Dim ReportOption11 As Integer
        Dim ReportOption12 As Integer
        Dim ReportOption13 As Integer
        Dim ReportOption14 As Integer
        Dim ReportOption15 As Integer
        Dim ReportOption16 As Integer
        Dim ReportOption17 As Integer
        Dim ReportOption18 As Integer
        Dim ReportOption19 As Integer
        Dim ReportOption20 As Integer
        Dim Threshold As Double
        Dim NumTests As Integer
        Dim SubjectFactor As Factors.FactorType
        Dim GroupFactor As Factors.FactorType
        Dim NumGroups As Integer
        Dim NumLevels As Integer
        Dim NumRows As Integer
        Dim Weights() As Double
        Dim NumBlocks As Integer
        Dim Blocks() As BlockInfo
        Dim EndFactor As Factors.FactorType
        Dim TimeFactor As Factors.FactorType
        Dim Estimates() As Double
        Dim Description As String
        Dim Notes As String
        Dim Session As DataSession
        Dim LinearTests() As LogLinearModels.LinTestType
        Dim NumLinearTests As Integer
        Dim TestOption1 As Integer
        Dim TestOption2 As Integer
        Dim RowNames() As String
        Dim ColumnNames() As String
        Dim TermNames() As String
        Dim EffectNames() As String
        Dim LowerLimits() As Double
        Dim UpperLimits() As Double
        Dim Variance As Double
        Dim RepeatedFactor As Factors.FactorType
        Dim MinValue As Double
        Dim MaxValue As Double
    End Structure

    ''' <summary>
    ''' MatrixOrder is stored apart from the bounds of MatrixValues. Assignment shares MatrixValues.
    ''' </summary>
    Public Structure MatrixInfo
        Dim MatrixOrder As Integer
        Dim MatrixScale As Double
        Dim MatrixValues(,) As Double
        Dim MatrixId As Integer
    End Structure

End Module
End Namespace
