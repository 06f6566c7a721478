' Writes computed statistics into the form's result text boxes, formatting each with the shared
' _resultText pattern and leaving a box blank when its value equals the -1.7E+308 marker.
Option Strict Off
Option Explicit On


Imports RenlevoControls
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Math
Namespace ZENDEZO
Partial Public NotInheritable Class OddsRatioFrm
	Inherits System.Windows.Forms.Form

    Private Enum CalculationType As Integer
        ExampleOne = 0
        ExampleTwo = 1
        ExampleSix = 2
        ExampleThree = 3
        ExampleSeven = 4
        ExampleFour = 5
        ExampleEight = 6
        ExampleFive = 7
        ExampleNine = 8
    End Enum

    Private Enum DisplayMode As Integer
        OddsRatio2 = 0
        ProportionA = 1
        ProportionB = 2
    End Enum


    Private Sub ShowOddsRatioResults(ByVal PValue As Double, ByVal OR1 As Double, ByVal LCLOR As Double, ByVal UCLOR As Double)

        ' The test is written as inequality here, but it has the same effect as the equality tests
        ' below: a value equal to the marker gives an empty box.
        TextBoxNC42.Text = If(PValue <> -1.7E+308, Format(PValue, _resultText), "")

        TextBoxNC41.Text = If(OR1 = -1.7E+308, "", Format(OR1, _resultText))
        TextBoxNC38.Text = If(LCLOR = -1.7E+308, "", Format(LCLOR, _resultText))
        ResultTextBox.Text = If(UCLOR = -1.7E+308, "", Format(UCLOR, _resultText))


    End Sub

    ''' <summary>
    ''' Two-value variant of ShowOddsRatioResults, filling FirstTextBox and SecondTextBox by the
    ''' same blank-on-marker rule.
    ''' </summary>
    Private Sub ShowEstimateAndLimit(ByVal PValue As Double, ByVal OR1 As Double)

        FirstTextBox.Text = If(PValue <> -1.7E+308, Format(PValue, _resultText), "")

        SecondTextBox.Text = If(OR1 = -1.7E+308, "", Format(OR1, _resultText))


    End Sub
End Class
End Namespace
