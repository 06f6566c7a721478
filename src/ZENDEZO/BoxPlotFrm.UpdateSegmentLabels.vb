' Keeps the box-plot form's percentile segment labels and error-bar controls consistent with the
' current _boxPlot settings. UpdateSegmentLabels walks the percentile segments in order, counts
' the active ones and, for each active one, looks ahead to the next active segment. It then sets
' the segment's label text, its label and spin colors, and the matching legend entry.
' AlignControls stacks several combo boxes at shared positions, then picks which are shown from
' the center type and error-bar type settings.
#Region "Imports statements"
Option Strict Off
Option Explicit On

Imports System.Math
Imports Extreme.Mathematics
Imports Extreme.Statistics.Tests
Imports Extreme.Mathematics.LinearAlgebra
Imports TX = TXTextControl

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits System.Windows.Forms.Form
#Region "Declarations"

#End Region

#Region "Functions & Subs"

#Region "Checks & Adjustments for Percentiles"

    ''' <summary>
    ''' Rebuilds _activeSegmentCount from zero on every call, so it always matches the current
    ''' Active flags rather than adding to an earlier count.
    ''' </summary>
    Private Sub UpdateSegmentLabels()
        Dim Seg As Integer
        Dim SearchSeg As Integer
        Dim PVal As Double

        _activeSegmentCount = 0

        ' Validate percentile values entered by user
        For Seg = 1 To _boxPlot.PTile.NumSegments
            ' Reset for each segment; if no later segment is active, PVal stays 0, so the label
            ' reads "0%" and stays black unless its own upper boundary is below zero.
            PVal = 0.0#
            If _boxPlot.PTile.Seg(Seg).Active = 1 Then
                _activeSegmentCount = _activeSegmentCount + 1

                ' Find the next active segment, and use its boundaries for range
                For SearchSeg = Seg + 1 To _boxPlot.PTile.NumSegments
                    If _boxPlot.PTile.Seg(SearchSeg).Active = 1 Then
                        PVal = _boxPlot.PTile.Seg(SearchSeg).UpperBoundary
                        Exit For
                    End If
                Next SearchSeg

                ' Red marks a segment whose next active boundary is greater than its own, e.g. own
                ' upper 25 and next active upper 50 gives 50 > 25, so it is red.
                If PVal > _boxPlot.PTile.Seg(Seg).UpperBoundary Then
                    _segmentLabels(Seg).ForeColor = Color.Red
                    _segmentValueSpins(Seg).ForeColor = Color.Red
                Else
                    _segmentLabels(Seg).ForeColor = Color.Black
                    _segmentValueSpins(Seg).ForeColor = Color.Black
                End If

                ' "0.#####" keeps up to five decimals and drops trailing zeros, so 12.5 shows as
                ' "12.5%" and 33.333333 as "33.33333%".
                _segmentLabels(Seg).Text = Format(PVal, "0.#####") & "%"

                ' The legend pairs the label text, which holds the next segment's boundary, with
                ' this segment's own upper boundary. For the example above it reads "50%
                ' Percentile = 25".
                _boxPlot.LegendBP.SegLabel(Seg) = _segmentLabels(Seg).Text & " Percentile = " & Format(_boxPlot.PTile.Seg(Seg).UpperBoundary, "0.#####")
            Else
                ' Inactive segments keep their colors and label text as they are and are not added
                ' to the count or the legend.
                Reporting.PanelLoader.NormalizeSeparator(_segmentLabels(Seg).Text)
            End If
        Next
    End Sub
#End Region

#Region "Enable & Disable Controls"

    ''' <summary>
    ''' Summary, means-plot and difference-plot input types leave the layout untouched.
    ''' </summary>
    Private Sub AlignControls()
        Select Case CurrentDataInputType
            Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                Exit Sub
            Case Else
                ' Combo boxes 7 and 6 share combo box 49's row, 4 sits exactly on 49 and 8 on 47.
                ' Each pair overlaps, so the Visible settings below decide which control the user
                ' sees.
                GetComboBoxControl7().Top = GetComboBoxControl49().Top
                GetComboBoxControl6().Top = GetComboBoxControl7().Top
                GetComboBoxControl4().Location = GetComboBoxControl49().Location
                GetComboBoxControl8().Location = GetComboBoxControl47().Location
                ' Center type 0 is driven by ErrorBarType and center type 1 by ErrorBarTypeMedian.
                ' Any other value leaves visibility as it was.
                Select Case _boxPlot.ErrBar.CenterType
                    Case 0
                        GetComboBoxControl8().Visible = False
                        GetComboBoxControl47().Visible = True
                        Select Case _boxPlot.ErrBar.ErrorBarType
                            Case 2
                                GetLabelControl502().Enabled = True
                                GetLabelControl502().Text = "Error Bar Type for Lower/Upper"
                                GetComboBoxControl49().Visible = False
                                GetComboBoxControl7().Visible = False
                                GetComboBoxControl6().Visible = False
                                GetComboBoxControl4().Visible = True
                                GetLabelControl9().Visible = True
                                GetLabelControl82().Visible = False
                            Case 3
                                GetLabelControl502().Enabled = False
                                GetLabelControl502().Text = "Error Bar Type"
                                GetComboBoxControl4().Visible = False
                                ' For type 3, combo box 49 stays visible but disabled. Types 2 and
                                ' 4 hide it and do not change its Enabled state.
                                GetComboBoxControl49().Enabled = False
                                GetComboBoxControl49().Visible = True
                                GetComboBoxControl7().Visible = False
                                GetComboBoxControl6().Visible = False
                                GetLabelControl9().Visible = False
                                GetLabelControl82().Visible = False
                            Case 4
                                GetLabelControl502().Enabled = True
                                GetLabelControl502().Text = "Error Bar Type (Median)"
                                GetComboBoxControl4().Visible = False
                                GetComboBoxControl49().Visible = False
                                GetComboBoxControl7().Visible = True
                                GetComboBoxControl6().Visible = True
                                GetLabelControl9().Visible = True
                                GetLabelControl82().Visible = True
                            Case Else
                                GetLabelControl502().Enabled = True
                                GetLabelControl502().Text = "Error Bar Type"
                                GetComboBoxControl4().Visible = False
                                GetComboBoxControl7().Visible = False
                                GetComboBoxControl6().Visible = False
                                GetComboBoxControl49().Enabled = True
                                GetComboBoxControl49().Visible = True
                                GetLabelControl9().Visible = False
                                GetLabelControl82().Visible = False
                        End Select
                    Case 1
                        GetComboBoxControl47().Visible = False
                        GetComboBoxControl8().Visible = True
                        ' Median values other than 0 and 1 leave every control as it was.
                        Select Case _boxPlot.ErrBar.ErrorBarTypeMedian
                            Case 0
                                GetLabelControl502().Enabled = False
                                GetLabelControl502().Text = "Error Bar Type"
                                GetComboBoxControl4().Visible = False
                                GetComboBoxControl49().Enabled = False
                                GetComboBoxControl49().Visible = True
                                GetComboBoxControl7().Visible = False
                                GetComboBoxControl6().Visible = False
                                GetLabelControl9().Visible = False
                                GetLabelControl82().Visible = False
                            Case 1
                                GetLabelControl502().Enabled = True
                                GetLabelControl502().Text = "Error Bar Type (Median)"
                                GetComboBoxControl4().Visible = False
                                GetComboBoxControl49().Visible = False
                                GetComboBoxControl7().Visible = True
                                GetComboBoxControl6().Visible = True
                                GetLabelControl9().Visible = True
                                GetLabelControl82().Visible = True
                        End Select
                End Select
                ' Clears any highlighted text in the editable parts of the visible combo boxes
                ' after the layout changes.
                GetComboBoxControl4().SelectionLength = 0
                GetComboBoxControl49().SelectionLength = 0
                GetComboBoxControl7().SelectionLength = 0
                GetComboBoxControl6().SelectionLength = 0
        End Select
    End Sub

#End Region

#End Region
End Class
End Namespace
