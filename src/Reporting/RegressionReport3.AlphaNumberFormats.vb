Namespace Reporting
    Partial Module RegressionReport3
        ' The number formats of the alpha texts. Their text is not in the files, so they stay
        ' empty and Format writes the general number form.
        Private Const NError As String = ""
        Private Const sPlace As String = ""
    End Module
End Namespace
