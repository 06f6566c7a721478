' Two button handlers share this form's line state: one passes it to AxisHelper and redraws, the
' other copies the form's line groups into a GlobalSettings target. UseAlternateMode picks the
' branch in both: the 3D helper and FooterAlignment, or the plain helper and TitleAlignment.
Imports Reporting
Imports RenlevoControls
Imports TXTextControl.DocumentServer
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.Math
Namespace ZENDEZO
Partial Public NotInheritable Class LineFormatFrm1
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Misc"

    Private Sub OnApplyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ChangeAll.Click

        Dim ChartObject As String = StringTable.ReadString(241028)
        If UseAlternateMode Then
            AxisHelper.ShowLineDefaultStyle3D(ChartObject, SplitButtons, LineGroups, LineAddEnds, ButtonSuffix, FillGroups, AllowEditOnly, CInt(_currentFormType))
        Else
            AxisHelper.ShowLineDefaultStyle(ChartObject, SplitButtons, LineGroups, LineAddEnds, ButtonSuffix, FillGroups, AllowEditOnly, CInt(_currentFormType))
        End If


        ' Redraws only after the helper call has returned.
        RefreshView()


    End Sub

    Private Sub SaveLineGroups(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopyToDefaults.Click

        Dim ButtonN As Integer, i As Integer

        If UseAlternateMode Then
            With GlobalSettings.FooterAlignment


                ' The bound is inclusive, so a MaxLineIndex of 3 copies four lines, and LineGroups
                ' needs at least that many groups.
                For ButtonN = 0 To .MaxLineIndex
                    .Lines(ButtonN) = CType(LineGroups.Group(ButtonN).Clone(), LegendStructures.LineStructure)
                Next ButtonN


                ' Runs once after the loop, so every line slot is filled first.
                .SetAllSeriesLineFormat()
            End With
        Else
            With GlobalSettings.TitleAlignment


                For i = 0 To .MaxLineIndex
                    .Lines(i) = CType(LineGroups.Group(i).Clone(), LegendStructures.LineStructure)
                Next i


                .SetAllLineFormat()
            End With
        End If


    End Sub


#End Region

End Class
End Namespace
