' Builds a column title row for a report by gathering nine to twenty-two title arguments into one
' array and passing it to AddColumnTitleRow, together with the caller's HeType value and a fixed
' True flag. The overloads differ only in how many title/span pairs they take, so Visual Basic
' picks one by argument count: n pairs plus heType gives 2n + 1 arguments, from 19 up to 45. Each
' call builds a new array with Nothing in its first slot, so title k sits at index k and the array
' length is n + 1. The Imports alias lets HeType name Reporting2.HeType. The overloads shown keep
' no state of their own between calls.
Imports HeType = Reporting2.HeType

Namespace Reporting
Partial Module AutoReportModule

    ''' <summary>
    ''' Nine-pair form, chosen by a 19-argument call. Each pair is written title first, then span,
    ''' and heType must come last. Titles are typed Object and are not checked here, so Nothing or
    ''' any value passes straight through.
    ''' </summary>
    Public Sub InvokeWithArguments(title1 As Object, span1 As Integer, title2 As Object, span2 As Integer, title3 As Object, span3 As Integer, title4 As Object, span4 As Integer, title5 As Object, span5 As Integer, title6 As Object, span6 As Integer, title7 As Object, span7 As Integer, title8 As Object, span8 As Integer, title9 As Object, span9 As Integer, ByRef heType As HeType)
        ' Slot 0 stays Nothing, so title1 lands at index 1 and title9 at index 9. That gives a
        ' 10-element array with upper bound 9.
        AddColumnTitleRow(New Object() {Nothing, title1, title2, title3, title4, title5, title6, title7, title8, title9}, heType, True)
    End Sub

    ''' <summary>
    ''' Ten-pair form with 21 arguments. It matches the nine-pair overload except that title10 and
    ''' span10 come just before heType.
    ''' </summary>
    Public Sub InvokeWithArguments(title1 As Object, span1 As Integer, title2 As Object, span2 As Integer, title3 As Object, span3 As Integer, title4 As Object, span4 As Integer, title5 As Object, span5 As Integer, title6 As Object, span6 As Integer, title7 As Object, span7 As Integer, title8 As Object, span8 As Integer, title9 As Object, span9 As Integer, title10 As Object, span10 As Integer, ByRef heType As HeType)
        ' The 11-element array runs from Nothing through title10, so title10 is the last element,
        ' at index 10.
        AddColumnTitleRow(New Object() {Nothing, title1, title2, title3, title4, title5, title6, title7, title8, title9, title10}, heType, True)
    End Sub

    ''' <summary>
    ''' Eleven-pair form with 23 arguments. The True flag passed below is the same constant in every
    ''' overload, so callers cannot change it through these entry points.
    ''' </summary>
    Public Sub InvokeWithArguments(title1 As Object, span1 As Integer, title2 As Object, span2 As Integer, title3 As Object, span3 As Integer, title4 As Object, span4 As Integer, title5 As Object, span5 As Integer, title6 As Object, span6 As Integer, title7 As Object, span7 As Integer, title8 As Object, span8 As Integer, title9 As Object, span9 As Integer, title10 As Object, span10 As Integer, title11 As Object, span11 As Integer, ByRef heType As HeType)
        ' The array has 12 elements, and its upper bound of 11 equals the number of titles
        ' supplied.
        AddColumnTitleRow(New Object() {Nothing, title1, title2, title3, title4, title5, title6, title7, title8, title9, title10, title11}, heType, True)
    End Sub

    ''' <summary>
    ''' Twelve-pair form with 25 arguments. heType is received ByRef and handed on unchanged, as in
    ''' the other overloads.
    ''' </summary>
    Public Sub InvokeWithArguments(title1 As Object, span1 As Integer, title2 As Object, span2 As Integer, title3 As Object, span3 As Integer, title4 As Object, span4 As Integer, title5 As Object, span5 As Integer, title6 As Object, span6 As Integer, title7 As Object, span7 As Integer, title8 As Object, span8 As Integer, title9 As Object, span9 As Integer, title10 As Object, span10 As Integer, title11 As Object, span11 As Integer, title12 As Object, span12 As Integer, ByRef heType As HeType)
        ' 13 elements: Nothing, then title1 through title12 in declaration order.
        AddColumnTitleRow(New Object() {Nothing, title1, title2, title3, title4, title5, title6, title7, title8, title9, title10, title11, title12}, heType, True)
    End Sub

    ''' <summary>
    ''' Thirteen-pair form with 27 arguments.
    ''' </summary>
    Public Sub InvokeWithArguments(title1 As Object, span1 As Integer, title2 As Object, span2 As Integer, title3 As Object, span3 As Integer, title4 As Object, span4 As Integer, title5 As Object, span5 As Integer, title6 As Object, span6 As Integer, title7 As Object, span7 As Integer, title8 As Object, span8 As Integer, title9 As Object, span9 As Integer, title10 As Object, span10 As Integer, title11 As Object, span11 As Integer, title12 As Object, span12 As Integer, title13 As Object, span13 As Integer, ByRef heType As HeType)
        ' The 14-element array holds title13 at index 13.
        AddColumnTitleRow(New Object() {Nothing, title1, title2, title3, title4, title5, title6, title7, title8, title9, title10, title11, title12, title13}, heType, True)
    End Sub

    ''' <summary>
    ''' Fourteen-pair form with 29 arguments. Title order in the array follows parameter order, so
    ''' swapping two titles in a call swaps their columns in the array.
    ''' </summary>
    Public Sub InvokeWithArguments(title1 As Object, span1 As Integer, title2 As Object, span2 As Integer, title3 As Object, span3 As Integer, title4 As Object, span4 As Integer, title5 As Object, span5 As Integer, title6 As Object, span6 As Integer, title7 As Object, span7 As Integer, title8 As Object, span8 As Integer, title9 As Object, span9 As Integer, title10 As Object, span10 As Integer, title11 As Object, span11 As Integer, title12 As Object, span12 As Integer, title13 As Object, span13 As Integer, title14 As Object, span14 As Integer, ByRef heType As HeType)
        ' 15 elements. Index 0 is Nothing, and indices 1 to 14 hold title1 to title14.
        AddColumnTitleRow(New Object() {Nothing, title1, title2, title3, title4, title5, title6, title7, title8, title9, title10, title11, title12, title13, title14}, heType, True)
    End Sub

    ''' <summary>
    ''' Fifteen-pair form with 31 arguments.
    ''' </summary>
    Public Sub InvokeWithArguments(title1 As Object, span1 As Integer, title2 As Object, span2 As Integer, title3 As Object, span3 As Integer, title4 As Object, span4 As Integer, title5 As Object, span5 As Integer, title6 As Object, span6 As Integer, title7 As Object, span7 As Integer, title8 As Object, span8 As Integer, title9 As Object, span9 As Integer, title10 As Object, span10 As Integer, title11 As Object, span11 As Integer, title12 As Object, span12 As Integer, title13 As Object, span13 As Integer, title14 As Object, span14 As Integer, title15 As Object, span15 As Integer, ByRef heType As HeType)
        ' The 16-element array ends with title15 at upper bound 15.
        AddColumnTitleRow(New Object() {Nothing, title1, title2, title3, title4, title5, title6, title7, title8, title9, title10, title11, title12, title13, title14, title15}, heType, True)
    End Sub

    ''' <summary>
    ''' Sixteen-pair form with 33 arguments.
    ''' </summary>
    Public Sub InvokeWithArguments(title1 As Object, span1 As Integer, title2 As Object, span2 As Integer, title3 As Object, span3 As Integer, title4 As Object, span4 As Integer, title5 As Object, span5 As Integer, title6 As Object, span6 As Integer, title7 As Object, span7 As Integer, title8 As Object, span8 As Integer, title9 As Object, span9 As Integer, title10 As Object, span10 As Integer, title11 As Object, span11 As Integer, title12 As Object, span12 As Integer, title13 As Object, span13 As Integer, title14 As Object, span14 As Integer, title15 As Object, span15 As Integer, title16 As Object, span16 As Integer, ByRef heType As HeType)
        ' 17 elements, with title16 at index 16, following the n + 1 length rule.
        AddColumnTitleRow(New Object() {Nothing, title1, title2, title3, title4, title5, title6, title7, title8, title9, title10, title11, title12, title13, title14, title15, title16}, heType, True)
    End Sub

    ''' <summary>
    ''' Seventeen-pair form with 35 arguments.
    ''' </summary>
    Public Sub InvokeWithArguments(title1 As Object, span1 As Integer, title2 As Object, span2 As Integer, title3 As Object, span3 As Integer, title4 As Object, span4 As Integer, title5 As Object, span5 As Integer, title6 As Object, span6 As Integer, title7 As Object, span7 As Integer, title8 As Object, span8 As Integer, title9 As Object, span9 As Integer, title10 As Object, span10 As Integer, title11 As Object, span11 As Integer, title12 As Object, span12 As Integer, title13 As Object, span13 As Integer, title14 As Object, span14 As Integer, title15 As Object, span15 As Integer, title16 As Object, span16 As Integer, title17 As Object, span17 As Integer, ByRef heType As HeType)
        ' 18 elements: the leading Nothing plus seventeen titles.
        AddColumnTitleRow(New Object() {Nothing, title1, title2, title3, title4, title5, title6, title7, title8, title9, title10, title11, title12, title13, title14, title15, title16, title17}, heType, True)
    End Sub

    ''' <summary>
    ''' Eighteen-pair form with 37 arguments.
    ''' </summary>
    Public Sub InvokeWithArguments(title1 As Object, span1 As Integer, title2 As Object, span2 As Integer, title3 As Object, span3 As Integer, title4 As Object, span4 As Integer, title5 As Object, span5 As Integer, title6 As Object, span6 As Integer, title7 As Object, span7 As Integer, title8 As Object, span8 As Integer, title9 As Object, span9 As Integer, title10 As Object, span10 As Integer, title11 As Object, span11 As Integer, title12 As Object, span12 As Integer, title13 As Object, span13 As Integer, title14 As Object, span14 As Integer, title15 As Object, span15 As Integer, title16 As Object, span16 As Integer, title17 As Object, span17 As Integer, title18 As Object, span18 As Integer, ByRef heType As HeType)
        ' The 19-element array places title18 at index 18.
        AddColumnTitleRow(New Object() {Nothing, title1, title2, title3, title4, title5, title6, title7, title8, title9, title10, title11, title12, title13, title14, title15, title16, title17, title18}, heType, True)
    End Sub

    ''' <summary>
    ''' Nineteen-pair form with 39 arguments.
    ''' </summary>
    Public Sub InvokeWithArguments(title1 As Object, span1 As Integer, title2 As Object, span2 As Integer, title3 As Object, span3 As Integer, title4 As Object, span4 As Integer, title5 As Object, span5 As Integer, title6 As Object, span6 As Integer, title7 As Object, span7 As Integer, title8 As Object, span8 As Integer, title9 As Object, span9 As Integer, title10 As Object, span10 As Integer, title11 As Object, span11 As Integer, title12 As Object, span12 As Integer, title13 As Object, span13 As Integer, title14 As Object, span14 As Integer, title15 As Object, span15 As Integer, title16 As Object, span16 As Integer, title17 As Object, span17 As Integer, title18 As Object, span18 As Integer, title19 As Object, span19 As Integer, ByRef heType As HeType)
        ' 20 elements, with upper bound 19 at title19.
        AddColumnTitleRow(New Object() {Nothing, title1, title2, title3, title4, title5, title6, title7, title8, title9, title10, title11, title12, title13, title14, title15, title16, title17, title18, title19}, heType, True)
    End Sub

    ''' <summary>
    ''' Twenty-pair form with 41 arguments.
    ''' </summary>
    Public Sub InvokeWithArguments(title1 As Object, span1 As Integer, title2 As Object, span2 As Integer, title3 As Object, span3 As Integer, title4 As Object, span4 As Integer, title5 As Object, span5 As Integer, title6 As Object, span6 As Integer, title7 As Object, span7 As Integer, title8 As Object, span8 As Integer, title9 As Object, span9 As Integer, title10 As Object, span10 As Integer, title11 As Object, span11 As Integer, title12 As Object, span12 As Integer, title13 As Object, span13 As Integer, title14 As Object, span14 As Integer, title15 As Object, span15 As Integer, title16 As Object, span16 As Integer, title17 As Object, span17 As Integer, title18 As Object, span18 As Integer, title19 As Object, span19 As Integer, title20 As Object, span20 As Integer, ByRef heType As HeType)
        ' The 21-element array runs from Nothing at index 0 to title20 at index 20.
        AddColumnTitleRow(New Object() {Nothing, title1, title2, title3, title4, title5, title6, title7, title8, title9, title10, title11, title12, title13, title14, title15, title16, title17, title18, title19, title20}, heType, True)
    End Sub

    ''' <summary>
    ''' Twenty-one-pair form with 43 arguments.
    ''' </summary>
    Public Sub InvokeWithArguments(title1 As Object, span1 As Integer, title2 As Object, span2 As Integer, title3 As Object, span3 As Integer, title4 As Object, span4 As Integer, title5 As Object, span5 As Integer, title6 As Object, span6 As Integer, title7 As Object, span7 As Integer, title8 As Object, span8 As Integer, title9 As Object, span9 As Integer, title10 As Object, span10 As Integer, title11 As Object, span11 As Integer, title12 As Object, span12 As Integer, title13 As Object, span13 As Integer, title14 As Object, span14 As Integer, title15 As Object, span15 As Integer, title16 As Object, span16 As Integer, title17 As Object, span17 As Integer, title18 As Object, span18 As Integer, title19 As Object, span19 As Integer, title20 As Object, span20 As Integer, title21 As Object, span21 As Integer, ByRef heType As HeType)
        ' 22 elements, with title21 at index 21.
        AddColumnTitleRow(New Object() {Nothing, title1, title2, title3, title4, title5, title6, title7, title8, title9, title10, title11, title12, title13, title14, title15, title16, title17, title18, title19, title20, title21}, heType, True)
    End Sub

    ''' <summary>
    ''' Twenty-two-pair form, the largest here, chosen by a 45-argument call. A call with more pairs
    ''' matches none of the overloads shown in this module part.
    ''' </summary>
    Public Sub InvokeWithArguments(title1 As Object, span1 As Integer, title2 As Object, span2 As Integer, title3 As Object, span3 As Integer, title4 As Object, span4 As Integer, title5 As Object, span5 As Integer, title6 As Object, span6 As Integer, title7 As Object, span7 As Integer, title8 As Object, span8 As Integer, title9 As Object, span9 As Integer, title10 As Object, span10 As Integer, title11 As Object, span11 As Integer, title12 As Object, span12 As Integer, title13 As Object, span13 As Integer, title14 As Object, span14 As Integer, title15 As Object, span15 As Integer, title16 As Object, span16 As Integer, title17 As Object, span17 As Integer, title18 As Object, span18 As Integer, title19 As Object, span19 As Integer, title20 As Object, span20 As Integer, title21 As Object, span21 As Integer, title22 As Object, span22 As Integer, ByRef heType As HeType)
        ' The 23-element array is the longest any overload here builds: Nothing at index 0, then
        ' title1 through title22 at indices 1 to 22.
        AddColumnTitleRow(New Object() {Nothing, title1, title2, title3, title4, title5, title6, title7, title8, title9, title10, title11, title12, title13, title14, title15, title16, title17, title18, title19, title20, title21, title22}, heType, True)
    End Sub

End Module
End Namespace
