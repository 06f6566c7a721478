' Holds the private per-instance state of a Friend, non-inheritable calculator class: scalar
' options, strings, single- and two-dimensional arrays, and records typed from other namespaces.
' The class shown has no methods, so no call order or data path exists among these members. Each
' field is private because it is declared with Dim, and each instance gets its own copy. Nearly
' every array starts as Nothing and must be sized before use. The exceptions are mRuler and
' mSectionList, which get their elements when the instance is created.
Imports System
Imports System.Math
Imports Microsoft.VisualBasic
Namespace Reporting
Partial Friend NotInheritable Class SectionCalculator2
#Region "Variables and basic functions"

#Region "Instance variables"
  ''' <summary>
  ''' String fields such as this one start as Nothing, not as an empty string, until they are
  ''' assigned.
  ''' </summary>
  Dim mAnaName As String
  Dim mAnnoDispSize As Double
  Dim mXLeft As Double
  Dim mXRight As Double
  Dim mPrinTitle1 As String
  Dim mPrinTitle2 As String
  Dim mPrinTitle3 As String
  Dim mPrinNote1 As String
  ''' <summary>
  ''' Integer and Double fields start at 0, so a value that was never set cannot be told apart from
  ''' a real zero.
  ''' </summary>
  Dim mWeldSide As Integer
  Dim mCorrAntiFlutter As Integer
  Dim mCorrTransMass As Integer
  Dim mStrucEleViewOpt As Integer
  Dim mEffNetSection As Double
  Dim mSectStiffPlate As Integer
  Dim mCorrTRBles As Integer
  Dim mInputUnitSet As Double
  Dim mVapaGasOrVacuum As Double
  Dim mLineOfStag As Integer
  Dim mNoDiaPhys As String
  Dim mCorrInfLoc As Integer
  Dim mDispListOfIntfcUS3 As Integer
  Dim mDistBetwSupp As Double
  Dim mVessCont As Integer
  Dim mPreferredUnitSet As Integer
  Dim mLocalUnitSet As Integer
  Dim mAngleMeas As Integer
  Dim mWrapperOutputUnitSet As Integer
  Dim mCritIterThre As Double
  Dim mSafeFac As Integer
  Dim mPrinNote7 As Integer
  Dim mImpoFacCorBouForc As Double
  Dim mImpFactVIFatigue As Double
  Dim mEditorFrmOn As Integer
  Dim mGapSepVirtualGap As Double
  Dim mCorrPredCrustDepth As Double
  Dim mCriteriaFacErrorStop As Integer
  Dim mCorrSkipFirstIter As Integer
  Dim mCorrExcludeFluidMass As Integer
  Dim mCorrVolHeatCap As Integer
  Dim mEngrName As String
  Dim mCorrAppPresIniSimReg As Integer
  Dim mInitCond As Integer
  Dim mCorrWallFrictFluid As Integer
  Dim mCorrVIVVibPlotData As Integer
  Dim mCorrBendEleNoDrop As Integer
  Dim mPhyMod As String
  Dim mCorrPresDropTaper As Integer
  Dim mCorrAllowAllModels As Integer
  Dim mCorrPhyMod As Integer
  Dim mCorrRestartAnaWithColCR As Integer
  Dim mCoatThickMate As Double
  Dim mCorrVIVVibPlotCorr As Integer
  Dim mCriteriaPDFOverPressFac As Double
  Dim mShelFabClas As String
  Dim mOutDiameter As Double
  Dim mBasisAllowType As String
  Dim mExtAllowBasisYear As String
  Dim mCorrVlvConUseInputCv As Integer
  Dim mCorrVlvCoverStr As Integer
  Dim mCorrVlvCovrCritRati As Integer
  Dim mCorrVIVComplCalc As Integer
  Dim mCriteriaCheck85MaxVibDefMeth1 As Integer
  Dim mCorrApplyFricFact As Integer
  Dim mCorrPresLevelOnTaper As Integer
  Dim mGeomVapFracSimBase As Integer
  Dim mCorrCompaThreGroupMdChk As Integer
  Dim mCorrElmDropToElbow As Integer
  Dim mLoadDirn As Reporting2.HeType
  ''' <summary>
  ''' Arrays declared with empty parentheses stay Nothing until ReDim or an assignment sizes them,
  ''' so reading or iterating one first throws a NullReferenceException.
  ''' </summary>
  Dim mUpstCreStr As Factors.FactorType()
  Dim mExtForcNdsFacingProfile As Factors.FactorType()
  Dim mSetWaveSpeed As Factors.FactorType()
  Dim mCorrVoidFracLiq As Factors.FactorType()
  Dim mCorrVoidFracGas As Factors.FactorType()
  Dim mCorrLinResAlpha As Factors.FactorType()

  ''' <summary>
  ''' This two-dimensional Object array accepts values of any type per cell, so the compiler checks
  ''' no element types and value types are boxed when stored.
  ''' </summary>
  Dim mBlockLib(,) As Object
  Dim mA1() As ProblemTypes.ElementRecord
  Dim mA2() As ProblemTypes.ElementRecord
  Dim mA3() As ProblemTypes.ElementRecord
  Dim mA4() As ProblemTypes.ElementRecord
  Dim mExtForcbproPipMill As ProblemTypes.HeaderInfo

  ''' <summary>
  ''' These rectangular arrays keep rank 2 permanently, and ReDim Preserve on them may change only
  ''' the last dimension's upper bound.
  ''' </summary>
  Dim mGReactGvcBefFriTaa(,) As Double
  Dim mGReactGvcBefSeiTaa(,) As Double
  Dim mFlexChaLenVec() As Double
  Dim mConvMag() As Integer
  Dim mMatNumb(,) As Integer

  Dim mClasText() As String
  Dim mPresText() As String
  Dim mAreaText() As String
  Dim mSustText() As String
  Dim mLosHFText() As String
  Dim mSecMomText() As String
  Dim mPiaText() As String

  Dim mPreExtGRA(,) As Double
  Dim mPreLooRFS(,) As Double
  Dim mWtFollowLoad() As Double
  Dim mWtPreLooRFS() As Double
  Dim mWtPreExtVF(,) As Double

  Dim mDefLoadsRFBVT(,) As Double
  Dim mBouLoadsTVHS() As Double

  Dim mResultMatrix1(,) As Double
  Dim mResultMatrix2(,) As Double
  Dim mResultMatrix3(,) As Double
  Dim mResultVector1() As Double
  Dim mResultMatrix4(,) As Double
  Dim mResultMatrix5(,) As Double
  Dim mResultVector2() As Double
  Dim mResultMatrix6(,) As Double
  Dim mResultMatrix7(,) As Double

  Dim mUsmUpstCreStr() As Double
  Dim mUsmUpstCreStrType() As Double

  Dim mLcdTitle() As String
  Dim mLcdReference() As String

  Dim mCPUTimeArr() As Double
  Dim mCPUDateArr() As Double

  Dim mDrwScale() As Integer
  Dim mDrwNSign() As Integer
  Dim mDrwSLBas() As Integer
  Dim mDrwNumbCorSub() As Integer

  Dim mValueType() As Values.ValueType
  Dim mBPType As Reporting2.BreakParmType
  Dim mSFExtForcNodeTable() As String
  ''' <summary>
  ''' These Object vectors, like mBlockLib, leave element types unchecked at compile time.
  ''' </summary>
  Dim mUSS3WorkDenVec() As Object
  Dim mUSS3FoulingFacVec() As Object

  ''' <summary>
  ''' The bounds 0 To 12 give 13 elements, allocated when the instance is constructed, and a ReDim
  ''' without Preserve would discard their contents.
  ''' </summary>
  Dim mRuler(0 To 12) As Reporting2.RulerType
  ''' <summary>
  ''' The bounds 0 To 1 give exactly two elements, valid at indexes 0 and 1, and index 2 throws
  ''' IndexOutOfRangeException.
  ''' </summary>
  Dim mSectionList(0 To 1) As Reporting2.SectionListType
  Dim mPreviousSectionList() As Integer
  Dim mRuLoaAnnoAngle() As Integer
  Dim mRuLoaChaAngle() As Integer
  Dim mRuLoaNoEveEnabled() As Integer
  Dim mPaViProp() As Reporting2.PanelObjType
  Dim mCachedPanels As ZENDEZO.PanelFrm
  Dim mPipeMillTolPras(,) As Double
  Dim mPipeMillTolPraxs(,) As Double
  Dim mWeldOffset As Double

  ''' <summary>
  ''' This flag starts False until it is set.
  ''' </summary>
  Dim mReviewCommentsOn As Boolean
#End Region
#End Region
End Class
End Namespace
