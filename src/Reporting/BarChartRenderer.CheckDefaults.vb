Namespace Reporting
Partial Module BarChartRenderer

    Partial Public Structure BarChartStructure

        ''' <summary>
        ''' Makes sure the chart has its settings before the dialog loads them: a structure that
        ''' never received its defaults (Version 0, as ResetToDefaults and Serialize set 1) gets
        ''' them for its form type; any other is left as it is.
        ''' </summary>
        Friend Sub CheckDefaults()
            If Version < 1 Then
                ResetToDefaults(Formtype)
            End If
        End Sub

    End Structure

End Module
End Namespace
