' Drives two calculators on the odds-ratio form. In the first, the user picks which of three
' linked quantities to solve for: two proportions or the odds ratio between them. CalculateValues
' parses the two editable boxes into shared stored fields, solves the third, derives both odds and
' writes the formatted results. In the second, nine preset radio buttons choose a calculation,
' LoadDefaults(False) puts its sample inputs in FirstTextBox and SecondTextBox, and the work
' passes to UpdateScenarioResults and RecalculateStatistics. The _isUpdating flag stops the
' text-change handlers from recalculating while a switch is rewriting the boxes, and -1.7E+308
' marks any value that is missing or out of range.
Option Strict Off
Option Explicit On

Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public Class OddsRatioFrm
    Inherits System.Windows.Forms.Form

#Region " PRIVATE VARIABLE DEFINITIONS "

#End Region

#Region " LOADING / EXITING "

    ''' <summary>
    ''' Resets both panels in the same way: fill the sample inputs, make the two entry boxes
    ''' editable and the result boxes read-only, then check each panel's first option button.
    ''' Setting Checked to True on a button that is already checked raises no CheckedChanged.
    ''' </summary>
    Private Sub ResetInputs()

        ' _isUpdating is not set here, so each text assignment inside LoadDefaults raises
        ' TextChanged and OnInputChanged recalculates.
        LoadDefaults(True)

        ChartHelpers.SetTextBoxMode(TextBoxNC15, ChartHelpers.TextBoxMode.Editable)
        ChartHelpers.SetTextBoxMode(TextBoxNC14, ChartHelpers.TextBoxMode.Editable)
        ChartHelpers.SetTextBoxMode(TextBoxNC13, ChartHelpers.TextBoxMode.ReadOnly)
        ChartHelpers.SetTextBoxMode(TextBoxNC20, ChartHelpers.TextBoxMode.ReadOnly)
        ChartHelpers.SetTextBoxMode(TextBoxNC19, ChartHelpers.TextBoxMode.ReadOnly)
        RadioButtonNC18.Checked = True

        LoadDefaults(False)

        ChartHelpers.SetTextBoxMode(FirstTextBox, ChartHelpers.TextBoxMode.Editable)
        ChartHelpers.SetTextBoxMode(SecondTextBox, ChartHelpers.TextBoxMode.Editable)
        ChartHelpers.SetTextBoxMode(TextBoxNC42, ChartHelpers.TextBoxMode.ReadOnly)
        ChartHelpers.SetTextBoxMode(TextBoxNC41, ChartHelpers.TextBoxMode.ReadOnly)
        ChartHelpers.SetTextBoxMode(TextBoxNC38, ChartHelpers.TextBoxMode.ReadOnly)
        ChartHelpers.SetTextBoxMode(ResultTextBox, ChartHelpers.TextBoxMode.ReadOnly)
        SecondRadioButton.Checked = True

    End Sub

    ''' <summary>
    ''' With bInit True, fills the first panel's two inputs for the current display mode. The three
    ''' sets describe one consistent case, p1 = 0.5, p2 = 0.6 and odds ratio 1.5, so every mode
    ''' reproduces the other two values. With bInit False, fills the preset panel's boxes according
    ''' to _selectedCalculation.
    ''' </summary>
    Private Sub LoadDefaults(ByVal bInit As Boolean)

        Dim H0 As String
        Dim HP As String
        Dim H1 As String
        Dim HP1, PR, Q1 As String
        Dim Qpone, Qptwo, C As String

        If bInit Then

            HP = CStr(0.5)
            HP1 = CStr(0.6)
            H0 = CStr(1.5)

            ' These boxes are set outside an _isUpdating block. The first assignment therefore
            ' recalculates against the old second value, and the second assignment triggers the
            ' final, correct result.
            Select Case _currentDisplayMode

                Case DisplayMode.OddsRatio2

                    TextBoxNC15.Text = HP
                    TextBoxNC14.Text = HP1

                Case DisplayMode.ProportionA

                    TextBoxNC15.Text = HP1
                    TextBoxNC14.Text = H0

                Case DisplayMode.ProportionB

                    TextBoxNC15.Text = HP
                    TextBoxNC14.Text = H0

            End Select

        Else

            H1 = CStr(0.5)
            Q1 = CStr(0.6)
            Qpone = CStr(0.1)
            Qptwo = CStr(1.2)
            C = CStr(1.5)
            PR = CStr(0.405465108108165)

            ' Each preset's first value is 0.6 or 0.5, and its second is one of the five strings
            ' built above. A _selectedCalculation outside the nine cases leaves both boxes
            ' unchanged.
            Select Case _selectedCalculation

                Case CalculationType.ExampleOne
                    FirstTextBox.Text = H1
                    SecondTextBox.Text = Q1

                Case CalculationType.ExampleTwo
                    FirstTextBox.Text = Q1
                    SecondTextBox.Text = Qpone

                Case CalculationType.ExampleThree
                    FirstTextBox.Text = Q1
                    SecondTextBox.Text = Qptwo

                Case CalculationType.ExampleFour
                    FirstTextBox.Text = Q1
                    SecondTextBox.Text = C

                Case CalculationType.ExampleFive
                    FirstTextBox.Text = Q1
                    SecondTextBox.Text = PR

                Case CalculationType.ExampleSix
                    FirstTextBox.Text = H1
                    SecondTextBox.Text = Qpone

                Case CalculationType.ExampleSeven
                    FirstTextBox.Text = H1
                    SecondTextBox.Text = Qptwo

                Case CalculationType.ExampleEight
                    FirstTextBox.Text = H1
                    SecondTextBox.Text = C

                Case CalculationType.ExampleNine
                    FirstTextBox.Text = H1
                    SecondTextBox.Text = PR

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Handles CloseButton.Click and only opens help. The topic name is read from string table
    ''' entry 250701 and passed with 0 to HelpLauncher.OpenHelpTopic.
    ''' </summary>
    Private Sub ShowHelp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CloseButton.Click

        Dim topic As String = StringTable.ReadString(250701)
        HelpLauncher.OpenHelpTopic(topic, 0)

    End Sub

#End Region

#Region " Option "

    ''' <summary>
    ''' CheckedChanged fires both for the button being cleared and for the one being set, so only
    ''' the newly checked button acts. The flag is raised before UpdateLabels because
    ''' ShowInputValues rewrites TextBoxNC15 and TextBoxNC14. Their TextChanged handler would
    ''' otherwise run CalculateValues partway through the switch; instead it is called once
    ''' explicitly.
    ''' </summary>
    Private Sub SolveTargetChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonNC17.CheckedChanged, RadioButtonNC16.CheckedChanged, RadioButtonNC18.CheckedChanged

        ' Don't duplicate effort...
        If _isUpdating Then Return

        ' Get the control that Is being activated
        Dim theControl As RadioButton = eventSender

        ' If the control is checked, Then we"re transitioning TO this control.
        ' We don"t take any actions If we"re transitioning off this control.
        If theControl.Checked Then

            ' Set the form scope indecator
            _isUpdating = True

            Select Case theControl.Name

                Case RadioButtonNC17.Name

                    _currentDisplayMode = DisplayMode.ProportionA

                Case RadioButtonNC16.Name

                    _currentDisplayMode = DisplayMode.ProportionB

                Case RadioButtonNC18.Name

                    _currentDisplayMode = DisplayMode.OddsRatio2

            End Select

            Call UpdateLabels()

            Call CalculateValues()

            _isUpdating = False

        End If

    End Sub

    ''' <summary>
    ''' Recalculates on every edit to either input box, except while a mode change is rewriting
    ''' them.
    ''' </summary>
    Private Sub OnInputChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxNC15.TextChanged, TextBoxNC14.TextChanged

        If Not _isUpdating Then Call CalculateValues()

    End Sub

    ''' <summary>
    ''' Handles CalculateButton.Click by restoring the first panel's sample inputs for the current
    ''' mode. The resulting TextChanged events do the recalculation.
    ''' </summary>
    Private Sub OnDefaultsRequested(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CalculateButton.Click

        LoadDefaults(True)

    End Sub

#End Region

#Region " VARIABLE SETUP LABELS "

    ''' <summary>
    ''' Relabels the fields for the new mode and reloads the entry boxes from the stored values that
    ''' mode treats as inputs, in the order CalculateValues reads them back: TextBoxNC15 first, then
    ''' TextBoxNC14. For example, switching to ProportionB shows _storedValueOne and
    ''' _storedValueThree, carrying over the numbers from the previous calculation.
    ''' </summary>
    Private Sub UpdateLabels()

        Dim H0 As String
        Dim Ha As String
        Dim H0eq As String
        Dim H0gt As String
        Dim Haeq As String
        Dim Halt As String

        ' Get the localized strings...
        H0 = StringTable.ReadString(250718)
        Ha = StringTable.ReadString(250751)
        H0eq = StringTable.ReadString(250784)
        H0gt = StringTable.ReadString(250791)
        Haeq = StringTable.ReadString(250798)
        Halt = StringTable.ReadString(250881)

        Select Case _currentDisplayMode

            Case DisplayMode.ProportionA

                Call SetLabelTexts(Ha, Haeq, H0eq)
                Call ShowInputValues(_storedValueTwo, _storedValueThree)

            Case DisplayMode.ProportionB

                Call SetLabelTexts(H0, Haeq, H0gt)
                Call ShowInputValues(_storedValueOne, _storedValueThree)

            Case DisplayMode.OddsRatio2

                Call SetLabelTexts(H0, Ha, Halt)
                Call ShowInputValues(_storedValueOne, _storedValueTwo)

        End Select

    End Sub

    Private Sub SetLabelTexts(ByVal a As String, ByVal b As String, ByVal c As String)

        LabelNC22.Text = a
        LabelNC21.Text = b
        LabelNC23.Text = c

    End Sub

#End Region

#Region " MAIN BODY "

    ''' <summary>
    ''' Reads the two entry boxes into the stored fields for the current mode and solves the
    ''' remaining field from odds ratio = (p2/(1−p2)) / (p1/(1−p1)). Here _storedValueOne is p1,
    ''' _storedValueTwo is p2 and _storedValueThree is the ratio.
    ''' </summary>
    Private Sub CalculateValues()

        Select Case _currentDisplayMode

            Case DisplayMode.OddsRatio2

                _storedValueOne = SpecialFunctions.ParseDouble(TextBoxNC15.Text)
                _storedValueTwo = SpecialFunctions.ParseDouble(TextBoxNC14.Text)

            Case DisplayMode.ProportionA

                _storedValueTwo = SpecialFunctions.ParseDouble(TextBoxNC15.Text)
                _storedValueThree = SpecialFunctions.ParseDouble(TextBoxNC14.Text)

            Case DisplayMode.ProportionB

                _storedValueOne = SpecialFunctions.ParseDouble(TextBoxNC15.Text)
                _storedValueThree = SpecialFunctions.ParseDouble(TextBoxNC14.Text)

        End Select

        ' Proportions must lie strictly between 0 and 1, and the ratio must be positive; anything
        ' else becomes the sentinel, including a field this mode did not read. A field that
        ' already holds the sentinel fails these tests too and stays marked.
        If _storedValueOne <= 0.0# Or _storedValueOne >= 1.0# Then
            _storedValueOne = -1.7E+308
        End If

        If _storedValueTwo <= 0.0# Or _storedValueTwo >= 1.0# Then
            _storedValueTwo = -1.7E+308
        End If

        If _storedValueThree <= 0.0# Then
            _storedValueThree = -1.7E+308
        End If

        Select Case _currentDisplayMode

            Case DisplayMode.ProportionA

                If Not (_storedValueTwo = -1.7E+308) And Not (_storedValueThree = -1.7E+308) Then
                    ' Solves for p1. With p2 = 0.6 and ratio 1.5: 0.6 / (1.5 − 0.9 + 0.6) = 0.5.
                    ' With a valid p2 and a positive ratio, the denominator is positive and the
                    ' result stays inside (0, 1).
                    _storedValueOne = _storedValueTwo / (_storedValueThree - _storedValueThree * _storedValueTwo + _storedValueTwo)
                Else
                    _storedValueOne = -1.7E+308
                End If

            Case DisplayMode.ProportionB

                If Not (_storedValueOne = -1.7E+308) And Not (_storedValueThree = -1.7E+308) Then
                    ' Solves for p2. With p1 = 0.5 and ratio 1.5: 0.75 / (1 − 0.5 + 0.75) = 0.6.
                    _storedValueTwo = _storedValueThree * _storedValueOne / (1.0# - _storedValueOne + _storedValueThree * _storedValueOne)
                Else
                    _storedValueTwo = -1.7E+308
                End If

            Case DisplayMode.OddsRatio2

                If Not (_storedValueOne = -1.7E+308) And Not (_storedValueTwo = -1.7E+308) Then
                    ' Divides the odds of p2 by the odds of p1: (0.6/0.4) / (0.5/0.5) = 1.5.
                    _storedValueThree = _storedValueTwo / (1.0# - _storedValueTwo) / (_storedValueOne / (1.0# - _storedValueOne))
                Else
                    _storedValueThree = -1.7E+308
                End If

        End Select

        ' Odds for each proportion. A valid proportion is below 1, so 1 − p is never zero here.
        ' With the defaults, p1 = 0.5 gives 1 and p2 = 0.6 gives 1.5.
        If _storedValueOne <> -1.7E+308 Then
            _storedValueFour = _storedValueOne / (1.0# - _storedValueOne)
        Else
            _storedValueFour = -1.7E+308
        End If

        If _storedValueTwo <> -1.7E+308 Then
            _storedValueFive = _storedValueTwo / (1.0# - _storedValueTwo)
        Else
            _storedValueFive = -1.7E+308
        End If

        ' In every mode, the first output box shows the quantity that mode solved for, followed by
        ' the two odds.
        Select Case _currentDisplayMode

            Case DisplayMode.ProportionA

                Call ShowOutputValues(_storedValueOne, _storedValueFour, _storedValueFive)

            Case DisplayMode.ProportionB

                Call ShowOutputValues(_storedValueTwo, _storedValueFour, _storedValueFive)

            Case DisplayMode.OddsRatio2

                Call ShowOutputValues(_storedValueThree, _storedValueFour, _storedValueFive)

        End Select

    End Sub

    ''' <summary>
    ''' Formats each value with _resultText and writes an empty string for the sentinel, so invalid
    ''' input blanks a result instead of showing -1.7E+308.
    ''' </summary>
    Private Sub ShowOutputValues(ByVal a As Double, ByVal b As Double, ByVal c As Double)

        TextBoxNC13.Text = If(a <> -1.7E+308, Format(a, _resultText), "")
        TextBoxNC20.Text = If(b = -1.7E+308, "", Format(b, _resultText))
        TextBoxNC19.Text = If(c = -1.7E+308, "", Format(c, _resultText))

    End Sub

    ''' <summary>
    ''' Uses the same sentinel-to-blank rule when reloading the entry boxes on a mode switch.
    ''' </summary>
    Private Sub ShowInputValues(ByVal a As Double, ByVal b As Double)

        TextBoxNC15.Text = If(a <> -1.7E+308, Format(a, _resultText), "")
        TextBoxNC14.Text = If(b = -1.7E+308, "", Format(b, _resultText))

    End Sub

    ''' <summary>
    ''' Follows the same pattern as SolveTargetChanged: only the newly checked button acts, and
    ''' _isUpdating keeps OnPresetRecalculate idle while UpdateScenarioResults runs.
    ''' RecalculateStatistics is then called once. The mapping does not follow the buttons'
    ''' numbering; for example, SecondRadioButton selects ExampleOne.
    ''' </summary>
    Private Sub PresetChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SecondRadioButton.CheckedChanged, ThirdRadioButton.CheckedChanged, EighthRadioButton.CheckedChanged, SixthRadioButton.CheckedChanged, FourthRadioButton.CheckedChanged, FirstRadioButton.CheckedChanged, NinthRadioButton.CheckedChanged, SeventhRadioButton.CheckedChanged, FifthRadioButton.CheckedChanged

        ' Don't duplicate effort...
        If _isUpdating Then Return

        ' Get the control that Is being activated
        Dim theControl As RadioButton = eventSender

        If theControl.Checked Then

            ' Set the form scope indecator
            _isUpdating = True

            Select Case theControl.Name

                Case SecondRadioButton.Name

                    _selectedCalculation = CalculationType.ExampleOne

                Case ThirdRadioButton.Name

                    _selectedCalculation = CalculationType.ExampleTwo

                Case EighthRadioButton.Name

                    _selectedCalculation = CalculationType.ExampleThree

                Case SixthRadioButton.Name

                    _selectedCalculation = CalculationType.ExampleFour

                Case FourthRadioButton.Name

                    _selectedCalculation = CalculationType.ExampleFive

                Case FirstRadioButton.Name

                    _selectedCalculation = CalculationType.ExampleSix

                Case NinthRadioButton.Name

                    _selectedCalculation = CalculationType.ExampleSeven

                Case SeventhRadioButton.Name

                    _selectedCalculation = CalculationType.ExampleEight

                Case FifthRadioButton.Name

                    _selectedCalculation = CalculationType.ExampleNine

            End Select

            Call UpdateScenarioResults()

            Call RecalculateStatistics()

            _isUpdating = False

        End If

    End Sub

    ''' <summary>
    ''' Recalculates the preset panel whenever either of its boxes is edited outside a preset
    ''' switch.
    ''' </summary>
    Private Sub OnPresetRecalculate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FirstTextBox.TextChanged, SecondTextBox.TextChanged

        If Not _isUpdating Then Call RecalculateStatistics()

    End Sub

    ''' <summary>
    ''' Handles ResetButton.Click by restoring the sample inputs for the selected preset. The
    ''' TextChanged events it raises trigger the recalculation.
    ''' </summary>
    Private Sub OnPresetDefaultsRequested(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ResetButton.Click

        LoadDefaults(False)

    End Sub

#End Region

End Class

End Namespace
