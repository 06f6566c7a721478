Namespace Reporting
Partial Friend NotInheritable Class ErrorBarPlotBuilder

    ''' <summary>
    ''' Sections are added in the order of the blocks below, and the header is written only after
    ''' all of them. Moving a block changes where its section appears in the report.
    ''' </summary>
    Private Sub BuildPageHeader()
        ' Set various MRT/DirectResults parameters
        Rank = RegressionEngine.CountLongLabelsInRange(Options.NAX, Options.Mdl.NoInt, Options.Indices, Options.Mdl.XLab, Options.SkipChars)

        '  Set the title header line
        Context.Ptt.Title = GlobalSettings.ProcedureEntries(GlobalSettings.UpdateStatusCode).Name + StringTable.ReadString(922877)

        '  Get model related titles
        Select Case _analysisCode
            Case 427 : Context.Ptt.Line1a = StringTable.ReadString(922892)
            Case Else : Context.Ptt.Line1a = StringTable.ReadString(825373)
        End Select

        ' The second half of the first title line is the label of the response variable at YPos.
        Context.Ptt.Line1b = Options.Mdl.VLab(Options.YPos)

        If Options.FreqColumn > 0 Then
            ' Get the frequency model title if not lower level models
            Context.Ptt.Line2a = StringTable.ReadString(835205)
            Context.Ptt.Line2b = Options.Mdl.VLab(Options.FreqPos)
        Else
            ' Both halves are cleared when there is no frequency column, so no frequency title is
            ' shown.
            Context.Ptt.Line2a = "" : Context.Ptt.Line2b = ""
        End If

        '  No second title line yet
        Context.Ptt.Line3a = "" : Context.Ptt.Line3b = ""

        '  A warning that one or more lower levels have truncated lists
        If Len(Options.Warning) > 0 Then Context.Ptt.Line4a = Options.Warning
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

        '  Some model startup parameters are only output for some types of analyses.  
        '  Set those options in the title.
        If _panelObjects(257).V(0) <> 0 Then
            ' Pow Parms Opt
            Call WriteResults3()
        End If

        Select Case _analysisCode
            ' Only these two analysis types get this section. PictureSizeFlag is 12 only around
            ' this call.
            Case 429, 430
                Context.FirstSectionTitle = 1
                Context.PictureSizeFlag = 12
                If Depth > 0 Then
                    AutoReportModule.SyncState(Depth, StringTable.ReadString(664631), 138, 139, 3, Labels, SectionCount, LabelsB, Rulers, Sections, Context)
                End If
                ' Restored here so later sections use normal sizing. This also happens when Depth
                ' is 0.
                Context.PictureSizeFlag = 0 '"Normal Picture Sizing"
        End Select

        '  Covariances in a mixed model
        If _panelObjects(212).V(0) <> 0 Then
            Call WriteTermTable()
        End If

        '  t Tests
        If _panelObjects(288).V(0) <> 0 Then
            Call WriteAnovaTable()
        End If

        '  Categorical Coef Label Type in Mixed and GLM
        If _panelObjects(214).V(0) <> 0 Then
            Call WriteCoefficientTable()
        End If

        '  Use Residual for Cochran and BF test ofr mixed model
        If _panelObjects(215).V(0) <> 0 Then
            Call WriteConfidenceTable()
        End If

        '  Power in pairwise plots
        If _panelObjects(124).V(0) <> 0 Then
            Call WriteConfidenceReport()
        End If

        '  Power Curve in pairwise plots
        If _panelObjects(125).V(0) <> 0 Then
            Call WriteAlphaReport()
        End If

        ' Residual Options
        If Stride > 0 Then
            ' FirstSectionTitle is set to 1 before every SyncState call, not once, so each section
            ' starts from the same value.
            Context.FirstSectionTitle = 1
            AutoReportModule.SyncState(Stride, StringTable.ReadString(622408), 138, 139, 3, Keys, SectionCount, LabelsB, Rulers, Sections, Context)
        End If

        '  Restricted categorical coeffiencts and LSMeans
        If Sections2(0).ShowRestricted <> 0 Then
            Call WriteSectionReport()
            ' LSMeans are written only when restricted coefficients are shown.
            If Sections2(0).ShowLSMeans <> 0 Then
                Call WriteResults4()
            End If
        End If

        '  Actually Observed Residuals
        If Mode > 0 Then
            Context.FirstSectionTitle = 1
            AutoReportModule.SyncState(Mode, StringTable.ReadString(922917), 138, 139, 3, Aliases, SectionCount, LabelsB, Rulers, Sections, Context)
        End If

        ' Check Assumption Options
        If _panelObjects(220).V(0) <> 0 Then
            Call WriteResults2()
            ' Assumption details are written only inside the check-assumption option.
            If Sections2(0).ShowAssumptions <> 0 Then
                Call WriteResults()
            End If
        End If

        ' Interpolated Means
        If Level > 0 Then
            Context.FirstSectionTitle = 1
            ' Type 430 uses its own title. Other types put Comment between the two title strings.
            If _analysisCode = 430 Then
                AutoReportModule.SyncState(Level, StringTable.ReadString(664753), 138, 139, 3, Groups, SectionCount, LabelsB, Rulers, Sections, Context)
            Else
                AutoReportModule.SyncState(Level, StringTable.ReadString(922972) & Comment & StringTable.ReadString(923011), 138, 139, 3, Groups, SectionCount, LabelsB, Rulers, Sections, Context)
            End If
        End If

        '  From aCov
        Select Case _analysisCode
            Case 427
                ' Depth and Labels also feed the 429/430 section above, under a different title.
                If Depth > 0 Then
                    Context.FirstSectionTitle = 1
                    AutoReportModule.SyncState(Depth, StringTable.ReadString(662857), 138, 139, 3, Labels, SectionCount, LabelsB, Rulers, Sections, Context)
                End If

                '  Random vars
                If Order > 0 Then
                    Context.FirstSectionTitle = 1
                    AutoReportModule.SyncState(Order, StringTable.ReadString(662948), 138, 139, 3, Columns, SectionCount, LabelsB, Rulers, Sections, Context)
                End If

            Case 428
                '  From CoCo
                If Phase <> 0 Then
                    Call FillReport()
                End If

                ' From CoCo
                If Order > 0 Then
                    Context.FirstSectionTitle = 1
                    AutoReportModule.SyncState(Order, StringTable.ReadString(39289), 138, 139, 3, Columns, SectionCount, LabelsB, Rulers, Sections, Context)
                End If
        End Select

        '  Categorical Level List
        If _panelObjects(255).V(0) <> 0 Then
            Call WriteNormalityReport()
        End If

        ' Fixed Var Info
        If Sample > 0 Then
            Context.FirstSectionTitle = 1
            AutoReportModule.SyncState(Sample, StringTable.ReadString(647566), 138, 139, 3, Units, SectionCount, LabelsB, Rulers, Sections, Context)
        End If

        '  Flags
        If _panelObjects(221).V(0) <> 0 Then
            ' PrintReport is called three times through one shared field. RulerCount must be set
            ' before each call, in the order Fixed, Random, Restricted Random.
            RulerCount = 3 '"Fixed"
            Call PrintReport()
        End If

        If _panelObjects(222).V(0) <> 0 Then
            RulerCount = 1 '"Random"
            Call PrintReport()
        End If

        If _panelObjects(223).V(0) <> 0 Then
            RulerCount = 2 '"Restricted Random"
            Call PrintReport()
        End If

        ' Everything else
        ProcDataHelpers.WriteReportHeader(Panel, Context, "")
    End Sub
End Class
End Namespace
