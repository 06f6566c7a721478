Namespace Reporting
    ''' <summary>How a legend entry shows its group: label and symbol forms of Legend.GLabSymDisplayType.</summary>
    Public Enum e_LgdLbl_Sym_DispType
        LblNSymb = 0
        LblAndSymb = 1
        FigNLabel = 2
        FigAndLabel = 3
        SymbOnly = 4
        SymbAndLabel = 5
    End Enum
End Namespace
