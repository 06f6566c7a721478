Option Strict Off
Option Explicit On

Namespace Reporting
Module DuplicateChecker

	Public Sub Report(ByVal label1 As String, ByVal value1 As Object, ByVal label2 As String, ByVal value2 As Object, ByVal label3 As String, ByVal value3 As Object)
	End Sub

	Public Sub Report(ByVal label1 As String, ByVal value1 As Object, ByVal label2 As String, ByVal value2 As Object)
	End Sub

	Public Function FindLowerBracket( _
		ByRef N As Integer, _
		ByRef x() As Double, _
		ByRef y As Double _
	) As Integer
		
		' The following IF checks for common error situations before 
		'   proceeding with an iterative search loop.
		If (N < 2) Then 
			FindLowerBracket = 1 
		ElseIf (y < x(1)) Then 
			FindLowerBracket = 1 
		ElseIf (y > x(N)) Then 
			FindLowerBracket = N
		Else
			' Initialize
			Dim nprev As Integer = 1
			Dim n2 As Integer = N
			Dim index As Integer = 0
			Dim mid As Integer 
			Dim finished As Integer = 0
		
			' Loop until finished
			Do 
				index = index + 1
			
				If (n2-nprev <= 1) Then
					mid = nprev
					finished = 1
				
					' Check for consecutive integers
				ElseIf (n2 = nprev+1) Then
					mid = nprev
					finished = 1
				
					' Determine new midpoint
				Else
				
					' The integer division result is a Double that is rounded half-to-even on
					' assignment, so (2+5)/2 = 3.5 gives 4. Because this branch needs n2-nprev >=
					' 2, mid always lands strictly between nprev and n2, so every pass shrinks the
					' range.
					mid = (nprev + n2) / 2
				
					' Adjust
					If (mid > N) Then
						mid = N
					End If
					If (mid < 1) Then
						mid = 1
					End If
				
				
					If (y < x(mid)) Then
						' Toss out top half
						n2 = mid
					Else
						' Toss out bottom half
						nprev = mid
					End If
				
				End If
			
			Loop While (finished = 0) And (index <= 100)
		
			' Set return value
			FindLowerBracket = mid

		End If
		
	End Function
	
	
	Public Function FindUpperBracket( _
		ByRef N As Integer, _
		ByRef x() As Double, _
		ByRef y As Double _
	) As Integer
		
		Dim nprev As Integer
		Dim n2 As Integer
		Dim index As Integer
		Dim mid As Integer
		Dim finished As Integer

		' The following IF checks for common error situations before 
		'   proceeding with an iterative search loop.
		If (N < 2) Then 
            FindUpperBracket = 1 
        ElseIf (y <= x(1)) Then 
            FindUpperBracket = 1 
        ElseIf (y >= x(N)) Then 
            FindUpperBracket = N
        Else
	
			' Initialize
			nprev = 1
			n2 = N

			index = 0
			finished = 0
		
			' Loop until finished
			Do 
				index = index + 1
			
				If (n2-nprev <= 1) Then
					mid = nprev
					finished = 1
				
					' Check for consecutive integers
				ElseIf (n2 = nprev+1) Then
					mid = nprev
					finished = 1
				
					' Determine new midpoint
				Else
				
					mid = (nprev + n2) / 2
				
					' Adjust
					If (mid > N) Then
						mid = N
					End If
					If (mid < 1) Then
						mid = 1
					End If
				
				
					' Ties move nprev up, so the result is the index i with x(i) <= y < x(i+1).
					' This loop is the same as the one in FindLowerBracket.
					If (y < x(mid)) Then
						' Toss out top half
						n2 = mid
					Else
						' Toss out bottom half
						nprev = mid
					End If
				
				End If
			
			Loop While (finished = 0) And (index <= 100)
		
			' Set return value
			FindUpperBracket = mid

		End If
		
	End Function

	
	
	Public Function FindLastMatch( _
		ByRef N As Integer, _
		ByRef x() As Double, _
		ByRef y As Double _
	) As Integer

        ' Find first location of this value
        FindLastMatch = FindLowerBracket(N, x, y)

        Dim current As Double = x(FindLastMatch)
        Dim i As Integer
		Dim loc As Integer = FindLastMatch
        ' The bracket may stop before the last copy of a tied value. For example, y = x(N) returns
        ' N-1, so this walk moves forward over equal entries. With x = {1,2,2,2,5} and y = 2, the
        ' result is 4. If y is absent, the bracket index is returned unchanged.
        For i = FindLastMatch + 1 To N
            If current <> x(i) Then
                Exit For
            End If
            loc = i
        Next

        FindLastMatch = loc

	End Function
	
	
	' This function returns one past the last position between nstart
	' and nend whose value, less the value before nstart, stays below ptarget
	Public Function FindRunEnd( _
		ByRef nstart As Integer, _
		ByRef nend As Integer, _
		ByRef iloc() As Integer, _
		ByRef ptarget As Integer _
	) As Integer
		
		Dim nlevels As Integer = 0
		Dim tprev As Integer
		If (nstart-1 <= 0) Then
			tprev = 0
		Else
			tprev = iloc(nstart-1)
		End If
		
		Dim tvalue As Integer
		For tvalue = nstart To nend
			If (iloc(tvalue)-tprev >= ptarget) Then
				Exit For
			Else
				' The result is one past the last passing position, or 0 if the first one fails.
				' With iloc = {2,5,9}, nstart = 1 and ptarget = 6, the result is 3.
				nlevels = tvalue + 1
			End If
		Next
		
		FindRunEnd = nlevels
		
	End Function

	Public Function FindLastBelow( _
		ByVal N As Integer, _
		ByVal x() As Double, _
		ByVal y As Double _
	) As Integer
		
		' Return the position of the last leading value in x that is below y
		FindLastBelow = 0
		
		Dim i As Integer
		For i = 1 To N
			' The scan stops at the first value not below y, so later values are ignored. If N < 1
			' or x(1) >= y, the result is 0.
			If Not (x(i) < y) Then
				Exit For
			End If
			FindLastBelow = i
		Next
		
	End Function

	Public Function CompareStrings (ByRef pA As String, ByRef pb As String) As Integer
		' This function compare two strings and returns one of the
		' following values:
		'    1 if pa < pb
		'    2 if pa = pb
		'    3 if pa > pb
		
		If (pA < pb) Then
			CompareStrings = 1
		ElseIf (pA > pb) Then
			CompareStrings = 3
		Else
			CompareStrings = 2
		End If
		
	End Function
		
	Public Function ComparePrefix (ByRef p1 As String, ByRef p2 As String) As Integer
		' This function compares the beginning of p2 with p1.
		' The following values may be returned:
		
		' 1 if p1 < the beginning of p2
		' 2 if p1 = the beginning of p2
		' 3 if p1 > the beginning of p2
		
		Dim n As Integer = Len(p1)
		If (n = 0) Then
			If (Len(p2) = 0) Then
				ComparePrefix = 2
			Else
				' An empty p1 only matches an empty p2, and otherwise it counts as greater.
				ComparePrefix = 3
			End If
		Else
		
		' If p2 is shorter than p1, the whole of p2 is used, so "abc" against "ab" gives 3.
		Dim pA As String = Left(p2, n)
		If (p1 < pA) Then
			ComparePrefix = 1
		ElseIf (p1 > pA) Then
			ComparePrefix = 3
		Else
			ComparePrefix = 2
		End If
			
		End If
		
	End Function

    Public Function ValuesEqual(ByVal fA As Values.DataKind, ByRef a As Object, ByRef b As Object) As Boolean
        ' This function tests if two values are equal

        Select Case fA
            Case Values.DataKind.Primary
                If (IsNumeric(a)) And (IsNumeric(b)) Then
                    If (SpecialFunctions.ToDouble2(a) = SpecialFunctions.ToDouble2(b)) Then
                        Return True
                    End If
                End If
            ' This case is empty and VB cases do not fall through, so Secondary values are
            ' compared only as strings below.
            Case Values.DataKind.Secondary
            Case Values.DataKind.Tertiary
                If (ProcDataHelpers.IsDateValue(a)) And (ProcDataHelpers.IsDateValue(b)) Then
                    If (CDate(a) = CDate(b)) Then
                        Return True
                    End If
                End If
        End Select

        ' If a value fails the numeric or date test, it falls back to text equality.
        If (CStr(a) = CStr(b)) Then
            Return True
        End If
        Return False

    End Function
	
	
	Public Function ParseMonth(ByRef pA As Object) As Integer
		
		' Returns 1-12 if valid
		' Returns 0 if invalid
		
		If (VarType(pA) = VariantType.String) Then
			' Only the first three letters count, so "Mayday" gives 5.
			Dim p1 As String = UCase(Left(CStr(pA), 3))
			Select Case p1
				Case "JAN"
					ParseMonth = 1
				Case "FEB"
					ParseMonth = 2
				Case "MAR"
					ParseMonth = 3
				Case "APR"
					ParseMonth = 4
				Case "MAY"
					ParseMonth = 5
				Case "JUN"
					ParseMonth = 6
				Case "JUL"
					ParseMonth = 7
				Case "AUG"
					ParseMonth = 8
				Case "SEP"
					ParseMonth = 9
				Case "OCT"
					ParseMonth = 10
				Case "NOV"
					ParseMonth = 11
				Case "DEC"
					ParseMonth = 12
				Case Else
					ParseMonth = 0
			End Select
			
		Else
		
			Dim dvalue As Double = SpecialFunctions.ToDouble2(pA)
			If (dvalue >= 1) And (dvalue <= 12) Then
				' Int truncates, so 12.9 gives 12.
				ParseMonth = Int(dvalue)
			Else
				ParseMonth = 0
			End If
			
		End If
		
	End Function

	
	Public Function Median (ByRef n As Integer, ByRef x() As Double) As Double

		Select Case n
			
			Case 1
				Median = x(1)
				
			Case 0
				' An empty input returns a large negative sentinel instead of a median.
				Median = -1.7E+308
				
			Case Else
				Dim odd_even As Integer
				Dim value As Double = n/2
				' For n = 5, loc is 2 and the median is x(3). For n = 4, it is the mean of x(2)
				' and x(3).
				Dim loc As Integer = Int(n/2)
				If (value = loc) Then
					odd_even = 0
				Else
					odd_even = 1
				End If
				
				Call ArraySorter.SortLeadingDoubles(n, x)
				
				If (odd_even = 1) Then
					Median = x(loc+1)
				Else
					Median = (x(loc) + x(loc+1)) / 2
				End If
		
		End Select

	End Function
	
	
	
End Module
End Namespace
