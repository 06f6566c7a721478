' Computes an integer count from two kinds and sizes, taking a per-kind formula for a single size
' and, for two sizes, weighting each side's single result by the other side's size.
Namespace Reporting
Partial Module ReportBuilder2

    Public Function EvaluateWeighted(ByRef kindX As Integer, ByRef kindY As Integer, ByRef nx As Integer, ByRef ny As Integer, ByRef valueX As Integer, ByRef valueY As Integer) As Integer
        Dim dkl As Integer = 0
        Dim i1 As Integer
        Dim i2 As Integer
        ' When nx and ny are both zero, every branch is skipped and 0 is returned.
        If nx + ny <> 0 Then
            If ny = 0 Then
                Select Case kindX
                    Case 0, 1, 2, 3, 4
                        dkl = nx - 1
                    Case 5
                        dkl = nx
                    Case 6
                        ' nx*(nx-1) is always even, so CInt is exact.
                        dkl = CInt(nx * (nx - 1) / 2)
                    ' Any kind below 0 or above 6 returns valueX unchanged, whatever nx is.
                    Case Else
                        dkl = valueX
                End Select
            Else
                ' Recursing with ny = 0 takes the single-factor branch. Example, both kinds 0,
                ' nx=3, ny=2: 2*2 + 1*3 = 7.
                i1 = EvaluateWeighted(kindX, 0, nx, 0, valueX, 0) * ny
                i2 = EvaluateWeighted(kindY, 0, ny, 0, valueY, 0) * nx
                dkl = i1 + i2
            End If
        End If
        Return dkl
    End Function


End Module
End Namespace
