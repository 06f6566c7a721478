' Draws a forest plot from caller-supplied legend settings, plot data and a settings string, and
' pre-sizes the nested arrays of row items and analysis input before they are filled.
' RunForestPlot puts the settings and data into a fresh input structure, restores plot settings
' from the same string into a plot structure, then hands both to the renderer. The allocation
' routines only resize arrays and keep no state between calls.
Namespace Reporting

	Partial Friend NotInheritable Class FactorReportBuilder

        Private Sub RunForestPlot(ByRef StudyType As KMPlotFileModule.PlotKind, ByRef SpIn As LegendStructures.SpInParmsType, ByRef XYData() As ForestPlotRenderer.ForestPlotArrayType, ByRef InString As String, ByRef Low As ForestPlotRenderer.ForestDataStructure, ByRef Cols() As Integer)
            Dim TempArgs As LegendStructures.SpInParmsType = CType(SpIn.Clone, LegendStructures.SpInParmsType)
            Dim PGripper As New ForestPlotRenderer.ForestPlotStructure
            Dim Og As New ForestPlotRenderer.ForestPlotInStructure
            With Og
                'assign the new inputs to og
                .SPL = TempArgs
                ' Array.Clone makes a new array, so resizing or replacing entries in Og.XYData
                ' leaves the caller's array unchanged.
                .XYData = CType(XYData.Clone, ForestPlotRenderer.ForestPlotArrayType())
                .InString = InString
            End With
            'assign plot sub type
            PGripper.PlotSubType = CType(StudyType, ZENDEZO.Enums._ForestSubType)
            ' InString feeds both the input structure and these restored plot settings.
            PGripper.Deserialize(ZENDEZO.Enums._FormType.ForestPlotFrm, InString)
            Dim background As New ComponentModel.BackgroundWorker
            ForestPlotRenderer.DrawForestPlot(Og, PGripper, background, Low, Cols)
        End Sub



        Private Sub AllocatePlotGroups(ByRef bMin As Integer, ByRef bMax As Integer, ByRef AllTxt() As MetaDataModel.RowItem)
            Dim a As Integer
            ' The loop runs from bMin to bMax inclusive and does nothing when bMin exceeds bMax.
            ' ReDim sets upper bounds and drops old contents, so each of Members, Braces and
            ' Columns gets 4 entries with 5 Elements each.
            For a = bMin To bMax
                ReDim AllTxt(a).Members(3)
                ReDim AllTxt(a).Members(0).Elements(4)
                ReDim AllTxt(a).Members(1).Elements(4)
                ReDim AllTxt(a).Members(2).Elements(4)
                ReDim AllTxt(a).Members(3).Elements(4)

                ReDim AllTxt(a).Braces(3)
                ReDim AllTxt(a).Braces(0).Elements(4)
                ReDim AllTxt(a).Braces(1).Elements(4)
                ReDim AllTxt(a).Braces(2).Elements(4)
                ReDim AllTxt(a).Braces(3).Elements(4)


                ReDim AllTxt(a).Columns(3)
                ReDim AllTxt(a).Columns(0).Elements(4)
                ReDim AllTxt(a).Columns(1).Elements(4)
                ReDim AllTxt(a).Columns(2).Elements(4)
                ReDim AllTxt(a).Columns(3).Elements(4)

                ReDim AllTxt(a).Constraints(3)
                ReDim AllTxt(a).Restraints(3)
                ReDim AllTxt(a).Pressures(3)
                ReDim AllTxt(a).SectionList(3)
            Next a
        End Sub

        ''' <summary>
        ''' Existing contents are discarded: 4 material names, 11 indices, 4 keywords and 5 bounds.
        ''' </summary>
        Private Sub AllocateResultBuffers(ByRef Low As MetaDataModel.AnalysisInput)
            ReDim Low.MaterialNames(3)
            ReDim Low.Indices(10)
            ReDim Low.Keywords(3)
            ReDim Low.Bounds(4)
        End Sub


        Private Enum ForestOutputMode
            Mode0 = 0
            Mode1 = 1
            Mode2 = 2
            Mode3 = 3
            Mode4 = 4
        End Enum

        Private Enum ForestStage

            Stage1 = 1
            Stage2 = 2
            Stage3 = 3

        End Enum

        Private Enum ToggleState
            Disabled = 0
            Enabled = 1
        End Enum

        Private Enum ActiveState
            Inactive = 0
            Active = 1
        End Enum

    End Class

End Namespace
