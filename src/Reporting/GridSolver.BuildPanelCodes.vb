' Builds the term strings passed to the shared storage, and evaluates a weighted polynomial from
' the current values. LoadValues or ComputeTotal writes values into DoubleArray26 through the
' IntArray6 and IntArray11 slot maps. ApplyFactors turns each entry of Codes into a term value in
' DoubleArray25, and ComputeTotal sums the weighted terms.
Namespace Reporting
Partial Friend NotInheritable Class GridSolver

#Region "Methods"
    Private Sub BuildPanelCodes()
        ' Slots 1 and 2 are fixed at 1, and slot 3 counts the codes appended below.
        Dim flagArray(3) As Integer
        flagArray(1) = 1
        flagArray(2) = 1

        Dim m1(3), m2(3) As String
        m1(1) = "F(" & StringArray12(Int106)
        m2(1) = "F(" & StringArray12(Int106)
        For Int103 = 1 To Dimension
            ' Skips terms whose IntArray8 entry is negative, and codes that start with "0" or end
            ' in ",0)".
            If (IntArray8(Int103) > -1) And (Left(Codes(Int103), 1) <> "0") And (Right(Codes(Int103), 3) <> ",0)") Then
                ' Turns a leading digit into a letter: "2" gives 2 + 64 = 66, which is "B".
                CharOne = Chr(Val(Mid(Codes(Int103), 1, 1)) + 64)
                CharThree = Chr(Val(Mid(Codes(Int103), 3, 1)) + 64)

                String17 = Codes(Int103)
                Mid(String17, 1, 1) = CharOne
                ' The third character is rewritten only when the code does not end in ",0".
                If Right(Codes(Int103), 2) <> ",0" Then Mid(String17, 3, 1) = CharThree

                m1(3) &= "-" & String17 & ","
                m2(3) &= "+" & String17 & ","

                flagArray(3) += 1
            End If
        Next Int103

        Call GlobalSettings.CurrentProcDataStorage.InitializeStorage(
            New Integer() {183, 184, 185},
            flagArray,
            1,
            "",
            "",
            186,
            187,
            188,
            189,
            190,
            191,
            192,
            193,
            m1,
            m2,
            Nothing,
            _panelObjects,
            "")

        ' A non-empty storage error is copied so that callers can read it from _errorMessage.
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then _errorMessage = GlobalSettings.CurrentProcDataStorage.FormError
    End Sub
    Private Sub ComputeTotal()

        For Int103 = 1 To Capacity
            DoubleArray26(IntArray11(Int103)) = DoubleArray12(Int103)
        Next Int103

        Call ApplyFactors()

        Double13 = Double18
        Int15 = 0

        ' The first _extraCount entries are skipped because they hold raw values, not terms.
        For Int103 = 1 + _extraCount To Dimension
            If IntArray8(Int103) > -1 Then
                Double9 = DoubleArray25(Int103) * _weights(Int103)
                ' Any term above 1e30 in magnitude makes the total 1e35 after the loop.
                If Math.Abs(Double9) > 1.0E+30 Then Int15 = 1
                Double13 += Double9
            End If
        Next Int103
        If Int15 Then Double13 = 1.0E+35
        If Int100 = 1 Then Double13 = -Double13
    End Sub
    Private Sub LoadValues()

        If _extraCount > 0 Then
            For Int103 = 1 To _extraCount
                DoubleArray26(IntArray6(Int103)) = CDbl(ObjectArray2(IntArray6(Int103)))
            Next Int103
        End If

        For Int103 = 1 To Capacity
            DoubleArray26(IntArray11(Int103)) = CDbl(ObjectArray2(IntArray11(Int103)))
        Next Int103
    End Sub
    Private Sub ApplyFactors()

        Int47 = 0
        If _extraCount > 0 Then
            For Int103 = 1 To _extraCount
                Int47 += 1
                DoubleArray25(Int47) = DoubleArray26(IntArray6(Int103))
            Next Int103
        End If
        ' Each remaining code is read as variable, power, second variable, power, so "1221" gives
        ' x1 squared times x2. The body runs before the test, so one term is computed even when
        ' _extraCount already reaches Dimension.
        Do
            Int47 += 1
            Int71 = Val(Mid(Codes(Int47), 1, 1))
            Int70 = Val(Mid(Codes(Int47), 2, 1))
            Int69 = Val(Mid(Codes(Int47), 3, 1))
            Int68 = Val(Mid(Codes(Int47), 4, 1))

            ' A second variable index of 0 means the term uses a single variable.
            If (Int69 > 0) Then
                Double8 = DoubleArray26(IntArray11(Int71))
                Double7 = DoubleArray26(IntArray11(Int69))

                DoubleArray25(Int47) = 1.0#
                For Int103 = 1 To Int70
                    DoubleArray25(Int47) *= Double8
                Next Int103
                For Int103 = 1 To Int68
                    DoubleArray25(Int47) *= Double7
                Next Int103
            Else
                Double8 = DoubleArray26(IntArray11(Int71))
                DoubleArray25(Int47) = 1.0#
                For Int103 = 1 To Int70
                    DoubleArray25(Int47) = DoubleArray25(Int47) * Double8
                Next Int103
            End If

        Loop While Int47 < Dimension
    End Sub

#End Region

End Class
End Namespace
