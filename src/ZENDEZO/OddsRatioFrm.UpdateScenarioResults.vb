' Sets a form's caption labels and result display for the chosen calculation.
' UpdateScenarioResults reads captions from the reporting string table and picks six of them for
' the current case. It passes those six to SetLabelTexts, then hands a pair of stored values to
' ShowEstimateAndLimit. _selectedCalculation must be set before the call, because it alone decides
' which captions and which value pair appear.
Namespace ZENDEZO
    Partial Public NotInheritable Class OddsRatioFrm
        Inherits Form

        Private Sub UpdateScenarioResults()
            ' Every caption here is read on each call, whatever the case; only pairedCaption is
            ' read inside the two cases that use it.
            Dim pairedCaption, eighthCaption, fifthCaption, eleventhCaption, fourthCaption, tenthCaption As String
            Dim firstCaption As String = Reporting.StringTable.ReadString(250718)
            Dim sixthCaption As String
            Dim secondCaption As String = Reporting.StringTable.ReadString(250751)
            Dim seventhCaption As String
            Dim thirdCaption As String = Reporting.StringTable.ReadString(250960)
            fourthCaption = Reporting.StringTable.ReadString(250798)
            fifthCaption = Reporting.StringTable.ReadString(251015)
            sixthCaption = Reporting.StringTable.ReadString(250784)
            seventhCaption = Reporting.StringTable.ReadString(250791)
            eighthCaption = Reporting.StringTable.ReadString(251046)
            Dim ninthCaption As String = Reporting.StringTable.ReadString(251089)
            tenthCaption = Reporting.StringTable.ReadString(250881)
            eleventhCaption = Reporting.StringTable.ReadString(251015)

            ' Cases ExampleTwo to ExampleFive use secondCaption, sixthCaption and _proportionTwo,
            ' while ExampleSix to ExampleNine use firstCaption, seventhCaption and _proportionOne.
            ' In each group the last four slots leave out one of eighth to eleventh in turn; for
            ' example, ExampleFour leaves out tenthCaption. A value that matches no case leaves
            ' every label with its previous text.
            Select Case _selectedCalculation
                ' Only ExampleOne fills the first two slots with firstCaption and secondCaption
                ' and keeps all four of eighthCaption to eleventhCaption.
                Case CalculationType.ExampleOne
                    SetLabelTexts(firstCaption, secondCaption, eighthCaption, ninthCaption, tenthCaption, eleventhCaption)
                    ShowEstimateAndLimit(_proportionOne, _proportionTwo)
                Case CalculationType.ExampleTwo
                    pairedCaption = Reporting.StringTable.ReadString(251122)
                    SetLabelTexts(secondCaption, pairedCaption, sixthCaption, ninthCaption, tenthCaption, eleventhCaption)
                    ShowEstimateAndLimit(_proportionTwo, _proportionDifference)
                Case CalculationType.ExampleThree
                    SetLabelTexts(secondCaption, thirdCaption, sixthCaption, eighthCaption, tenthCaption, eleventhCaption)
                    ShowEstimateAndLimit(_proportionTwo, _relativeRisk)
                Case CalculationType.ExampleFour
                    SetLabelTexts(secondCaption, fourthCaption, sixthCaption, eighthCaption, ninthCaption, eleventhCaption)
                    ShowEstimateAndLimit(_proportionTwo, _oddsRatio)
                Case CalculationType.ExampleFive
                    SetLabelTexts(secondCaption, fifthCaption, sixthCaption, eighthCaption, ninthCaption, tenthCaption)
                    ShowEstimateAndLimit(_proportionTwo, _logOddsRatio)
                Case CalculationType.ExampleSix
                    pairedCaption = Reporting.StringTable.ReadString(251205)
                    SetLabelTexts(firstCaption, pairedCaption, seventhCaption, ninthCaption, tenthCaption, eleventhCaption)
                    ShowEstimateAndLimit(_proportionOne, _proportionDifference)
                Case CalculationType.ExampleSeven
                    SetLabelTexts(firstCaption, thirdCaption, seventhCaption, eighthCaption, tenthCaption, eleventhCaption)
                    ShowEstimateAndLimit(_proportionOne, _relativeRisk)
                Case CalculationType.ExampleEight
                    SetLabelTexts(firstCaption, fourthCaption, seventhCaption, eighthCaption, ninthCaption, eleventhCaption)
                    ShowEstimateAndLimit(_proportionOne, _oddsRatio)
                Case CalculationType.ExampleNine
                    SetLabelTexts(firstCaption, fifthCaption, seventhCaption, eighthCaption, ninthCaption, tenthCaption)
                    ShowEstimateAndLimit(_proportionOne, _logOddsRatio)
            End Select
        End Sub

        ''' <summary>
        ''' The six strings go, by position, to LabelNC48, LabelNC47, LabelNC37, LabelNC39,
        ''' LabelNC40 and ResultLabel, so callers must keep this argument order.
        ''' </summary>
        Private Sub SetLabelTexts(label48Text As String, label47Text As String, label37Text As String, label39Text As String, label40Text As String, resultText As String)
            ' A CType throws InvalidCastException if the control is not a Label, and the
            ' assignments after it are then skipped.
            CType(LabelNC48, Label).Text = label48Text
            CType(LabelNC47, Label).Text = label47Text
            CType(LabelNC37, Label).Text = label37Text
            CType(LabelNC39, Label).Text = label39Text
            CType(LabelNC40, Label).Text = label40Text
            CType(ResultLabel, Label).Text = resultText
        End Sub

    End Class
End Namespace
