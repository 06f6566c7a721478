' Adds to GSTwoSurv an enumeration of crossing outcomes and two private helpers.
' ComputeCombinedBound builds a per-group term s from exponential expressions in _P, x, h, l2 and
' th for each of two groups, then returns 1/(s1/_Q1 + s2/_Q2). BuildLabel maps an integer code to
' text from Reporting.StringTable, stores it in the shared _summaryText field and returns it.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv

#Region "Enumerations"
   'Enumeration _CrossType
   Public Enum _CrossType
      NoCross = 0
      CrossEfficacy = 1
      CrossFutility = 2
   End Enum
#End Region

#Region "Private Functions"
   'Private Function ComputeCombinedBound
   Private Function ComputeCombinedBound(_P1 As Double, _P2 As Double, _Q1 As Double, _Q2 As Double, ByRef x1 As Double, ByRef x2 As Double, ByRef l1 As Double, ByRef l2 As Double, ByRef ep As Integer, ByRef d As Double, ByRef pi As Double) As Double

      ' th is the smaller of l1 and l2 and sets the window length in every exponential below.
      Dim th As Double = l1

      If (th > l2) Then
         th = l2
      End If

      Dim h As Double

      ' When ep is 0, h is solved from th and d; any other ep takes pi directly as h.
      If (ep = 0) Then
         h = Reporting.PlotFrameLayout.SolveDecayRate(th, d)
      Else
         h = pi
      End If

      Dim cu, na, da, le, t1, t2, p1, p2 As Double
      Dim s1, s2 As Double

      ' An h of zero takes the limit form: (1 - e^(-h*th))/h tends to th, so da becomes th and the
      ' h factor leaves cu.
      If (h <> 0.0) Then
         cu = _P1 * h * Math.Exp(-(_P1 + x1) * l2)
         na = 1.0 - Math.Exp((_P1 + x1 - h) * th)
         da = 1.0 - Math.Exp(-h * th)
         le = _P1 + x1
         t1 = _P1 + x1 - h

         ' If any divisor is zero, s1 stays 0, which later forces the sentinel return.
         If (da <> 0.0 And le <> 0.0 And t1 <> 0.0) Then
            p1 = cu * na / (da * le * t1)

            s1 = _P1 * _P1 / (_P1 / le + p1)
         End If

         cu = _P2 * h * Math.Exp(-(_P2 + x2) * l2)
         na = 1.0 - Math.Exp((_P2 + x2 - h) * th)
         da = 1.0 - Math.Exp(-h * th)
         le = _P2 + x2
         t1 = _P2 + x2 - h

         If (da <> 0.0 And le <> 0.0 And t1 <> 0.0) Then
            p2 = cu * na / (da * le * t1)

            s2 = _P2 * _P2 / (_P2 / le + p2)
         End If
      Else
         ' Same formulas as above with h set to zero.
         cu = _P1 * Math.Exp(-(_P1 + x1) * l2)
         na = 1.0 - Math.Exp((_P1 + x1) * th)
         da = th
         le = _P1 + x1
         t1 = _P1 + x1

         If (da <> 0.0 And le <> 0.0 And t1 <> 0.0) Then
            p1 = cu * na / (da * le * t1)

            s1 = _P1 * _P1 / (_P1 / le + p1)
         End If

         cu = _P2 * Math.Exp(-(_P2 + x2) * l2)
         na = 1.0 - Math.Exp((_P2 + x2) * th)
         da = th
         le = _P2 + x2
         t1 = _P2 + x2

         If (da <> 0.0 And le <> 0.0 And t1 <> 0.0) Then
            p2 = cu * na / (da * le * t1)

            s2 = _P2 * _P2 / (_P2 / le + p2)
         End If
      End If

      ' Worked case: s1=2, s2=4, _Q1=_Q2=1 gives t2=6, and the function returns 1/6.
      t2 = s1 / _Q1 + s2 / _Q2

      ' If either term is not positive, the function returns -1.7E+308 instead of a bound.
      If (s1 > 0.0 And s2 > 0.0) Then
         t2 = 1.0 / t2
      Else
         t2 = -1.7E+308
      End If

      Return t2
   End Function
   'Private Function BuildLabel
   Private Function BuildLabel(ier As Integer, Alpha As Double, Beta As Double) As String

      ' Only codes 0 to 11 are handled; any other code leaves _summaryText unchanged and returns
      ' its previous value.
      Select Case ier
         Case 0
            _summaryText = Reporting.StringTable.ReadString(938444)
         Case 1
            _summaryText = Reporting.StringTable.ReadString(1017703)
         Case 2
            _summaryText = Reporting.StringTable.ReadString(1133183)
         Case 3
            _summaryText = Reporting.StringTable.ReadString(1133222)
         Case 4
            _summaryText = Reporting.StringTable.ReadString(1133255)
         Case 5
            _summaryText = Reporting.StringTable.ReadString(1133284)
         Case 6
            _summaryText = Reporting.StringTable.ReadString(1133331)
         Case 7
            _summaryText = Reporting.StringTable.ReadString(1133404)
         Case 8
            _summaryText = Reporting.StringTable.ReadString(1133485)
         Case 9
            _summaryText = Reporting.StringTable.ReadString(1133558)
         Case 10
            _summaryText = Reporting.StringTable.ReadString(1133631)
         Case 11
            ' Code 11 splices Alpha and Beta into the text using default string conversion.
            _summaryText = Reporting.StringTable.ReadString(1133696) & Alpha & Reporting.StringTable.ReadString(1133763) & Beta & Reporting.StringTable.ReadString(37224)
      End Select

      Return _summaryText
   End Function
#End Region

End Class
End Namespace
