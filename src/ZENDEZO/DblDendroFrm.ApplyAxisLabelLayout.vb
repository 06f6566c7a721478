' Fills the label settings of the four axes of _dendroStructure, and of each axis's Ref, from
' entries of the four-index Parms.Layout table, with Parms.iLayOut choosing the entries. Each
' target receives one Layout entry through CopyArraysFrom. The first index picks the Label or the
' Ref.Label family. The second index pairs axes 0 and 1 against axes 3 and 2. The third index
' gives axes 0 and 3 the value 0 and axes 1 and 2 the value 1. Only the last index changes with
' the layout number, so Parms.Layout and Parms.iLayOut must be set before this runs.
Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm

  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Axes 1 and 3 always share one last index, and axes 0 and 2 share another. The eight cases list
  ''' the pairs of these two values. In every case shown the two values differ, one taken from 0 or
  ''' 1 and the other from 2 or 3.
  ''' </summary>
  Private Sub ApplyAxisLabelLayout()

    ' A value outside 0 to 7 matches no Case, so no label is touched and every axis keeps whatever
    ' labels it held before the call.
    Select Case _dendroStructure.Parms.iLayOut

      ' Layout 0: axes 1 and 3 use last index 1, and axes 0 and 2 use last index 3. For example,
      ' Axis(2).Label takes Layout(0, 1, 1, 3).
      Case 0
        _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 1))
        _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 3))
        _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 1))
        _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 3))

        ' Ref labels reuse the second, third and fourth indices of the plain labels above and only
        ' switch the first index from 0 to 1. For example, Axis(2).Ref.Label takes Layout(1, 1, 1,
        ' 3).
        _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 3))
        _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 1))
        _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 1))
        _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 3))

      ' Layout 1 differs from layout 0 only for axes 0 and 2, whose last index drops from 3 to 2.
      Case 1
        _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 1))
        _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 2))
        _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 1))
        _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 2))

        _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 2))
        _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 1))
        _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 1))
        _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 2))

      ' Layout 2 keeps last index 3 for axes 0 and 2, like layout 0, but moves axes 1 and 3 to
      ' last index 0.
      Case 2
        _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 0))
        _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 3))
        _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 0))
        _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 3))

        _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 3))
        _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 0))
        _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 0))
        _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 3))

      ' Layout 3 combines both changes: axes 1 and 3 use 0, and axes 0 and 2 use 2.
      Case 3
        _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 0))
        _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 2))
        _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 0))
        _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 2))

        _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 2))
        _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 0))
        _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 0))
        _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 2))

      ' From layout 4 on, the ranges swap. Axes 1 and 3 now take a last index of 2 or 3, and axes
      ' 0 and 2 take 0 or 1. Here the values are 3 and 1.
      Case 4
        _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 3))
        _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 1))
        _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 3))
        _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 1))

        _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 1))
        _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 3))
        _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 3))
        _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 1))

      ' Layout 5: axes 1 and 3 stay at 3, and axes 0 and 2 move to 0, mirroring the step from
      ' layout 0 to 1.
      Case 5
        _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 3))
        _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 0))
        _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 3))
        _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 0))

        _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 0))
        _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 3))
        _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 3))
        _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 0))

      ' Layout 6: axes 1 and 3 use 2, and axes 0 and 2 use 1.
      Case 6
        _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 2))
        _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 1))
        _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 2))
        _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 1))

        _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 1))
        _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 2))
        _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 2))
        _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 1))

      ' Layout 7: axes 1 and 3 use 2, and axes 0 and 2 use 0, so Axis(0).Ref.Label takes Layout(1,
      ' 0, 0, 0).
      Case 7
        _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 2))
        _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 0))
        _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 2))
        _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 0))

        _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 0))
        _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 2))
        _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 2))
        _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 0))

    End Select

  End Sub

End Class
End Namespace
