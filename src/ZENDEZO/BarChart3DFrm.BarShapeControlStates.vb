' Copies the chart's 3D layout settings into the form's spin boxes and check box, picks the 2D or
' 3D radio button from the display mode, then enables or disables the dependent controls.
' LoadLayoutValues fixes the order: bind values, set the radios, then compute enabled states from
' the controls just set. UpdateBarShapeControls and UpdateBarOrDotControls toggle other controls
' from the chart's bar shape and bar-or-dot mode, reading only Chart state.
Imports Nevron
Imports Nevron.Chart
Imports Nevron.Chart.Windows
Imports System.Drawing
Imports Nevron.GraphicsCore
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
    Inherits System.Windows.Forms.Form


#Region " Data "

    '***********************************************************************
    ' Data
    '************************************************************************

#End Region

#Region " Form Methods "

    ' Copy the structure to the screen.
    Friend Sub LoadLayoutValues()

        ' 3D
        BindSpinBox(DepthSpinBox, CInt(Chart.Layout3D.Minimum))
        BindSpinBox(WidthSpinBox, CInt(Chart.Layout3D.Maximum))
        BindSpinBox(HeightSpinBox, CInt(Chart.Layout3D.Mean))

        BindSpinBox(SpinBoxControl05, CInt(Chart.Layout3D.Height))
        BindSpinBox(SpinBoxControl06, CInt(Chart.Layout3D.Median))

        BindCheckBox(CheckBoxControl05, Chart.Layout3D.Decision)

        BindSpinBox(SpinBoxControl08, CInt(Chart.Layout3D.Scale))
        BindSpinBox(SpinBoxControl09, CInt(Chart.Layout3D.Gap))
        BindSpinBox(SpinBoxControl07, CInt(Chart.Layout3D.Depth))

        ' The radios must be set before UpdateControlStates, because it reads
        ' RadioButtonControl02.Checked rather than the chart.
        InitializeDisplayRadios()
        UpdateControlStates()
    End Sub

    Private Sub InitializeDisplayRadios()

        ' Handlers are attached only while _eventsWired is false; once attached, setting Checked
        ' below also raises OnBarOptionChanged.
        If Not _eventsWired Then
            AddHandler RadioButtonControl02.CheckedChanged, AddressOf OnBarOptionChanged
            AddHandler RadioButtonControl01.CheckedChanged, AddressOf OnBarOptionChanged
        End If

        ' Any Display value other than Show_2D selects the 3D radio.
        If Chart.Layout3D.Display = Enums._Display.Show_2D Then
            RadioButtonControl01.Checked = True
        Else
            RadioButtonControl02.Checked = True
        End If
    End Sub

    Private Sub UpdateControlStates()

        Dim is3D As Boolean
        ' The perspective controls are disabled only when both the check box and the 3D radio are
        ' checked; in 2D mode they stay enabled whatever the check box holds.
        Dim enablePerspective As Boolean = Not (CheckBoxControl05.Checked And RadioButtonControl02.Checked)

        LabelControl13.Enabled = enablePerspective
        SpinBoxControl06.Enabled = enablePerspective
        LabelControl11.Enabled = enablePerspective

        ' This comes from the radio, not from Chart.Layout3D.Display, so it follows the user's
        ' current choice.
        is3D = RadioButtonControl02.Checked

        CheckBoxControl05.Enabled = is3D
        ZLabel.Enabled = is3D
        DepthSpinBox.Enabled = is3D
        YLabel.Enabled = is3D
        WidthSpinBox.Enabled = is3D
        LabelControl12.Enabled = is3D
        SpinBoxControl05.Enabled = is3D
        LabelControl18.Enabled = is3D
        SpinBoxControl07.Enabled = is3D
        LabelControl17.Enabled = is3D

    End Sub

    Private Sub UpdateBarShapeControls()

        Select Case Chart.BarShape

            Case BarShape.Bar, BarShape.Cylinder, BarShape.Cone, BarShape.InvertedCone, BarShape.Pyramid, BarShape.InvertedPyramid
                CheckBoxFourth.Enabled = True
                ButtonThird.Enabled = True

            ' Shapes not listed in either case leave both controls as they were.
            Case BarShape.Ellipsoid, BarShape.SmoothEdgeBar, BarShape.CutEdgeBar

                CheckBoxFourth.Enabled = False
                ButtonThird.Enabled = False
        End Select
    End Sub

    Private Sub UpdateBarOrDotControls()

        Select Case Chart.BarS.BarOrDot
            Case Enums._BarOrDot.Bar
                Label43.Visible = True
                SpinBoxFirst.Visible = True
                LabelSecond.Visible = True

                ' The Tag value differs between bar and dot modes, so code reading SpinBox1.Tag
                ' can tell which mode set it.
                SpinBox1.Tag = 1283
                LabelNC3.Visible = True
                PanelNC23.Visible = True

            Case Enums._BarOrDot.Dot
                Label43.Visible = False
                SpinBoxFirst.Visible = False
                LabelSecond.Visible = False
                LabelNC3.Visible = False

                SpinBox1.Tag = 1296
                ' In dot mode the panel stays visible only for the Tape line shape.
                Select Case Chart.LineShape
                    Case LineSegmentShape.Tape
                        PanelNC23.Visible = True
                    Case Else
                        PanelNC23.Visible = False
                End Select
        End Select
    End Sub

#End Region

End Class
End Namespace
