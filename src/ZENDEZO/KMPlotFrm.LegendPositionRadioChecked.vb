' Handles two sets of plot options on the form: where the legend sits, and whether the
' survival-probability display uses a custom setting. Each handler does nothing until _isLoaded is
' set. It then writes the chosen values into Plot.Legend or Plot.Ex and calls
' StartBackgroundRedraw so the plot shows the change. The custom-setting handler also sets
' _dataLimitsChanged and switches PanelSlot10 on or off, so that panel can be used only in custom
' mode.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits Form

    Private Sub LegendPositionRadioChecked(d As Object, e As EventArgs)
        ' Because of the _isLoaded guard, checked changes made before loading finishes never reach
        ' Plot.Legend or start a redraw.
        If _isLoaded Then
            ' A sender that is not checked is ignored, so only the button now selected sets the
            ' legend and triggers a redraw.
            If CType(d, RadioButton).Checked Then
                ' Buttons are matched by their Name string, and the first case whose name equals
                ' the sender's wins. A checked sender that matches no case leaves the legend as it
                ' was but still reaches the redraw.
                Select Case CType(d, RadioButton).Name
                    Case RadioButtonSlot28.Name
                        ' The Inside = 0 cases use Position 0 through 11 and 13 through 16. For
                        ' example, RadioButton4 gives Position 13. Position 12 appears only with
                        ' Inside = 1.
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 0
                    Case RadioButtonSlot26.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 1
                    Case RadioButtonSlot24.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 2
                    Case RadioButtonSlot22.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 3
                    Case RadioButtonSlot20.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 4
                    Case RadioButtonSlot18.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 5
                    Case RadioButtonSlot10.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 6
                    Case RadioButtonSlot8.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 7
                    Case RadioButtonSlot6.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 8
                    Case RadioButtonSlot16.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 9
                    Case RadioButtonSlot14.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 10
                    Case RadioButtonSlot12.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 11
                    Case RadioButton4.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 13
                    Case RadioButton3.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 14
                    Case RadioButton2.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 15
                    Case RadioButton1.Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 16
                    Case RadioButtonSlot4.Name
                        ' The Inside = 1 cases reuse Position values 0 to 5, 7, 10 and 12, so a
                        ' Position value means something only together with Inside.
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 0
                    Case RadioButtonSlot44.Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 1
                    Case RadioButtonSlot42.Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 2
                    Case RadioButtonSlot34.Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 3
                    Case RadioButtonSlot32.Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 4
                    Case RadioButtonSlot30.Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 5
                    Case RadioButtonSlot40.Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 7
                    Case RadioButtonSlot38.Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 12
                    Case RadioButtonSlot36.Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 10
                End Select
                ' The redraw runs once, after both Inside and Position have been written, so it
                ' never sees a half-updated legend.
                StartBackgroundRedraw()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both scaling buttons raise this, so one switch can run it twice. Each run reads only
    ''' RadioButtonSlot202, so both runs set the same state.
    ''' </summary>
    Private Sub CustomSurvivalProbRepositionEvent(d As Object, e As EventArgs)
        If _isLoaded Then
            If CType(RadioButtonSlot202, RadioButton).Checked Then
                ' If RadioButtonSlot202 is checked, Custom is 0 and PanelSlot10 is disabled. If
                ' any other state holds, Custom is 1 and the panel is enabled.
                Plot.Ex.Custom = 0
                ' _dataLimitsChanged is set in both branches before StartBackgroundRedraw, so the
                ' redraw sees the flag in either mode.
                _dataLimitsChanged = True
                PanelSlot10.Enabled = False
            Else
                Plot.Ex.Custom = 1
                _dataLimitsChanged = True
                PanelSlot10.Enabled = True
            End If
            StartBackgroundRedraw()
        End If
    End Sub

End Class
End Namespace
