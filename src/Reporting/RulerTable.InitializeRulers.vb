Namespace Reporting
Partial Friend NotInheritable Class RulerTable

    ''' <summary>
    ''' Each call passes a stop count, then that many ascending positions, then that many 0/1
    ''' alignment flags.
    ''' </summary>
    Private Sub InitializeRulers()


        ' ReDim without Preserve makes a fresh array with indices 0 through 13 and discards
        ' earlier entries, so calling this routine again resets every layout. Slots 0 and 7 are
        ' not assigned here.
        ReDim Rulers(13)

        'Experiment 1: Find a linear regression for the Corporate bonds data with variance PHI? with interceptC = 5.0
        'Data 2.2.3. initial values for linear regression
        AutoReportModule.SetTabs(Rulers(1), 7, 0.5, 1.5, 2.75, 4, 5.25, 6.5, 7.0#, 0, 0, 0, 0, 0, 0, 0)

        'Experiment 2: Find a linear regression for the Corporate bonds data with variance PHI? with interceptC ? RNN(3.0, 0.9) 
        'Data 2.2.4. initial values for linear regression
        AutoReportModule.SetTabs(Rulers(2), 7, 0.5, 1.5, 2.75, 4, 5.25, 6.5, 7.0#, 0, 0, 0, 0, 0, 0, 0)

        'Experiment 3:Find a linear regression for the Corporate bonds data with variance PHI? with interceptC ? RNN(4.0, 0.9) 
        'Data 2.2.5. initial values for linear regression
        AutoReportModule.SetTabs(Rulers(3), 7, 0.5, 2.2, 3.3, 4.4, 5.5, 5.8, 6.5, 0, 1, 1, 1, 1, 1, 1)

        ' Slot 10 gets exactly the same stops as slot 3, so a change to one does not carry over to
        ' the other.
        AutoReportModule.SetTabs(Rulers(10), 7, 0.5, 2.2, 3.3, 4.4, 5.5, 5.8, 6.5, 0, 1, 1, 1, 1, 1, 1)


        'Experiment 4: Find a linear regression for the  Corporate bonds data with variance PHI? with outlier at frame=5
        'Data 2.2.6. initial values for linear regression  
        AutoReportModule.SetTabs(Rulers(4), 7, 0.5, 1.39, 3.99, 5.25, 5.75, 6.5, 7.0#, 0, 0, 0, 0, 0, 0, 0)

        'Experiment 5: Find a linear regression for the  Corporate bonds data with variance PHI? and outlier at frame=5
        'Data 2.2.7. initial values for linear regression
        AutoReportModule.SetTabs(Rulers(5), 7, 0.5, 1.9, 2.6, 3.4, 4.5, 5.3, 6.1, 0, 1, 1, 1, 1, 1, 1)
        'Experiment 6: Find a linear regression for the Brain weight data with variance PHI? *T with interceptC ? RNN(6.0, 0.5)
        'Data 2.2.14. initial values for linear regression
        AutoReportModule.SetEightTabs(Rulers(8), 8, 0.5, 2.3, 3, 3.7, 4.4, 5.1, 5.8, 6.0#, 0, 1, 1, 1, 1, 1, 1, 0)

        'Experiment 7: Find a linear regression for the Brain weight data with variance PHI? *T with interceptC ? RNN(6.0, 0.5) and the observation at frame 5 is missing.
        'Data 2.2.15. initial values for linear regression
        AutoReportModule.SetEightTabs(Rulers(9), 8, 0.5, 2.3, 3, 3.7, 4.4, 5.1, 5.3, 6.0#, 0, 1, 1, 1, 1, 1, 0, 0)

        'Experiment 8: Find a linear regression for the Corporate bonds data with variance phi*T with with the observation at frame 5 is missing.
        'Data 2.2.?? initial values for linear regression 
        'interceptC: RNN(5.0, 0.5)
        'stdDevIrregularTimeStepping: 1.0#
        AutoReportModule.SetTabs(Rulers(6), 7, 0.5, 1.65, 2.5, 4.2, 5.0#, 5.2, 7.0#, 0, 0, 0, 1, 1, 0, 1)   'experiment 8

        ' experiment  stample HCC  interventions

        AutoReportModule.SetTabs(Rulers(11), 7, 0.5, 2.2, 3.3, 4.4, 4.6, 5.8, 6.5, 0, 1, 1, 1, 0, 1, 1)   'experiment 11


        ' Slot 12 repeats the slot 8 layout argument for argument.
        AutoReportModule.SetEightTabs(Rulers(12), 8, 0.5, 2.3, 3, 3.7, 4.4, 5.1, 5.8, 6.0#, 0, 1, 1, 1, 1, 1, 1, 0)

        ' experiment 2320237 sample HCC
        AutoReportModule.SetTabs(Rulers(13), 7, 0.5, 3.1, 4.2, 5.4, 6.6, 6.9, 7.0#, 0, 1, 1, 1, 1, 1, 1)

    End Sub

End Class

End Namespace
