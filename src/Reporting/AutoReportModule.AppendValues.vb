' Builds rows of cell values for the output document passed in and hands each row to WriteRow2.
' One group of overloads takes 19 to 21 raw values and passes them through unchanged. The others
' take 1 to 12 value and precision pairs and run each value through FormatValue first, with the
' precision cast to _Precision. Every row is an Object array with slot 0 left as Nothing, the
' cells starting at index 1, and the size set exactly to the value count. AppendReportText instead
' gathers values across successive calls in the document's AutoReport.TextHold, joined by a
' separator character; on a call whose counter is 2 or more it splits that text back into cells,
' writes them as one row and clears the buffer.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module AutoReportModule

    ''' <summary>
    ''' Passes 19 values through as they are, with no formatting, so each value must already be in
    ''' the form it should appear in. TheOutputDoc is ByRef, so WriteRow2 receives the caller's own
    ''' document variable rather than a copy of the reference.
    ''' </summary>
    Public Sub AppendValues(ByVal MyStringA As Object,
       ByVal MyStringB As Object, ByVal MyStringC As Object, ByVal MyStringD As Object, ByVal MyStringE As Object,
       ByVal MyStringF As Object, ByVal MyStringG As Object, ByVal MyStringH As Object, ByVal MyStringI As Object,
       ByVal MyStringJ As Object, ByVal MyStringK As Object, ByVal MyStringL As Object, ByVal MyStringM As Object,
       ByVal MyStringN As Object, ByVal MyStringO As Object, ByVal MyStringP As Object, ByVal MyStringQ As Object,
       ByVal MyStringR As Object, ByVal MyStringS As Object, ByRef TheOutputDoc As Reporting2.HeType,
       Optional ByVal MyStyleV As String = "", Optional ByVal MyExtraSpacing As Integer = 0)
        ' TempArr(19) declares indices 0 to 19 in Visual Basic, which is twenty slots. That is one
        ' more than the value count, so A lands at index 1 and S at 19.
        Dim TempArr(19) As Object
        ' Slot 0 stays Nothing in every row this file builds and the cells start at 1, so any new
        ' overload has to keep the same layout.
        TempArr(0) = Nothing
        TempArr(1) = MyStringA
        TempArr(2) = MyStringB
        TempArr(3) = MyStringC
        TempArr(4) = MyStringD
        TempArr(5) = MyStringE
        TempArr(6) = MyStringF
        TempArr(7) = MyStringG
        TempArr(8) = MyStringH
        TempArr(9) = MyStringI
        TempArr(10) = MyStringJ
        TempArr(11) = MyStringK
        TempArr(12) = MyStringL
        TempArr(13) = MyStringM
        TempArr(14) = MyStringN
        TempArr(15) = MyStringO
        TempArr(16) = MyStringP
        TempArr(17) = MyStringQ
        TempArr(18) = MyStringR
        TempArr(19) = MyStringS
        ' MyStyleV and MyExtraSpacing reach WriteRow2 unchanged; when the caller omits them, that
        ' is an empty style and zero spacing.
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, MyExtraSpacing)
    End Sub
    ''' <summary>
    ''' Works like the 19-value overload with a twentieth value T. Its positional shape, 20 values
    ''' and then the document, matches the ten-pair overload further down. When the precision
    ''' positions carry Integer expressions, the compiler prefers the pair overload and the values
    ''' get formatted. Arguments typed Object at those positions select this raw overload instead.
    ''' </summary>
    Public Sub AppendValues(ByVal MyStringA As Object,
       ByVal MyStringB As Object, ByVal MyStringC As Object, ByVal MyStringD As Object, ByVal MyStringE As Object,
       ByVal MyStringF As Object, ByVal MyStringG As Object, ByVal MyStringH As Object, ByVal MyStringI As Object,
       ByVal MyStringJ As Object, ByVal MyStringK As Object, ByVal MyStringL As Object, ByVal MyStringM As Object,
       ByVal MyStringN As Object, ByVal MyStringO As Object, ByVal MyStringP As Object, ByVal MyStringQ As Object,
       ByVal MyStringR As Object, ByVal MyStringS As Object, ByVal MyStringT As Object, ByRef TheOutputDoc As Reporting2.HeType,
       Optional ByVal MyStyleV As String = "", Optional ByVal MyExtraSpacing As Integer = 0)
        ' Upper bound 20 gives slots 0 to 20, with values A to T in 1 to 20.
        Dim TempArr(20) As Object
        TempArr(0) = Nothing
        TempArr(1) = MyStringA
        TempArr(2) = MyStringB
        TempArr(3) = MyStringC
        TempArr(4) = MyStringD
        TempArr(5) = MyStringE
        TempArr(6) = MyStringF
        TempArr(7) = MyStringG
        TempArr(8) = MyStringH
        TempArr(9) = MyStringI
        TempArr(10) = MyStringJ
        TempArr(11) = MyStringK
        TempArr(12) = MyStringL
        TempArr(13) = MyStringM
        TempArr(14) = MyStringN
        TempArr(15) = MyStringO
        TempArr(16) = MyStringP
        TempArr(17) = MyStringQ
        TempArr(18) = MyStringR
        TempArr(19) = MyStringS
        ' T fills index 20, which is also TempArr's upper bound, so nothing past the declared size
        ' is written.
        TempArr(20) = MyStringT
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, MyExtraSpacing)
    End Sub
    ''' <summary>
    ''' This is the widest raw overload, with 21 unformatted values A to U in cells 1 to 21; no
    ''' overload in this file takes more raw values.
    ''' </summary>
    Public Sub AppendValues(ByVal MyStringA As Object, ByVal MyStringB As Object,
       ByVal MyStringC As Object, ByVal MyStringD As Object, ByVal MyStringE As Object,
       ByVal MyStringF As Object, ByVal MyStringG As Object, ByVal MyStringH As Object,
       ByVal MyStringI As Object, ByVal MyStringJ As Object, ByVal MyStringK As Object,
       ByVal MyStringL As Object, ByVal MyStringM As Object, ByVal MyStringN As Object,
       ByVal MyStringO As Object, ByVal MyStringP As Object, ByVal MyStringQ As Object,
       ByVal MyStringR As Object, ByVal MyStringS As Object, ByVal MyStringT As Object, ByVal MyStringU As Object,
       ByRef TheOutputDoc As Reporting2.HeType, Optional ByVal MyStyleV As String = "", Optional ByVal MyExtraSpacing As Integer = 0)
        ' Upper bound 21 gives one empty slot plus 21 cells.
        Dim TempArr(21) As Object
        TempArr(0) = Nothing
        TempArr(1) = MyStringA
        TempArr(2) = MyStringB
        TempArr(3) = MyStringC
        TempArr(4) = MyStringD
        TempArr(5) = MyStringE
        TempArr(6) = MyStringF
        TempArr(7) = MyStringG
        TempArr(8) = MyStringH
        TempArr(9) = MyStringI
        TempArr(10) = MyStringJ
        TempArr(11) = MyStringK
        TempArr(12) = MyStringL
        TempArr(13) = MyStringM
        TempArr(14) = MyStringN
        TempArr(15) = MyStringO
        TempArr(16) = MyStringP
        TempArr(17) = MyStringQ
        TempArr(18) = MyStringR
        TempArr(19) = MyStringS
        TempArr(20) = MyStringT
        ' U is the last cell; the row handed over has 21 filled cells after the empty slot 0.
        TempArr(21) = MyStringU
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, MyExtraSpacing)
    End Sub

    ''' <summary>
    ''' Collects one formatted value per call in TheOutputDoc.AutoReport.TextHold, steered by
    ''' MyCounter. A counter of 0 starts a fresh buffer, 1 appends, and 2 or more appends and then
    ''' flushes the whole buffer as one row. A three-cell row therefore needs calls numbered 0, 1
    ''' and 2 in that order. MyCounter, MyS and MyLocalPrecision are ByRef, but none of them is
    ''' assigned here.
    ''' </summary>
    Public Sub AppendReportText(ByRef MyCounter As Integer,
         ByRef MyS As Object, ByRef MyLocalPrecision As Integer, ByRef TheOutputDoc As Reporting2.HeType)
        ' i serves only as the index of the copy loop in the flush step.
        Dim i As Integer

        ' Counter 0 overwrites TextHold instead of appending. Any text left from an unfinished
        ' sequence, such as a 0 and a 1 with no 2, is therefore discarded when the next sequence
        ' starts.
        Select Case MyCounter
            Case 0
                ' No separator goes before the first value; separators are placed only between
                ' values, so n values give n-1 separators.
                TheOutputDoc.AutoReport.TextHold = FormatValue(MyS, CType(MyLocalPrecision, _Precision), "")
            Case 1
                ' This branch appends the separator character, built by Chr from
                ' HeadClass.Heat.Ascii(248), and then the formatted value.
                TheOutputDoc.AutoReport.TextHold = TheOutputDoc.AutoReport.TextHold & Chr(HeadClass.Heat.Ascii(248)) & FormatValue(MyS, CType(MyLocalPrecision, _Precision), "")
            ' Case Else runs the same statement as Case 1. Negative counters land here too and
            ' append, but only counters of 2 or more reach the flush below.
            Case Else
                TheOutputDoc.AutoReport.TextHold = TheOutputDoc.AutoReport.TextHold & Chr(HeadClass.Heat.Ascii(248)) & FormatValue(MyS, CType(MyLocalPrecision, _Precision), "")
        End Select

        ' The flush happens only once the counter reaches 2; for calls 0, 1 and 2 the buffer then
        ' holds three formatted values joined by two separators. A later call with 3 or more
        ' starts from the buffer the last flush emptied, so its text begins with the separator
        ' before it is split again.
        If MyCounter >= 2 Then
            ' This one-element array is declared only to be handed to SplitByAnyChar, which
            ' returns the piece count. The loop below reads mysplitarr from index 1 up to that
            ' count, so it relies on the split having filled those slots.
            Dim mysplitarr(0) As String
            ' The same separator expression used for joining is passed as the split character.
            ' Joining and splitting must stay in step, so changing one without the other changes
            ' how the buffer comes apart into cells.
            Dim myno As Integer = SeriesModule.SplitByAnyChar(TheOutputDoc.AutoReport.TextHold, Chr(HeadClass.Heat.Ascii(248)), mysplitarr)
            ' A count of 0 skips WriteRow2, yet TextHold is still cleared below, so that sequence
            ' produces no row.
            If myno > 0 Then
                ' mysplitarr2(myno) has slots 0 to myno, with 0 left Nothing, which matches the
                ' one-based rows built by AppendValues.
                Dim mysplitarr2(myno) As Object
                ' This copies the pieces into an Object array, the element type the other
                ' overloads pass. For example, a count of 3 copies pieces 1, 2 and 3 into cells 1,
                ' 2 and 3.
                For i = 1 To myno
                    mysplitarr2(i) = mysplitarr(i)
                Next
                ' The split row always goes out with an empty style and zero extra spacing, and
                ' this method has no parameter to change either.
                Call WriteRow2(mysplitarr2, TheOutputDoc, "", 0)
            End If
            ' TextHold is cleared whether or not a row was written, so at most one pending
            ' sequence is ever held and a missed counter-0 call still starts from empty.
            TheOutputDoc.AutoReport.TextHold = ""
        End If
    End Sub

    ''' <summary>
    ''' Builds a single-cell row whose value is formatted by FormatValue with its own precision. The
    ''' third FormatValue argument is an empty string in every call in this file. This overload has
    ''' no MyExtraSpacing parameter and always passes 0.
    ''' </summary>
    Public Sub AppendValues(ByVal MyStringA As Object, ByVal MyAPrecision As Integer, ByRef TheOutputDoc As Reporting2.HeType,
                          Optional ByVal MyStyleV As String = "")
        Dim TempArr(1) As Object
        TempArr(0) = Nothing
        ' CType to _Precision converts the integer without checking it against the enum's members,
        ' so an out-of-range precision reaches FormatValue as it is.
        TempArr(1) = FormatValue(MyStringA, CType(MyAPrecision, _Precision), "")
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, 0)
    End Sub
    ''' <summary>
    ''' From here on, every overload takes values and precisions in pairs and formats each value
    ''' with its own precision. Pair k goes to cell k, so a two-pair call fills cells 1 and 2.
    ''' </summary>
    Public Sub AppendValues(ByVal MyStringA As Object, ByVal MyAPrecision As Integer, ByVal MyStringB As Object,
                          ByVal MyBPrecision As Integer, ByRef TheOutputDoc As Reporting2.HeType, Optional ByVal MyStyleV As String = "", Optional ByVal MyExtraSpacing As Integer = 0)
        Dim TempArr(2) As Object
        TempArr(0) = Nothing
        TempArr(1) = FormatValue(MyStringA, CType(MyAPrecision, _Precision), "")
        ' The second pair, B with MyBPrecision, lands in cell 2 and is never formatted with A's
        ' precision.
        TempArr(2) = FormatValue(MyStringB, CType(MyBPrecision, _Precision), "")
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, MyExtraSpacing)
    End Sub
    ''' <summary>
    ''' Three pairs give three cells; the style and spacing defaults are the same as in every other
    ''' overload.
    ''' </summary>
    Public Sub AppendValues(ByVal MyStringA As Object, ByVal MyAPrecision As Integer, ByVal MyStringB As Object,
                          ByVal MyBPrecision As Integer, ByVal MyStringC As Object, ByVal MyCPrecision As Integer,
                          ByRef TheOutputDoc As Reporting2.HeType, Optional ByVal MyStyleV As String = "", Optional ByVal MyExtraSpacing As Integer = 0)
        ' Upper bound 3 gives slots 0 to 3: one empty slot plus three cells.
        Dim TempArr(3) As Object
        TempArr(0) = Nothing
        TempArr(1) = FormatValue(MyStringA, CType(MyAPrecision, _Precision), "")
        TempArr(2) = FormatValue(MyStringB, CType(MyBPrecision, _Precision), "")
        TempArr(3) = FormatValue(MyStringC, CType(MyCPrecision, _Precision), "")
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, MyExtraSpacing)
    End Sub
    ''' <summary>
    ''' Four pairs fill cells 1 to 4. Formatting runs in argument order, A to D, before WriteRow2 is
    ''' reached, so if FormatValue throws on any value no row is written.
    ''' </summary>
    Public Sub AppendValues(ByVal MyStringA As Object, ByVal MyAPrecision As Integer, ByVal MyStringB As Object,
                          ByVal MyBPrecision As Integer, ByVal MyStringC As Object, ByVal MyCPrecision As Integer,
                          ByVal MyStringD As Object, ByVal MyDPrecision As Integer, ByRef TheOutputDoc As Reporting2.HeType,
                          Optional ByVal MyStyleV As String = "", Optional ByVal MyExtraSpacing As Integer = 0)
        ' Upper bound 4 matches the pair count, so the row has no trailing empty cells.
        Dim TempArr(4) As Object
        TempArr(0) = Nothing
        TempArr(1) = FormatValue(MyStringA, CType(MyAPrecision, _Precision), "")
        TempArr(2) = FormatValue(MyStringB, CType(MyBPrecision, _Precision), "")
        TempArr(3) = FormatValue(MyStringC, CType(MyCPrecision, _Precision), "")
        TempArr(4) = FormatValue(MyStringD, CType(MyDPrecision, _Precision), "")
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, MyExtraSpacing)
    End Sub
    ''' <summary>
    ''' Five pairs fill cells 1 to 5, following the same pattern.
    ''' </summary>
    Public Sub AppendValues(ByVal MyStringA As Object, ByVal MyAPrecision As Integer, ByVal MyStringB As Object,
                          ByVal MyBPrecision As Integer, ByVal MyStringC As Object, ByVal MyCPrecision As Integer,
                          ByVal MyStringD As Object, ByVal MyDPrecision As Integer, ByVal MyStringE As Object,
                          ByVal MyEPrecision As Integer, ByRef TheOutputDoc As Reporting2.HeType, Optional ByVal MyStyleV As String = "",
                          Optional ByVal MyExtraSpacing As Integer = 0)
        ' Slots 0 to 5 are used, and slot 0 stays Nothing.
        Dim TempArr(5) As Object
        TempArr(0) = Nothing
        TempArr(1) = FormatValue(MyStringA, CType(MyAPrecision, _Precision), "")
        TempArr(2) = FormatValue(MyStringB, CType(MyBPrecision, _Precision), "")
        TempArr(3) = FormatValue(MyStringC, CType(MyCPrecision, _Precision), "")
        TempArr(4) = FormatValue(MyStringD, CType(MyDPrecision, _Precision), "")
        TempArr(5) = FormatValue(MyStringE, CType(MyEPrecision, _Precision), "")
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, MyExtraSpacing)
    End Sub
    ''' <summary>
    ''' Six pairs fill cells 1 to 6.
    ''' </summary>
    Public Sub AppendValues(ByVal MyStringA As Object, ByVal MyAPrecision As Integer, ByVal MyStringB As Object,
                          ByVal MyBPrecision As Integer, ByVal MyStringC As Object, ByVal MyCPrecision As Integer,
                          ByVal MyStringD As Object, ByVal MyDPrecision As Integer, ByVal MyStringE As Object,
                          ByVal MyEPrecision As Integer, ByVal MyStringF As Object, ByVal MyFPrecision As Integer,
                          ByRef TheOutputDoc As Reporting2.HeType, Optional ByVal MyStyleV As String = "", Optional ByVal MyExtraSpacing As Integer = 0)
        ' The upper bound of 6 must track the number of pairs; if it were smaller, the assignment
        ' to TempArr(6) would throw IndexOutOfRangeException.
        Dim TempArr(6) As Object
        TempArr(0) = Nothing
        TempArr(1) = FormatValue(MyStringA, CType(MyAPrecision, _Precision), "")
        TempArr(2) = FormatValue(MyStringB, CType(MyBPrecision, _Precision), "")
        TempArr(3) = FormatValue(MyStringC, CType(MyCPrecision, _Precision), "")
        TempArr(4) = FormatValue(MyStringD, CType(MyDPrecision, _Precision), "")
        TempArr(5) = FormatValue(MyStringE, CType(MyEPrecision, _Precision), "")
        TempArr(6) = FormatValue(MyStringF, CType(MyFPrecision, _Precision), "")
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, MyExtraSpacing)
    End Sub
    ''' <summary>
    ''' Seven pairs fill cells 1 to 7.
    ''' </summary>
    Public Sub AppendValues(ByVal MyStringA As Object, ByVal MyAPrecision As Integer, ByVal MyStringB As Object,
                          ByVal MyBPrecision As Integer, ByVal MyStringC As Object, ByVal MyCPrecision As Integer,
                          ByVal MyStringD As Object, ByVal MyDPrecision As Integer, ByVal MyStringE As Object,
                          ByVal MyEPrecision As Integer, ByVal MyStringF As Object, ByVal MyFPrecision As Integer,
                          ByVal MyStringG As Object, ByVal MyGPrecision As Integer, ByRef TheOutputDoc As Reporting2.HeType,
                          Optional ByVal MyStyleV As String = "", Optional ByVal MyExtraSpacing As Integer = 0)
        ' Slots 0 to 7 are declared for seven formatted values.
        Dim TempArr(7) As Object
        TempArr(0) = Nothing
        TempArr(1) = FormatValue(MyStringA, CType(MyAPrecision, _Precision), "")
        TempArr(2) = FormatValue(MyStringB, CType(MyBPrecision, _Precision), "")
        TempArr(3) = FormatValue(MyStringC, CType(MyCPrecision, _Precision), "")
        TempArr(4) = FormatValue(MyStringD, CType(MyDPrecision, _Precision), "")
        TempArr(5) = FormatValue(MyStringE, CType(MyEPrecision, _Precision), "")
        TempArr(6) = FormatValue(MyStringF, CType(MyFPrecision, _Precision), "")
        TempArr(7) = FormatValue(MyStringG, CType(MyGPrecision, _Precision), "")
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, MyExtraSpacing)
    End Sub
    ''' <summary>
    ''' Eight pairs fill cells 1 to 8.
    ''' </summary>
    Public Sub AppendValues(ByVal MyStringA As Object, ByVal MyAPrecision As Integer, ByVal MyStringB As Object,
                          ByVal MyBPrecision As Integer, ByVal MyStringC As Object, ByVal MyCPrecision As Integer,
                          ByVal MyStringD As Object, ByVal MyDPrecision As Integer, ByVal MyStringE As Object,
                          ByVal MyEPrecision As Integer, ByVal MyStringF As Object, ByVal MyFPrecision As Integer,
                          ByVal MyStringG As Object, ByVal MyGPrecision As Integer, ByVal MyStringH As Object,
                          ByVal MyHPrecision As Integer, ByRef TheOutputDoc As Reporting2.HeType, Optional ByVal MyStyleV As String = "",
                          Optional ByVal MyExtraSpacing As Integer = 0)
        ' Upper bound 8 gives one empty slot plus eight cells.
        Dim TempArr(8) As Object
        TempArr(0) = Nothing
        TempArr(1) = FormatValue(MyStringA, CType(MyAPrecision, _Precision), "")
        TempArr(2) = FormatValue(MyStringB, CType(MyBPrecision, _Precision), "")
        TempArr(3) = FormatValue(MyStringC, CType(MyCPrecision, _Precision), "")
        TempArr(4) = FormatValue(MyStringD, CType(MyDPrecision, _Precision), "")
        TempArr(5) = FormatValue(MyStringE, CType(MyEPrecision, _Precision), "")
        TempArr(6) = FormatValue(MyStringF, CType(MyFPrecision, _Precision), "")
        TempArr(7) = FormatValue(MyStringG, CType(MyGPrecision, _Precision), "")
        TempArr(8) = FormatValue(MyStringH, CType(MyHPrecision, _Precision), "")
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, MyExtraSpacing)
    End Sub

    ''' <summary>
    ''' Nine pairs fill cells 1 to 9. With the document as the nineteenth argument, the shape
    ''' differs from the 19-value raw overload, which places the document twentieth.
    ''' </summary>
    Public Sub AppendValues(ByVal MyStringA As Object, ByVal MyAPrecision As Integer, ByVal MyStringB As Object,
                          ByVal MyBPrecision As Integer, ByVal MyStringC As Object, ByVal MyCPrecision As Integer,
                          ByVal MyStringD As Object, ByVal MyDPrecision As Integer, ByVal MyStringE As Object,
                          ByVal MyEPrecision As Integer, ByVal MyStringF As Object, ByVal MyFPrecision As Integer,
                          ByVal MyStringG As Object, ByVal MyGPrecision As Integer, ByVal MyStringH As Object,
                          ByVal MyHPrecision As Integer, ByVal MyStringI As Object, ByVal MyIPrecision As Integer,
                          ByRef TheOutputDoc As Reporting2.HeType, Optional ByVal MyStyleV As String = "", Optional ByVal MyExtraSpacing As Integer = 0)
        ' Slots 0 to 9 are declared for nine formatted values.
        Dim TempArr(9) As Object
        TempArr(0) = Nothing
        TempArr(1) = FormatValue(MyStringA, CType(MyAPrecision, _Precision), "")
        TempArr(2) = FormatValue(MyStringB, CType(MyBPrecision, _Precision), "")
        TempArr(3) = FormatValue(MyStringC, CType(MyCPrecision, _Precision), "")
        TempArr(4) = FormatValue(MyStringD, CType(MyDPrecision, _Precision), "")
        TempArr(5) = FormatValue(MyStringE, CType(MyEPrecision, _Precision), "")
        TempArr(6) = FormatValue(MyStringF, CType(MyFPrecision, _Precision), "")
        TempArr(7) = FormatValue(MyStringG, CType(MyGPrecision, _Precision), "")
        TempArr(8) = FormatValue(MyStringH, CType(MyHPrecision, _Precision), "")
        TempArr(9) = FormatValue(MyStringI, CType(MyIPrecision, _Precision), "")
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, MyExtraSpacing)
    End Sub
    ''' <summary>
    ''' Ten pairs fill cells 1 to 10. The argument types at the precision positions decide between
    ''' this overload and the 20-value raw overload, which has the same positional shape.
    ''' </summary>
    Public Sub AppendValues(ByVal MyStringA As Object, ByVal MyAPrecision As Integer, ByVal MyStringB As Object,
                          ByVal MyBPrecision As Integer, ByVal MyStringC As Object, ByVal MyCPrecision As Integer,
                          ByVal MyStringD As Object, ByVal MyDPrecision As Integer, ByVal MyStringE As Object,
                          ByVal MyEPrecision As Integer, ByVal MyStringF As Object, ByVal MyFPrecision As Integer,
                          ByVal MyStringG As Object, ByVal MyGPrecision As Integer, ByVal MyStringH As Object,
                          ByVal MyHPrecision As Integer, ByVal MyStringI As Object, ByVal MyIPrecision As Integer,
                          ByVal MyStringJ As Object, ByVal MyJPrecision As Integer, ByRef TheOutputDoc As Reporting2.HeType,
                          Optional ByVal MyStyleV As String = "", Optional ByVal MyExtraSpacing As Integer = 0)
        ' Upper bound 10 gives one empty slot plus ten cells.
        Dim TempArr(10) As Object
        TempArr(0) = Nothing
        TempArr(1) = FormatValue(MyStringA, CType(MyAPrecision, _Precision), "")
        TempArr(2) = FormatValue(MyStringB, CType(MyBPrecision, _Precision), "")
        TempArr(3) = FormatValue(MyStringC, CType(MyCPrecision, _Precision), "")
        TempArr(4) = FormatValue(MyStringD, CType(MyDPrecision, _Precision), "")
        TempArr(5) = FormatValue(MyStringE, CType(MyEPrecision, _Precision), "")
        TempArr(6) = FormatValue(MyStringF, CType(MyFPrecision, _Precision), "")
        TempArr(7) = FormatValue(MyStringG, CType(MyGPrecision, _Precision), "")
        TempArr(8) = FormatValue(MyStringH, CType(MyHPrecision, _Precision), "")
        TempArr(9) = FormatValue(MyStringI, CType(MyIPrecision, _Precision), "")
        TempArr(10) = FormatValue(MyStringJ, CType(MyJPrecision, _Precision), "")
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, MyExtraSpacing)
    End Sub
    ''' <summary>
    ''' Eleven pairs fill cells 1 to 11; the shape matches no raw overload, so the choice here never
    ''' depends on argument types.
    ''' </summary>
    Public Sub AppendValues(ByVal MyStringA As Object, ByVal MyAPrecision As Integer, ByVal MyStringB As Object,
                          ByVal MyBPrecision As Integer, ByVal MyStringC As Object, ByVal MyCPrecision As Integer,
                          ByVal MyStringD As Object, ByVal MyDPrecision As Integer, ByVal MyStringE As Object,
                          ByVal MyEPrecision As Integer, ByVal MyStringF As Object, ByVal MyFPrecision As Integer,
                          ByVal MyStringG As Object, ByVal MyGPrecision As Integer, ByVal MyStringH As Object,
                          ByVal MyHPrecision As Integer, ByVal MyStringI As Object, ByVal MyIPrecision As Integer,
                          ByVal MyStringJ As Object, ByVal MyJPrecision As Integer, ByVal MyStringK As Object,
                          ByVal MyKPrecision As Integer, ByRef TheOutputDoc As Reporting2.HeType, Optional ByVal MyStyleV As String = "",
                          Optional ByVal MyExtraSpacing As Integer = 0)
        ' Slots 0 to 11 are declared for eleven formatted values.
        Dim TempArr(11) As Object
        TempArr(0) = Nothing
        TempArr(1) = FormatValue(MyStringA, CType(MyAPrecision, _Precision), "")
        TempArr(2) = FormatValue(MyStringB, CType(MyBPrecision, _Precision), "")
        TempArr(3) = FormatValue(MyStringC, CType(MyCPrecision, _Precision), "")
        TempArr(4) = FormatValue(MyStringD, CType(MyDPrecision, _Precision), "")
        TempArr(5) = FormatValue(MyStringE, CType(MyEPrecision, _Precision), "")
        TempArr(6) = FormatValue(MyStringF, CType(MyFPrecision, _Precision), "")
        TempArr(7) = FormatValue(MyStringG, CType(MyGPrecision, _Precision), "")
        TempArr(8) = FormatValue(MyStringH, CType(MyHPrecision, _Precision), "")
        TempArr(9) = FormatValue(MyStringI, CType(MyIPrecision, _Precision), "")
        TempArr(10) = FormatValue(MyStringJ, CType(MyJPrecision, _Precision), "")
        TempArr(11) = FormatValue(MyStringK, CType(MyKPrecision, _Precision), "")
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, MyExtraSpacing)
    End Sub
    '7/2/07
    Public Sub WriteFormattedValues(ByVal MyStringA As Object, ByVal MyAPrecision As Integer, ByVal MyStringB As Object,
                          ByVal MyBPrecision As Integer, ByVal MyStringC As Object, ByVal MyCPrecision As Integer,
                          ByVal MyStringD As Object, ByVal MyDPrecision As Integer, ByVal MyStringE As Object,
                          ByVal MyEPrecision As Integer, ByVal MyStringF As Object, ByVal MyFPrecision As Integer,
                          ByVal MyStringG As Object, ByVal MyGPrecision As Integer, ByVal MyStringH As Object,
                          ByVal MyHPrecision As Integer, ByVal MyStringI As Object, ByVal MyIPrecision As Integer,
                          ByVal MyStringJ As Object, ByVal MyJPrecision As Integer, ByVal MyStringK As Object,
                          ByVal MyKPrecision As Integer, ByVal MyStringL As Object, ByVal MyLPrecision As Integer,
                          ByRef TheOutputDoc As Reporting2.HeType, Optional ByVal MyStyleV As String = "", Optional ByVal MyExtraSpacing As Integer = 0)
        ' This twelve-pair overload carries the name WriteFormattedValues rather than
        ' AppendValues, so twelve-pair calls must use that name. Its body follows the same
        ' pattern, with cells 1 to 12.
        Dim TempArr(12) As Object
        TempArr(0) = Nothing
        TempArr(1) = FormatValue(MyStringA, CType(MyAPrecision, _Precision), "")
        TempArr(2) = FormatValue(MyStringB, CType(MyBPrecision, _Precision), "")
        TempArr(3) = FormatValue(MyStringC, CType(MyCPrecision, _Precision), "")
        TempArr(4) = FormatValue(MyStringD, CType(MyDPrecision, _Precision), "")
        TempArr(5) = FormatValue(MyStringE, CType(MyEPrecision, _Precision), "")
        TempArr(6) = FormatValue(MyStringF, CType(MyFPrecision, _Precision), "")
        TempArr(7) = FormatValue(MyStringG, CType(MyGPrecision, _Precision), "")
        TempArr(8) = FormatValue(MyStringH, CType(MyHPrecision, _Precision), "")
        TempArr(9) = FormatValue(MyStringI, CType(MyIPrecision, _Precision), "")
        TempArr(10) = FormatValue(MyStringJ, CType(MyJPrecision, _Precision), "")
        TempArr(11) = FormatValue(MyStringK, CType(MyKPrecision, _Precision), "")
        ' L with MyLPrecision fills cell 12, the last index of TempArr.
        TempArr(12) = FormatValue(MyStringL, CType(MyLPrecision, _Precision), "")
        ' As in the other pair overloads, all twelve values are formatted before WriteRow2 is
        ' called, with the caller's style and spacing forwarded unchanged.
        Call WriteRow2(TempArr, TheOutputDoc, MyStyleV, MyExtraSpacing)
    End Sub

End Module
End Namespace
