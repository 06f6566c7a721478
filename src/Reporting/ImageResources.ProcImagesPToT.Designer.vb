Option Strict On
Option Explicit On


Namespace Reporting
Partial Friend Module ImageResources

    Friend ReadOnly Property Proc_Props_One_SM() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741294)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Quad_Prog() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741329)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_RandomizationLists() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741358)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_RandR_Study() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741405)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_RChart() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741438)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reference_Intervals() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741461)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reference_Intervals_Single() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741510)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_0_Inflated_Neg_Binom() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741573)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_0_Inflated_Poisson() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741632)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Cond_Logist() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741687)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Cox() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741728)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Deming() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741753)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Frac_Poly() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741784)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Geometric() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741821)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Harmonic() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741858)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Lin() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741893)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Logist() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741918)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Logistic11() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741949)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Mult() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1741988)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Mult_Basic() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742015)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Neg_Binom() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742054)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_NLin() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742091)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Nondetects() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742118)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Passing_Bablock_Method_Comp() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742157)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_PC() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742230)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Poisson() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742253)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Resp_Surf() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742286)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Ridge() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742323)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Robust() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742352)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Robust_Linear_Passing() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742383)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_SCorr() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742444)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_SubSelect() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742473)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Two_Stage_Least() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742510)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Reg_Weib() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742559)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_ROC_Curves() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742586)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_ROC_One() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742617)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_ROC_Paired() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742642)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_ROC_Two() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742673)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Runs() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742698)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Sampling_Simple_Random() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742717)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Sampling_Simple_Random_ToGroup() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742772)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Sampling_Stratified_Random() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742843)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Sampling_Stratified_Random_ToGroup() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742906)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Scatter_3D() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1742985)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Scatter_Matrix() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743016)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Scatter_Matrix_Curve() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743055)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Scatter_Plot() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743106)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_sChart() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743141)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Shortest_Path() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743164)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Simulate() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743201)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Spectral_Analysis() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743228)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_StemLeaf_BacktoBack() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743273)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_StemLeaf_One() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743322)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_SumStats_List() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743357)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_SumTables_Retired() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743394)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Surface_Plot() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743439)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Surv_1_GrpSeq() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743474)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Surv_1_GrpSeq_NI() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743511)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Surv_1_GrpSeq_SM() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743554)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_SurvCox2_Equiv() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743597)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_SurvCox2_NI() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743636)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_SurvCox2_SM() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743669)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Survival_2_GrpSeq_NI_SimPower() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743702)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Survival_2_GrpSeq_SimPower() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743771)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Survival_2_GrpSeq_SM_SimPower() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743834)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Theor_ARMA() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743903)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Time_Calc() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743934)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Tol_Int() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743963)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Transformations() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1743988)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Transport_Algo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1744029)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Transshipment() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1744068)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend ReadOnly Property Proc_Ttest_One() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject((StringTable.ReadString(1744105)), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
End Module
End Namespace
