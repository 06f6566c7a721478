Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits Form

    Private Sub UpdateControlVisibility()

        ' Must run first: every visibility check below reads Plot's flags only after the type has
        ' been applied.
        Plot.ApplyPlotType()

        If Plot.Has1Group Then


            OrangeButtonFive.Visible = False
            OrangeButtonFour.Visible = False
            OrangeButtonSix.Visible = True
            OrangeButtonThree.Visible = False

            GetPanel122().Visible = Plot.HasMainCI

            GetPanel13().Visible = Plot.HasDataSyms

            GetCheckBox92().Visible = Plot.HasMainLineFill
            GetPanelSlot02().Visible = Plot.HasMainLineFill
            GetPanelSlot04().Visible = Plot.HasRefLineSingle

            Panel1.Visible = False
        Else

            OrangeButtonFive.Visible = True
            OrangeButtonFour.Visible = Plot.HasRefLines
            OrangeButtonSix.Visible = False

            OrangeButtonThree.Visible = Plot.HasLegend
            ' Shown only when exactly two plot lines are displayed, not for one or three.
            GetPanel52().Visible = (Plot.NumPlotLinesDisplayed = 2)

            GetPanel74().Visible = Plot.HasMainCI
            GetPanel6().Visible = Plot.HasFitCI
            ' These shared symbol panels stay visible if either symbol kind is present, while the
            ' censor-only controls below follow HasCensorSyms alone.
            GetPanel04().Visible = (Plot.HasCensorSyms Or Plot.HasDataSyms)
            GetPanel92().Visible = Plot.HasCensorSyms
            GetPanel102().Visible = Plot.HasDataSyms
            GetPanel82().Visible = Plot.HasRefLineSingle

            GetLabel132().Visible = Plot.HasCensorSyms

            GetSpinBox142().Visible = Plot.HasCensorSyms
            GetPanel16().Visible = (Plot.HasCensorSyms Or Plot.HasDataSyms)
            GetLabel55().Visible = Plot.HasCensorSyms
            GetComboBox54().Visible = Plot.HasCensorSyms
            GetPanelSlot38().Visible = (Plot.HasCensorSyms Or Plot.HasDataSyms)
            GetLabelSlot42().Visible = Plot.HasCensorSyms
            GetComboBoxSlot43().Visible = Plot.HasCensorSyms

        End If

        ' Set outside the branch, so it applies to single- and multi-group plots alike.
        OrangeButtonSeven.Visible = Plot.HasAtRiskTable

        UpdatePlotLabels()

    End Sub


End Class
End Namespace
