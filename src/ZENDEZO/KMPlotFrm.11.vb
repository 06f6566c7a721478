Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits Form

    ''' <summary>
    ''' Shared by every legend radio button. Skipped until _isLoaded, so setting the buttons while
    ''' the form loads neither changes Plot nor redraws.
    ''' </summary>
    Private Sub LegendPositionRadioChecked(d As Object, e As EventArgs)
        If _isLoaded Then
            ' CheckedChanged fires for the button losing its check as well. Only the newly checked
            ' one writes the legend settings.
            If CType(d, RadioButton).Checked Then
                ' The sender is identified by its control name. A name that matches no case leaves
                ' Legend unchanged but still redraws.
                Select Case CType(d, RadioButton).Name
                    Case GetRadioButtonSlot28().Name
                        ' Inside 0 is paired with positions 0–11 and 13–16; Inside 1 with 0–5, 7,
                        ' 10 and 12. Position numbers are read together with Inside.
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 0
                    Case GetRadioButtonSlot26().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 1
                    Case GetRadioButtonSlot24().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 2
                    Case GetRadioButtonSlot22().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 3
                    Case GetRadioButtonSlot20().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 4
                    Case GetRadioButtonSlot18().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 5
                    Case GetRadioButtonSlot10().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 6
                    Case GetRadioButtonSlot8().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 7
                    Case GetRadioButtonSlot6().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 8
                    Case GetRadioButtonSlot16().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 9
                    Case GetRadioButtonSlot14().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 10
                    Case GetRadioButtonSlot12().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 11
                    Case GetRadioButton4().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 13
                    Case GetRadioButton3().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 14
                    Case GetRadioButton2().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 15
                    Case GetRadioButton1().Name
                        Plot.Legend.Inside = 0
                        Plot.Legend.Position = 16
                    Case GetRadioButtonSlot4().Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 0
                    Case GetRadioButtonSlot44().Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 1
                    Case GetRadioButtonSlot42().Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 2
                    Case GetRadioButtonSlot34().Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 3
                    Case GetRadioButtonSlot32().Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 4
                    Case GetRadioButtonSlot30().Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 5
                    Case GetRadioButtonSlot40().Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 7
                    Case GetRadioButtonSlot38().Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 12
                    Case GetRadioButtonSlot36().Name
                        Plot.Legend.Inside = 1
                        Plot.Legend.Position = 10
                End Select
                ' Redraw after every accepted change so the plot follows the selection at once.
                StartBackgroundRedraw()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both scaling buttons raise this, so one switch can run it twice. Each run reads only
    ''' GetRadioButtonSlot202, so both runs set the same state.
    ''' </summary>
    Private Sub CustomSurvivalProbRepositionEvent(d As Object, e As EventArgs)
        If _isLoaded Then
            If CType(GetRadioButtonSlot202(), RadioButton).Checked Then
                Plot.Ex.Custom = 0
                ' Set in both branches so the redraw recomputes the data limits whenever the
                ' scaling mode flips.
                _dataLimitsChanged = True
                GetPanelSlot10().Enabled = False
            Else
                Plot.Ex.Custom = 1
                _dataLimitsChanged = True
                GetPanelSlot10().Enabled = True
            End If
            StartBackgroundRedraw()
        End If
    End Sub

End Class
End Namespace
