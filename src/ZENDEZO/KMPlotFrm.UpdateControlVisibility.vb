' Shows or hides the form's buttons, panels and inputs to match the current plot's settings, with
' one branch for a single group and another for several groups. ApplyPlotType runs first, Plot's
' Has* flags then set each control's Visible, and UpdatePlotLabels runs last.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits Form

    Private Sub UpdateControlVisibility()

        Plot.ApplyPlotType()

        ' Of OrangeButtonThree to Six, a single-group plot shows only Six, while the other branch
        ' always shows Five and always hides Six.
        If Plot.Has1Group Then


            OrangeButtonFive.Visible = False
            OrangeButtonFour.Visible = False
            OrangeButtonSix.Visible = True
            OrangeButtonThree.Visible = False

            Panel122.Visible = Plot.HasMainCI

            Panel13.Visible = Plot.HasDataSyms

            CheckBox92.Visible = Plot.HasMainLineFill
            PanelSlot02.Visible = Plot.HasMainLineFill
            PanelSlot04.Visible = Plot.HasRefLineSingle

            Panel1.Visible = False
        Else

            OrangeButtonFive.Visible = True
            OrangeButtonFour.Visible = Plot.HasRefLines
            OrangeButtonSix.Visible = False

            OrangeButtonThree.Visible = Plot.HasLegend
            ' Tied to an exact count, so three displayed lines hide Panel52 just as one does.
            Panel52.Visible = (Plot.NumPlotLinesDisplayed = 2)

            Panel74.Visible = Plot.HasMainCI
            Panel6.Visible = Plot.HasFitCI
            ' Shown when either censor or data symbols are on, while their sub-panels follow each
            ' flag alone.
            Panel04.Visible = (Plot.HasCensorSyms Or Plot.HasDataSyms)
            Panel92.Visible = Plot.HasCensorSyms
            Panel102.Visible = Plot.HasDataSyms
            Panel82.Visible = Plot.HasRefLineSingle

            Label132.Visible = Plot.HasCensorSyms

            SpinBox142.Visible = Plot.HasCensorSyms
            Panel16.Visible = (Plot.HasCensorSyms Or Plot.HasDataSyms)
            Label55.Visible = Plot.HasCensorSyms
            ComboBox54.Visible = Plot.HasCensorSyms
            GetPanelSlot38().Visible = (Plot.HasCensorSyms Or Plot.HasDataSyms)
            LabelSlot42.Visible = Plot.HasCensorSyms
            ComboBoxSlot43.Visible = Plot.HasCensorSyms

        End If

        ' Set after the branch, so it applies to single-group and multi-group plots alike.
        OrangeButtonSeven.Visible = Plot.HasAtRiskTable

        UpdatePlotLabels()

    End Sub


End Class
End Namespace
