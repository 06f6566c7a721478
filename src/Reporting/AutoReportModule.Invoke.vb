' Collects a row of column values, passed as separate arguments, into one Object array and hands
' it to AddColumnTitleRow along with the caller's target and the flag True. Each Invoke overload
' fixes one arity, so the caller chooses the column count by how many arguments it passes. The
' array is a local built fresh on every call, so nothing is shared between calls and no call order
' is required. Overload choice rests on argument count first, and on Integer versus Object
' positions where two signatures have the same count.
Namespace Reporting
Partial Module AutoReportModule
    ''' <summary>
    ''' Every overload builds a fresh array and passes it to AddColumnTitleRow with True. They
    ''' differ only in how many columns they accept. The plain overloads take 13 to 23 Object
    ''' values, each placed in order, with target always last.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, _
                                ByVal value13 As Object, ByRef target As Reporting2.HeType)
        ' In VB the bound in Dim is the upper index, not a length. So values(13) holds 14 slots, 0
        ' through 13: one empty leading slot plus one per value.
        Dim values(13) As Object
        ' Slot 0 stays Nothing so that valueN lands at index N. Filling slot 0 instead would shift
        ' every column one place left in the written row.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5 : values(6) = value6 : values(7) = value7 : values(8) = value8 : values(9) = value9 : values(10) = value10 : values(11) = value11 : values(12) = value12 : values(13) = value13
        ' target is declared ByRef. If AddColumnTitleRow also takes it ByRef, a reassignment made
        ' there reaches this method's caller, not just a local copy of the reference.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' With 15 arguments this overload also fits the seven-pair overload below. A call whose 2nd,
    ''' 4th, up to 14th arguments are all Integer binds to that one instead, because Integer is a
    ''' closer match than Object. Cast those arguments to Object to reach this overload.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, _
                                ByVal value13 As Object, ByVal value14 As Object, ByRef target As Reporting2.HeType)
        ' Upper bound 14 gives 15 slots. With value14 at index 14, the array's upper bound equals
        ' the number of values, a relation every overload here keeps.
        Dim values(14) As Object
        ' Each argument is copied into its slot in one left-to-right statement. Replacing a slot
        ' later changes only the array, not the caller's variables that supplied the values.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5 : values(6) = value6 : values(7) = value7 : values(8) = value8 : values(9) = value9 : values(10) = value10 : values(11) = value11 : values(12) = value12 : values(13) = value13 : values(14) = value14
        ' Example: fourteen String values a through n give the array {Nothing, a, ..., n}, with
        ' Length 15 and upper bound 14, before AddColumnTitleRow receives it.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Fifteen values plus target make 16 arguments. That is an even count, while n pairs always
    ''' give 2n+1 arguments, so no paired overload competes with this one.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, _
                                ByVal value13 As Object, ByVal value14 As Object, ByVal value15 As Object, ByRef target As Reporting2.HeType)
        ' Upper bound 15 gives 16 slots, indexes 0 through 15, so value15 is the last element.
        Dim values(15) As Object
        ' The order of assignments matches the parameter order, so the value in column position k
        ' of the call ends up at index k.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5 : values(6) = value6 : values(7) = value7 : values(8) = value8 : values(9) = value9 : values(10) = value10 : values(11) = value11 : values(12) = value12 : values(13) = value13 : values(14) = value14 : values(15) = value15
        ' The same flag True is passed from every overload, so column count is the only thing that
        ' differs between these calls.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' With 17 arguments this overload overlaps the eight-pair overload below in the same way.
    ''' Integer arguments at every even position up to the 16th send the call there rather than
    ''' here.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, _
                                ByVal value13 As Object, ByVal value14 As Object, ByVal value15 As Object, ByVal value16 As Object, ByRef target As Reporting2.HeType)
        ' Sixteen values give upper bound 16 and 17 slots. The whole call has 17 arguments, the
        ' count it shares with the eight-pair overload.
        Dim values(16) As Object
        ' When this overload is chosen, even-position arguments such as value2 and value16 are
        ' stored as Object just like the odd ones, with no Integer conversion.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5 : values(6) = value6 : values(7) = value7 : values(8) = value8 : values(9) = value9 : values(10) = value10 : values(11) = value11 : values(12) = value12 : values(13) = value13 : values(14) = value14 : values(15) = value15 : values(16) = value16
        ' Forwarding target from its ByRef parameter keeps the caller's variable, not a copy, as
        ' the argument AddColumnTitleRow is handed.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Seventeen values plus target make 18 arguments, an even count, so this overload has no
    ''' paired counterpart and binds by count alone.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, _
                                ByVal value13 As Object, ByVal value14 As Object, ByVal value15 As Object, ByVal value16 As Object, ByVal value17 As Object, ByRef target As Reporting2.HeType)
        ' Upper bound 17 gives 18 slots: index 0 for the empty lead and 1 through 17 for the
        ' values.
        Dim values(17) As Object
        ' Example: passing the numbers 1 to 17 as the values gives an array whose element at index
        ' k is k for k from 1 to 17, with Nothing at index 0.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5 : values(6) = value6 : values(7) = value7 : values(8) = value8 : values(9) = value9 : values(10) = value10 : values(11) = value11 : values(12) = value12 : values(13) = value13 : values(14) = value14 : values(15) = value15 : values(16) = value16 : values(17) = value17
        ' The array passed here has Length 18 and upper bound 17.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Eighteen values plus target make 19 arguments. No paired overload reaches that count,
    ''' because the paired family stops at eight pairs, which is 17 arguments.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, _
                                ByVal value13 As Object, ByVal value14 As Object, ByVal value15 As Object, ByVal value16 As Object, ByVal value17 As Object, ByVal value18 As Object, ByRef target As Reporting2.HeType)
        ' Upper bound 18 gives 19 slots, one more than the number of values.
        Dim values(18) As Object
        ' value18, the last value, lands at index 18, the final slot.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5 : values(6) = value6 : values(7) = value7 : values(8) = value8 : values(9) = value9 : values(10) = value10 : values(11) = value11 : values(12) = value12 : values(13) = value13 : values(14) = value14 : values(15) = value15 : values(16) = value16 : values(17) = value17 : values(18) = value18
        ' The array built here is local to this call. A new one is made each time, so successive
        ' calls never see each other's values.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Nineteen values plus target make 20 arguments, and only this overload accepts that count.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, _
                                ByVal value13 As Object, ByVal value14 As Object, ByVal value15 As Object, ByVal value16 As Object, ByVal value17 As Object, ByVal value18 As Object, ByVal value19 As Object, ByRef target As Reporting2.HeType)
        ' Upper bound 19 gives 20 slots, indexes 0 through 19.
        Dim values(19) As Object
        ' Example: values "A" through "S" give index 1 = "A" and index 19 = "S", with index 0 left
        ' Nothing.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5 : values(6) = value6 : values(7) = value7 : values(8) = value8 : values(9) = value9 : values(10) = value10 : values(11) = value11 : values(12) = value12 : values(13) = value13 : values(14) = value14 : values(15) = value15 : values(16) = value16 : values(17) = value17 : values(18) = value18 : values(19) = value19
        ' AddColumnTitleRow receives an array of Length 20 here.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Twenty values plus target make 21 arguments, matched by this overload alone.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, _
                                ByVal value13 As Object, ByVal value14 As Object, ByVal value15 As Object, ByVal value16 As Object, ByVal value17 As Object, ByVal value18 As Object, ByVal value19 As Object, ByVal value20 As Object, ByRef target As Reporting2.HeType)
        ' Upper bound 20 gives 21 slots. The count of values is always the array length minus one.
        Dim values(20) As Object
        ' The slots filled are 1 through 20, one per parameter in declaration order.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5 : values(6) = value6 : values(7) = value7 : values(8) = value8 : values(9) = value9 : values(10) = value10 : values(11) = value11 : values(12) = value12 : values(13) = value13 : values(14) = value14 : values(15) = value15 : values(16) = value16 : values(17) = value17 : values(18) = value18 : values(19) = value19 : values(20) = value20
        ' The array handed over has upper bound 20, matching the twenty values supplied.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Twenty-one values plus target make 22 arguments, with no other overload of that count.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, _
                                ByVal value13 As Object, ByVal value14 As Object, ByVal value15 As Object, ByVal value16 As Object, ByVal value17 As Object, ByVal value18 As Object, ByVal value19 As Object, ByVal value20 As Object, ByVal value21 As Object, ByRef target As Reporting2.HeType)
        ' Upper bound 21 gives 22 slots.
        Dim values(21) As Object
        ' value21 lands at index 21, the last slot.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5 : values(6) = value6 : values(7) = value7 : values(8) = value8 : values(9) = value9 : values(10) = value10 : values(11) = value11 : values(12) = value12 : values(13) = value13 : values(14) = value14 : values(15) = value15 : values(16) = value16 : values(17) = value17 : values(18) = value18 : values(19) = value19 : values(20) = value20 : values(21) = value21
        ' The array passed on has Length 22, one leading empty slot plus 21 values.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Twenty-two values plus target make 23 arguments, matched by this overload alone.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, _
                                ByVal value13 As Object, ByVal value14 As Object, ByVal value15 As Object, ByVal value16 As Object, ByVal value17 As Object, ByVal value18 As Object, ByVal value19 As Object, ByVal value20 As Object, ByVal value21 As Object, ByVal value22 As Object, ByRef target As Reporting2.HeType)
        ' Upper bound 22 gives 23 slots, indexes 0 through 22.
        Dim values(22) As Object
        ' Example: with value1 = "Id" and value22 = "Total", index 1 holds "Id" and index 22 holds
        ' "Total".
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5 : values(6) = value6 : values(7) = value7 : values(8) = value8 : values(9) = value9 : values(10) = value10 : values(11) = value11 : values(12) = value12 : values(13) = value13 : values(14) = value14 : values(15) = value15 : values(16) = value16 : values(17) = value17 : values(18) = value18 : values(19) = value19 : values(20) = value20 : values(21) = value21 : values(22) = value22
        ' The array handed over has upper bound 22.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Twenty-three values plus target make 24 arguments, the largest call this module accepts. A
    ''' row with more columns has no Invoke overload here.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, _
                                ByVal value13 As Object, ByVal value14 As Object, ByVal value15 As Object, ByVal value16 As Object, ByVal value17 As Object, ByVal value18 As Object, ByVal value19 As Object, ByVal value20 As Object, ByVal value21 As Object, ByVal value22 As Object, ByVal value23 As Object, ByRef target As Reporting2.HeType)
        ' Upper bound 23 gives 24 slots, the largest array any overload builds.
        Dim values(23) As Object
        ' The slots filled are 1 through 23, in parameter order, after the empty slot 0.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5 : values(6) = value6 : values(7) = value7 : values(8) = value8 : values(9) = value9 : values(10) = value10 : values(11) = value11 : values(12) = value12 : values(13) = value13 : values(14) = value14 : values(15) = value15 : values(16) = value16 : values(17) = value17 : values(18) = value18 : values(19) = value19 : values(20) = value20 : values(21) = value21 : values(22) = value22 : values(23) = value23
        ' The array passed here has Length 24 and upper bound 23.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Paired overloads take 1 to 8 value/option pairs. Each value goes into the array at its pair
    ''' number, so value3 sits at index 3, exactly as in the plain overloads. The Integer between
    ''' pairs does not shift that position.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal option1 As Integer, ByRef target As Reporting2.HeType)
        ' For one value the array has two slots: index 0 left empty and index 1 for value1.
        Dim values(1) As Object
        ' Example: Invoke("Name", 5, t) builds {Nothing, "Name"}. The Integer 5 is not stored in
        ' the array.
        values(0) = Nothing : values(1) = value1
        ' This is the only overload taking three arguments, so a one-column call always resolves
        ' here. The array handed over has Length 2.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Two pairs plus target make 5 arguments, a count no plain overload shares, since those start
    ''' at 14 arguments.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal option1 As Integer, ByVal value2 As Object, ByVal option2 As Integer, ByRef target As Reporting2.HeType)
        ' Upper bound 2 gives 3 slots: the empty lead, then one per pair.
        Dim values(2) As Object
        ' value2 is the third argument of the call but sits at index 2, because the value's pair
        ' number, not its argument position, picks the slot.
        values(0) = Nothing : values(1) = value1 : values(2) = value2
        ' The array passed here has Length 3 for a two-column row.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Three pairs plus target make 7 arguments, unique to this overload.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal option1 As Integer, ByVal value2 As Object, ByVal option2 As Integer, ByVal value3 As Object, ByVal option3 As Integer, ByRef target As Reporting2.HeType)
        ' Upper bound 3 gives 4 slots.
        Dim values(3) As Object
        ' value3, the fifth argument of the call, goes to index 3.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3
        ' The array has upper bound 3, so the value count is read the same way as in the plain
        ' overloads.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Four pairs plus target make 9 arguments, unique to this overload.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal option1 As Integer, ByVal value2 As Object, ByVal option2 As Integer, ByVal value3 As Object, ByVal option3 As Integer, ByVal value4 As Object, ByVal option4 As Integer, ByRef target As Reporting2.HeType)
        ' Upper bound 4 gives 5 slots, indexes 0 through 4.
        Dim values(4) As Object
        ' Example: Invoke("A", 1, "B", 2, "C", 3, "D", 4, t) builds {Nothing, "A", "B", "C", "D"}.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4
        ' The array passed on has Length 5 for four columns.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Five pairs plus target make 11 arguments, unique to this overload.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal option1 As Integer, ByVal value2 As Object, ByVal option2 As Integer, ByVal value3 As Object, ByVal option3 As Integer, ByVal value4 As Object, ByVal option4 As Integer, ByVal value5 As Object, ByVal option5 As Integer, ByRef target As Reporting2.HeType)
        ' Upper bound 5 gives 6 slots.
        Dim values(5) As Object
        ' value5, the ninth argument of the call, lands at index 5.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5
        ' The array has upper bound 5, one slot per pair after the empty lead.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Six pairs plus target make 13 arguments. The plain family starts at 14 arguments, so there
    ''' is no overlap here.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal option1 As Integer, ByVal value2 As Object, ByVal option2 As Integer, ByVal value3 As Object, ByVal option3 As Integer, ByVal value4 As Object, ByVal option4 As Integer, ByVal value5 As Object, ByVal option5 As Integer, ByVal value6 As Object, ByVal option6 As Integer, ByRef target As Reporting2.HeType)
        ' Upper bound 6 gives 7 slots.
        Dim values(6) As Object
        ' Only the six values are stored, at indexes 1 through 6, in pair order.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5 : values(6) = value6
        ' The array passed here has Length 7.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' This signature has the same argument count as the 14-value overload above. It wins whenever
    ''' the caller's option arguments are Integer. Keeping the value/option order strictly
    ''' alternating is what keeps the two signatures distinct.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal option1 As Integer, ByVal value2 As Object, ByVal option2 As Integer, ByVal value3 As Object, ByVal option3 As Integer, ByVal value4 As Object, ByVal option4 As Integer, ByVal value5 As Object, ByVal option5 As Integer, ByVal value6 As Object, ByVal option6 As Integer, _
                                ByVal value7 As Object, ByVal option7 As Integer, ByRef target As Reporting2.HeType)
        ' Seven pairs give upper bound 7 and 8 slots, about half the size of the array the plain
        ' overload builds for the same 15 arguments.
        Dim values(7) As Object
        ' value7, the thirteenth argument of the call, goes to index 7.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5 : values(6) = value6 : values(7) = value7
        ' Because this overload and the 14-value one pass arrays of different lengths, which
        ' overload binds decides how many columns AddColumnTitleRow receives.
        AddColumnTitleRow(values, target, True)
    End Sub
    ''' <summary>
    ''' Same argument count as the 16-value overload above. The alternating Integer positions decide
    ''' which of the two a call binds to.
    ''' </summary>
    Public Sub Invoke(ByVal value1 As Object, ByVal option1 As Integer, ByVal value2 As Object, ByVal option2 As Integer, ByVal value3 As Object, ByVal option3 As Integer, ByVal value4 As Object, ByVal option4 As Integer, ByVal value5 As Object, ByVal option5 As Integer, ByVal value6 As Object, ByVal option6 As Integer, _
                                ByVal value7 As Object, ByVal option7 As Integer, ByVal value8 As Object, ByVal option8 As Integer, ByRef target As Reporting2.HeType)
        ' Eight pairs give upper bound 8 and 9 slots. This is the largest paired form, so a row of
        ' nine or more columns needs a plain overload.
        Dim values(8) As Object
        ' value8, the fifteenth argument of the call, lands at index 8, the last slot.
        values(0) = Nothing : values(1) = value1 : values(2) = value2 : values(3) = value3 : values(4) = value4 : values(5) = value5 : values(6) = value6 : values(7) = value7 : values(8) = value8
        ' The array passed here has Length 9. The same 17 arguments bound to the 16-value overload
        ' would instead send an array of Length 17.
        AddColumnTitleRow(values, target, True)
    End Sub
End Module
End Namespace
