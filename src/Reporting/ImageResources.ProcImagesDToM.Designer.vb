Namespace Reporting

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module ImageResources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_DOE_Latin_Square() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735435), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_DOE_Resp_Surf() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735478), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_DOE_Screen() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735515), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_DOE_Tag() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735546), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_DOE_Two_ANOVA() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735571), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_DOE_Two_Level() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735608), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Dot_1() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735645), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Dot_2() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735666), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Dot_Plots() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735687), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Double_Dend() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735716), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Equal_Cov() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735749), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_ErrBar_1() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735778), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_ErrBar_ScatPlot() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735805), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_ErrBar_ScatPlot_fromSum() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735846), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_ErrBar_SumData() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735903), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_ErrBar_SumData_2() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735942), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Error_Bar_Charts() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1735985), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_EWMA_Chart() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736028), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Exp_Smooth_Horiz() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736059), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Exp_Smooth_Seas() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736102), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Exp_Smooth_Trend() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736143), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Export_To_R() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736186), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Factor_Analysis() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736219), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Freq_Table() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736260), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Function_Plots() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736291), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Gamma_Fit() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736330), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_GLM_FixedFactors() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736359), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Grid_Plots() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736402), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_GroupSequential_Means_Two() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736433), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Hier_Clust() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736494), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Histo() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736525), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Histo_1() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736546), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Histo_2() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736571), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Histo_Comp() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736596), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Hotel_One() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736627), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Hotel_Two() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736656), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Hybrid_Appraisal() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736685), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Hybrid_Appraisal_Models() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736728), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_If_Then_Transformations() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736785), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_IMR_Chart() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736842), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Item_Analysis() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736871), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Item_Response_Analysis() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736908), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Kaplan_Meier() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736963), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Lag_Plot() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1736998), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Levey_Jennings_Charts() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737025), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Life_Table() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737078), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Lin_Prog_Bounds() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737109), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Linear_Programming() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737150), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_LineChart_3D() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737197), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_LineChart_3D_Two() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737232), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_LineChart_3D_Two1() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737275), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_LineChart_3D1() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737320), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_LinePlot_OneVar() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737357), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_LinePlot_TwoVars() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737398), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_LinReg_Corr() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737441), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_LinsCCC() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737474), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Loglinear_Models() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737499), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Macros() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737542), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_MANOVA() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737565), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Matching_Greedy() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737588), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Matching_Optimal() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737629), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Maximum_Flow() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737672), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_MDS() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737707), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Means_1_GrpSeq_NI_Poisson() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737724), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Means_1_GrpSeq_NI_SimPower() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737785), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Means_1_GrpSeq_NI_SimPower_T() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737848), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Means_1_GrpSeq_Poisson() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737915), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Means_1_GrpSeq_SimPower() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1737970), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Means_1_GrpSeq_SimPower_T() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1738027), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Means_1_GrpSeq_SM_Poisson() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1738088), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Means_1_GrpSeq_SM_SimPower() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1738149), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Proc_Means_1_GrpSeq_SM_SimPower_T() As System.Drawing.Bitmap
            Get
                Dim d = CType(ResourceManager.GetObject(StringTable.ReadString(1738212), _resourceCulture), System.Drawing.Bitmap)
                Return d
            End Get
        End Property
    End Module
End Namespace
