' Turns the choice of a legend-placement radio button into two integer settings on the plot's
' legend and then starts a re-render. Each button maps to one pair: Inside is 0 for the first
' group of buttons and 1 for the second, and Position is a number that is not unique across the
' groups. The handler is meant to be wired to the radio buttons' events, with sender as the
' button.
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    'Holds the type of plot - Scatter, Line or Scatter+Line

    'This variable is false during the initialization process.

    'Event handler for any action that changes the legend of the plot.
    Private Sub OnLegendPositionChecked(sender As Object, e As EventArgs)
        ' While _isLoaded is false, the event is ignored, so buttons checked during setup neither
        ' change the legend nor start a render.
        If _isLoaded Then
            ' The cast throws InvalidCastException if the handler is attached to anything that is
            ' not a RadioButton.
            Dim r As RadioButton = CType(sender, RadioButton)
            ' A button that is being cleared does nothing here, so only the newly checked one
            ' applies its setting and renders.
            If r.Checked Then
                ' Matching is by control Name, so the first Case whose name equals the sender's
                ' wins. A button whose name is in no Case leaves the legend unchanged but still
                ' reaches the render call below.
                Select Case r.Name
                    Case RadioButtonThirteen.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 0
                    Case RadioButtonTwelve.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 1
                    Case RadioButtonEleven.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 2
                    Case RadioButtonTen.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 3
                    Case RadioButtonNine.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 4
                    Case RadioButtonEight.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 5
                    Case RadioButtonFour.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 6
                    Case RadioButtonThree.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 7
                    Case RadioButtonTwo.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 8
                    Case RadioButtonSeven.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 9
                    Case RadioButtonSix.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 10
                    Case RadioButtonFive.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 11
                    Case RadioButtonNcSlot4.Name
                        ' In the Inside = 0 group, Position runs 0 to 11 and then 13 to 16. For
                        ' example, RadioButtonNcSlot2 sets Inside 0 and Position 15.
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 13
                    Case RadioButtonNcSlot3.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 14
                    Case RadioButtonNcSlot2.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 15
                    Case RadioButtonNcSlot1.Name
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 16
                    Case RadioButtonOne.Name
                        ' From here on, Inside = 1, and Position takes only 0 to 5, 7, 10 and 12.
                        ' The same Position number means a different button here than in the
                        ' Inside = 0 group.
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 0
                    Case RadioButtonTwentyOne.Name
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 1
                    Case RadioButtonTwenty.Name
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 2
                    Case RadioButtonSixteen.Name
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 3
                    Case RadioButtonFifteen.Name
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 4
                    Case RadioButtonFourteen.Name
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 5
                    Case RadioButtonNineteen.Name
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 7
                    Case RadioButtonEighteen.Name
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 12
                    Case RadioButtonSeventeen.Name
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 10
                End Select
                ' The render starts after both legend fields are set, so it sees the new pair
                ' together.
                StartRenderWorker()
            End If
        End If
    End Sub

End Class
End Namespace
