' Reacts to radio-button changes by restyling a panel paired with each button through
' SetPanelLightBackground, passing the event args along. Nothing happens until _isInitialized is
' set.
Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits Form


	Private Sub DendroOptionChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' Events raised before initialization, such as while controls are being set up, are
        ' dropped, so no panel is restyled then.
        If _isInitialized = False Then Exit Sub


        ' Buttons are matched by Name, so the sender must be a RadioButton or CType throws, and
        ' the first matching Case wins.
        Select Case CType(sender, RadioButton).Name

            Case GetRadioButton05().Name
                ' Unlike the other cases, this runs whether RadioButton05 is checked or not.
                SetPanelLightBackground(GetPanel07(), e)

            Case GetRadioButton07().Name
                ' Acts only when the button has just become unchecked, when the selection moves
                ' away from it.
                If Not GetRadioButton07().Checked Then


                    SetPanelLightBackground(GetPanel06(), e)

                End If

            Case GetRadioButton02().Name
                If Not GetRadioButton02().Checked Then


                    SetPanelLightBackground(GetPanel03(), e)

                End If

            Case GetRadioButton03().Name
                If Not GetRadioButton03().Checked Then


                    SetPanelLightBackground(GetPanel02(), e)

                End If

            Case GetRadioButton06().Name
                If Not GetRadioButton06().Checked Then


                    SetPanelLightBackground(GetPanel082(), e)

                End If

            Case GetRadioButton04().Name
                If Not GetRadioButton04().Checked Then


                    SetPanelLightBackground(GetPanel042(), e)

                End If

            Case GetRadioButtonNC1().Name
                If Not GetRadioButtonNC1().Checked Then


                    SetPanelLightBackground(GetPanel052(), e)

                End If

            Case GetRadioButtonNC2().Name
                If Not GetRadioButtonNC2().Checked Then


                    SetPanelLightBackground(GetPanel012(), e)

                End If

        End Select

    End Sub

End Class
End Namespace
