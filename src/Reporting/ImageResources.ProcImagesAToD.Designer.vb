Namespace Reporting
Partial Friend Module ImageResources
    
    Friend ReadOnly Property Proc_Appraisal_Ratio_Studies() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Appraisal_Ratio_Studies", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Assignment_Algo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Assignment_Algo", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Attribute_Charts() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Attribute_Charts", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_AUC() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_AUC", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Auto_ARMA() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Auto_ARMA", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Autocorr() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Autocorr", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Bar_2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Bar_2", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Bar_Chart() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Bar_Chart", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Bar_Chart_3D() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Bar_Chart_3D", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Bar_Chart_3D_Two() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Bar_Chart_3D_Two", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Beta_Fit() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Beta_Fit", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Bin_Diag_Clustered() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Bin_Diag_Clustered", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Bin_Diag_Paired() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Bin_Diag_Paired", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Bin_Diag_Single() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Bin_Diag_Single", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Bin_Diag_Two() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Bin_Diag_Two", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Bland_Altman() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Bland_Altman", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Box_Jenkins_ARIMA() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Box_Jenkins_ARIMA", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Box_Plots() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Box_Plots", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_BoxCox_LinReg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_BoxCox_LinReg", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_BoxCox_Trans() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_BoxCox_Trans", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_BoxCox_Two() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_BoxCox_Two", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_BoxPlot_2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_BoxPlot_2", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_C_Chart() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_C_Chart", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Can_Corr() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Can_Corr", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Capability() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Capability", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Circular() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Circular", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Circular_Correlation() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Circular_Correlation", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Clust_Fuzzy() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Clust_Fuzzy", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Clust_KMean() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Clust_KMean", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Clust_Medoid() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Clust_Medoid", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Clust_Reg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Clust_Reg", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Cochrans_Q() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Cochrans_Q", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_ComboChart_1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_ComboChart_1", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_ComboChart_2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_ComboChart_2", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Comparables_Appraisal() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Comparables_Appraisal", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Comps_Price() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Comps_Price", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Contour_Plot() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Contour_Plot", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Corr_Matrix() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Corr_Matrix", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Corr_PointBiserial() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Corr_PointBiserial", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Correlation() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Correlation", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Correspondence() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Correspondence", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_CR_CreateMeans() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_CR_CreateMeans", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_CR_CreateProps() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_CR_CreateProps", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_CR_CreateRates() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_CR_CreateRates", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Cross_Corr() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Cross_Corr", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Cross_Tabs() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Cross_Tabs", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Cum_Incid() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Cum_Incid", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_CurveFit_CDF() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_CurveFit_CDF", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_CurveFit_General() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_CurveFit_General", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_CurveFit_Growth() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_CurveFit_Growth", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_CurveFit_Piecewise_Poly() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_CurveFit_Piecewise_Poly", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_CurveFit_Ratio_Poly_Fit_Many() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_CurveFit_Ratio_Poly_Fit_Many", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_CurveFit_Ratio_Poly_Fit_One() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_CurveFit_Ratio_Poly_Fit_One", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_CurveFit_Ratio_Poly_Search_Many() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_CurveFit_Ratio_Poly_Search_Many", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_CurveFit_Ratio_Search_One() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_CurveFit_Ratio_Search_One", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_CurveFit_Sum_of_Functions() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_CurveFit_Sum_of_Functions", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_CurveFit_User_Written() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_CurveFit_User_Written", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_CUSUM() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_CUSUM", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Data_Report() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Data_Report", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Data_Screen() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Data_Screen", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Data_Stratification() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Data_Stratification", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Decomp_Forecast() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Decomp_Forecast", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Density_1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Density_1", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Density_2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Density_2", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Desc_Stats() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Desc_Stats", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Desc_Table() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Desc_Table", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Descrim() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Descrim", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_Dist_Fit() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_Dist_Fit", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_DOE_BI_Block() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_DOE_BI_Block", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_DOE_D_Opt() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_DOE_D_Opt", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_DOE_Design_Gen() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_DOE_Design_Gen", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Proc_DOE_Frac_Fac() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Proc_DOE_Frac_Fac", _resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
End Module
End Namespace
