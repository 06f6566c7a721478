' Holds two groups of survival inputs in one SurvFrmType value, _survivalMode, and shows them in
' the eighteen text boxes of _textBoxes. CreateTextBoxArray fills that array in a fixed order,
' loads both default groups through InitPar, and only then hooks every box's TextChanged event to
' RecalcClick. Indices 0 to 12 belong to group 1 and 13 to 17 to group 2. InitPar sets Init and
' Recalc to True while it writes, and clears Recalc when it is done. Each reset button reloads one
' group without touching the other group's boxes.
Namespace ZENDEZO
Partial Public NotInheritable Class SurviveFrm
	Inherits System.Windows.Forms.Form
	
	' Define Global Variables
	
	Structure SurvFrmType
        ''' <summary>
        ''' Fields ending in 1 and 2 form pairs. The 12 and 21 ratios hold both directions, and the
        ''' group 1 defaults set all four ratios to 1.
        ''' </summary>
        Public HazardRate1 As Double, HazardRate2 As Double
        Public MixedSurvival1 As Double, MixedSurvival2 As Double
        Public MedianSurvivalTime1 As Double, MedianSurvivalTime2 As Double
        Public Survival1 As Double, Survival2 As Double
        Public HazardRatio12 As Double, HazardRatio21 As Double
        Public MedianRatio12 As Double, MedianRatio21 As Double
        Public Time0 As Double
        Public Init As Boolean, Recalc As Boolean
        Public NumUnits As Double
        Public PropMain As Double, PropSub As Double
        Public RateMain As Double, RateSub As Double
	End Structure
	
	Private Sub CreateTextBoxArray()

        ' Define the input textboxes
        ReDim _textBoxes(17)
        ' The array order does not follow the box names. Index 0 is NcTextBoxEight, and InitPar
        ' writes HazardRate1 into it.
        _textBoxes(0) = NcTextBoxEight
        _textBoxes(1) = NcTextBoxSix
        _textBoxes(2) = NcTextBoxTwelve
        _textBoxes(3) = NcTextBoxOne
        _textBoxes(4) = NcTextBoxNine
        _textBoxes(5) = NcTextBoxThirteen
        _textBoxes(6) = NcTextBoxSeven
        _textBoxes(7) = NcTextBoxTwo
        _textBoxes(8) = NcTextBoxFive
        _textBoxes(9) = NcTextBoxFour
        _textBoxes(10) = NcTextBoxThree
        _textBoxes(11) = NcTextBoxTen
        _textBoxes(12) = NcTextBoxEleven

        ' Define the remaining input textboxes
        _textBoxes(13) = NcTextBoxSixteen
        _textBoxes(14) = NcTextBoxFifteen
        _textBoxes(15) = NcTextBoxFourteen
        _textBoxes(16) = NcTextBoxSeventeen
        _textBoxes(17) = NcTextBoxEighteen

        ' Initialize the parameters
        InitPar(1)
        InitPar(2)

        ' Change event
        Dim Index As Integer
        For Index = 0 To 17
            ' The handlers are attached after both InitPar calls, so filling in the startup
            ' defaults raises no RecalcClick. All eighteen boxes share this one handler.
            AddHandler _textBoxes(Index).TextChanged, New System.EventHandler(AddressOf RecalcClick)
        Next

    End Sub

    ''' <summary>
    ''' The number shown in input box index of _textBoxes; a blank box reads as 0.
    ''' </summary>
    Private Function GetValue(ByVal index As Integer) As Double
        Return SpecialFunctions.ToDouble2(_textBoxes(index).Text)
    End Function
	
	Private Sub InitPar(ByVal Cat As Integer)

        ' Initialize based on the category
        _survivalMode.Init = True
        _survivalMode.Recalc = True
        Select Case Cat
            Case 1

                'Installed values
                _survivalMode.HazardRate1 = 0.693147180559945
                _survivalMode.MedianSurvivalTime1 = 1.0#
                _survivalMode.Survival1 = 0.5
                _survivalMode.HazardRate2 = _survivalMode.HazardRate1
                _survivalMode.MedianSurvivalTime2 = _survivalMode.MedianSurvivalTime1
                _survivalMode.Survival2 = _survivalMode.Survival1
                _survivalMode.MixedSurvival1 = _survivalMode.Survival1
                _survivalMode.MixedSurvival2 = _survivalMode.Survival1
                _survivalMode.HazardRatio12 = 1.0#
                _survivalMode.HazardRatio21 = 1.0#
                _survivalMode.MedianRatio12 = 1.0#
                _survivalMode.MedianRatio21 = 1.0#
                _survivalMode.Time0 = 1.0#

                ' Put results on the screen
                _textBoxes(0).Text = CStr(_survivalMode.HazardRate1)
                _textBoxes(4).Text = CStr(_survivalMode.HazardRate2)
                _textBoxes(1).Text = CStr(_survivalMode.Survival1)
                _textBoxes(6).Text = CStr(_survivalMode.Survival2)
                _textBoxes(2).Text = CStr(_survivalMode.MedianSurvivalTime1)
                _textBoxes(5).Text = CStr(_survivalMode.MedianSurvivalTime2)
                _textBoxes(3).Text = CStr(_survivalMode.Time0)
                _textBoxes(7).Text = CStr(_survivalMode.HazardRatio12)
                _textBoxes(8).Text = CStr(_survivalMode.HazardRatio21)
                _textBoxes(9).Text = CStr(_survivalMode.MedianRatio12)
                _textBoxes(10).Text = CStr(_survivalMode.MedianRatio21)
                _textBoxes(11).Text = CStr(_survivalMode.MixedSurvival1)
                _textBoxes(12).Text = CStr(_survivalMode.MixedSurvival2)

            Case 2

                'Installed values
                _survivalMode.NumUnits = 12.0#
                _survivalMode.RateMain = 1.0#
                _survivalMode.RateSub = 0.08333333333333
                _survivalMode.PropMain = 0.5
                _survivalMode.PropSub = 0.05612568731831

                ' Put results on the screen
                _textBoxes(13).Text = CStr(_survivalMode.NumUnits)
                _textBoxes(14).Text = CStr(_survivalMode.RateMain)
                _textBoxes(15).Text = CStr(_survivalMode.RateSub)
                _textBoxes(16).Text = CStr(_survivalMode.PropMain)
                _textBoxes(17).Text = CStr(_survivalMode.PropSub)
        End Select

        ' Done
        System.Windows.Forms.Application.DoEvents()
        _survivalMode.Recalc = False

    End Sub
	
	''' <summary>
	''' Negative entries lose their sign, so "-3" gives 3. A non-numeric entry returns -1.7E+308,
	''' which no valid entry can produce because valid results are never below 0.
	''' </summary>
	Private Function CheckVal(ByRef TIndex As Integer) As Double

        ' Checks value to make sure it is numeric.
        If IsNumeric(_textBoxes(TIndex).Text) Then
            CheckVal = Math.Abs(CDbl(_textBoxes(TIndex).Text))
        Else
            CheckVal = -1.7E+308
        End If

    End Function
	
	''' <summary>
	''' The result is 1 − (1 − PVal)^(1/PMain), with PVal clamped so the base never goes negative.
	''' For example, PMain 2 and PVal 0.75 give 1 − 0.25^0.5 = 0.5.
	''' </summary>
	Private Function ComputeR(ByVal PMain As Double, ByVal PVal As Double) As Double

        ' Computes r from PMain and PVal.
        If PMain <= 0.0# Then
            ' When PMain is zero or negative, the power step is skipped. Any positive PVal then
            ' maps to 1, and anything else maps to 0.
            If PVal <= 0.0# Then
                ComputeR = 0.0#
            Else
                ComputeR = 1.0#
            End If
        Else
            If PVal <= 0.0# Then
                ComputeR = 0.0#
            ElseIf PVal >= 1.0# Then
                ComputeR = 1.0#
            Else
                ComputeR = 1.0# - (1.0# - PVal) ^ (1.0# / PMain)
            End If
        End If

    End Function
	
	Private Sub ResetSurvivalDefaults(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStudyResetStartTime.Click
		' Reloads only the group 1 boxes, indices 0 to 12.
		InitPar(1)
	End Sub
	
	Private Sub ResetRecurrenceDefaults(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSurvive.Click
		' Reloads only the group 2 boxes, indices 13 to 17.
		InitPar(2)
	End Sub
End Class
End Namespace
