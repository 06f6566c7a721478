' Parses the short specification strings typed for reports: lists of row numbers or row names,
' ranges with a separator, page pairs, factor loops with labels, interval counts and two-word
' titles. It also builds compact labels from element numbers. List separators are first turned
' into Values.PrimaryText and then the text is split, so most routines share that normalization.
' Row names are looked up in GlobalSettings.RowNames, and GlobalSettings.FirstRowIndex serves as
' the upper bound for row numbers. BuildFactors calls ParseFactorSpec once per list element, and
' ParseSingleIndex wraps ParseIndexList. Output arrays are filled from index 1; element 0 is not
' used. Parse failures either raise error 33000 with Err.Description already set, or return c_Err
' when the caller allows element errors.
Namespace Reporting
''' <summary>
''' All routines here are shared module members. The only state kept between calls is the Static
''' flag in EnsureInitialized; everything else lives in the globals and in the ByRef arguments.
''' </summary>
Module SpecParser
    ''' <summary>
    ''' Reads one element of a factor list. The element is a start value, an optional end value and
    ''' up to two delimited sections, each lying between a first marker (37525) and a later second
    ''' marker (37224). The first non-empty section becomes the variable name. If that name holds
    ''' Values.SecondaryText, its second part chooses a step code from 0 to 5. BuildFactors passes
    ''' its own element and step counts in as vn_ExecuteFlag and vn_CatNum, and it reads vn_LoopStep
    ''' back as the factor type.
    ''' </summary>
    Public Sub ParseFactorSpec(ByRef c_LoopSpec As String, ByRef v_LoopLen As Integer, ByRef vn_MaxLoop As Integer, ByRef c_LoopVarName As String, ByRef vn_LoopStep As Integer, ByRef vn_ExecuteFlag As Integer, ByRef vn_CatNum As Integer)
        '  parse the loop statement to get the loop information
        'parameters:
        ' cLoopSpec = the specification of the loop; should be of the form:
        '             X=n1,n2[,N,STEP,Var]
        ' vLoopLen  = first value of the loop
        ' vMaxLoop  = last value of the loop
        'cLoopVarName = name of the loop variable
        Dim ca() As String
        Dim cs As String
        Dim cP2 As String
        Dim vT1 As Integer
        Dim cT As String
        Dim cNewT As String
        Dim vLast As Integer
        Dim vL1 As Integer
        Dim vL2 As Integer
        Dim cSignMsg As String


        ' The default label depends only on the sign of vn_ExecuteFlag: -1, 0, or any other value.
        ' The label is stored in c_LoopVarName straight away, so an early exit still returns a
        ' name.
        Select Case vn_ExecuteFlag
            Case -1 : cSignMsg = StringTable.ReadString(1273645)
            Case 0 : cSignMsg = StringTable.ReadString(1436452)
            Case Else : cSignMsg = StringTable.ReadString(1273616)
        End Select
        c_LoopVarName = cSignMsg

        cs = ""
        cP2 = ""

        ' When the spec is empty, the routine exits here with v_LoopLen at 0 and the default label
        ' as the name. vn_MaxLoop and vn_LoopStep keep whatever values the caller passed in.
        v_LoopLen = 0
        v_LoopLen = 0
        cT = Trim(c_LoopSpec)
        If Len(c_LoopSpec) < 1 Then Exit Sub

        ReDim ca(1)

        ' A section is taken only when the first marker is not the first character and the second
        ' marker comes after it. InStr finds the first occurrence of each marker, so a second
        ' marker standing before the first one blocks this pass.
        vL1 = InStr(cT, StringTable.ReadString(37525))
        If vL1 > 1 Then
            vL2 = InStr(cT, StringTable.ReadString(37224))
            If vL2 > 0 Then
                If vL1 < vL2 Then
                    ' Mid keeps both markers, and the calls that follow strip them from the copy.
                    ' For example, with the first marker at 3 and the second at 5 in a 6-character
                    ' spec, cs gets characters 3 to 5. The rest, cNewT, is Left 2 joined to Right
                    ' 1.
                    cs = Mid(cT, vL1, vL2 - vL1 + 1)

                    ListSamples.RemoveAllOccurrences(cs, StringTable.ReadString(37525))
                    ListSamples.RemoveAllOccurrences(cs, StringTable.ReadString(37224))

                    ' The section is cut out of cT, so later passes and the number split never see
                    ' the name text. Only text after the second marker is appended, which is why
                    ' the test against vLast is made first.
                    cNewT = Left(cT, vL1 - 1)
                    vLast = Len(cT)
                    If vLast > vL2 Then
                        cNewT = cNewT & Right(cT, vLast - vL2)
                    End If
                    cT = cNewT
                End If
            End If
        End If

        ' This second pass repeats the first on what is left of cT. Because the first section is
        ' already gone, InStr now finds the next pair of markers, and its content goes to cP2.
        vL1 = InStr(cT, StringTable.ReadString(37525))
        If vL1 > 1 Then
            vL2 = InStr(cT, StringTable.ReadString(37224))
            If vL2 > 0 Then
                If vL1 < vL2 Then
                    cP2 = Mid(cT, vL1, vL2 - vL1 + 1)

                    ListSamples.RemoveAllOccurrences(cP2, StringTable.ReadString(37525))
                    ListSamples.RemoveAllOccurrences(cP2, StringTable.ReadString(37224))

                    cNewT = Left(cT, vL1 - 1)
                    vLast = Len(cT)
                    If vLast > vL2 Then
                        cNewT = cNewT & Right(cT, vLast - vL2)
                    End If
                    cT = cNewT
                End If
            End If
        End If

        '  now break up and analyze the string
        vT1 = SeriesModule.SplitByAnyChar(cT, StringTable.ReadString(493439), ca)
        ' Splitting on the range characters (493439) gives the number of values. One part is a
        ' single-value loop, two parts are a start and an end, and any other count gives 0 and 0.
        ' BuildFactors then skips such an element.
        Select Case vT1
            Case 1
                If IsNumeric(ca(1)) Then
                    v_LoopLen = CInt(SpecialFunctions.ParseDouble(ca(1)))
                Else
                    ' For a non-numeric value, FindIndexOf searches RowNames for the upper-cased
                    ' name, starting from FirstRowIndex. The position it returns is raised by one
                    ' to give a row number. A lookup result of -1 becomes 0 here, and BuildFactors
                    ' drops elements whose start is 0.
                    v_LoopLen = GlobalSettings.FirstRowIndex
                    SeriesModule.FindIndexOf(GlobalSettings.RowNames, v_LoopLen, UCase(ca(1)))
                    v_LoopLen = v_LoopLen + 1
                End If

                ' A single value sets the end equal to the start, so the loop covers exactly one
                ' row.
                vn_MaxLoop = v_LoopLen
            Case 2
                If IsNumeric(ca(1)) Then
                    v_LoopLen = CInt(SpecialFunctions.ParseDouble(ca(1)))
                Else
                    v_LoopLen = GlobalSettings.FirstRowIndex
                    SeriesModule.FindIndexOf(GlobalSettings.RowNames, v_LoopLen, UCase(ca(1)))
                    v_LoopLen = v_LoopLen + 1
                End If

                If IsNumeric(ca(2)) Then
                    vn_MaxLoop = CInt(SpecialFunctions.ParseDouble(ca(2)))
                Else
                    vn_MaxLoop = GlobalSettings.FirstRowIndex
                    SeriesModule.FindIndexOf(GlobalSettings.RowNames, vn_MaxLoop, UCase(ca(2)))
                    vn_MaxLoop = vn_MaxLoop + 1
                End If

            ' With more than two parts the range is voided, but the name and step handling below
            ' still run.
            Case Else
                v_LoopLen = 0
                vn_MaxLoop = 0
        End Select

        ' Name priority is the first delimited section, then the second section, then the default
        ' label chosen from vn_ExecuteFlag.
        cs = Trim(cs)
        cP2 = Trim(cP2)
        c_LoopVarName = Trim(c_LoopVarName)
        If Len(cs) > 0 Then
            c_LoopVarName = cs
        ElseIf Len(cP2) > 0 Then
            c_LoopVarName = cP2
        End If

        ' Values.SecondaryText separates a name from a step letter inside the chosen name.
        ' BuildFactors turns the 493436 placeholder into this same text, so separators that began
        ' inside a delimited section reach this point.
        If InStr(c_LoopVarName, Values.SecondaryText) > 0 Then
            vT1 = SeriesModule.SplitByAnyChar(c_LoopVarName, Values.SecondaryText, ca)
            Select Case vT1
                ' When the split yields no parts, the name falls back to the default label and the
                ' step takes the caller's vn_CatNum.
                Case 0
                    c_LoopVarName = cSignMsg
                    vn_LoopStep = vn_CatNum

                Case 1

                    c_LoopVarName = Trim(ca(1))
                    vn_LoopStep = vn_CatNum

                ' Only the first character of the upper-cased second part is compared. A blank
                ' second part keeps vn_CatNum, and an unknown letter gives code 0. Codes 1 to 5
                ' each map from one letter.
                Case Else
                    c_LoopVarName = Trim(ca(1))
                    ca(2) = UCase(Trim(ca(2)))
                    If Len(ca(2)) = 0 Then
                        vn_LoopStep = vn_CatNum
                    Else
                        ' Four different letters all map to step code 0, which is also the result
                        ' for any letter not listed.
                        ca(2) = Left(ca(2), 1)

                        Select Case ca(2)
                            Case StringTable.ReadString(2942), StringTable.ReadString(5922), StringTable.ReadString(341204), StringTable.ReadString(2885)
                                vn_LoopStep = 0
                            Case StringTable.ReadString(306720)
                                vn_LoopStep = 1
                            Case StringTable.ReadString(200787)
                                vn_LoopStep = 2
                            Case StringTable.ReadString(181898)
                                vn_LoopStep = 3
                            Case StringTable.ReadString(424381)
                                vn_LoopStep = 4
                            Case StringTable.ReadString(560045)
                                vn_LoopStep = 5
                            Case Else
                                vn_LoopStep = 0
                        End Select
                    End If
            End Select
        Else
            ' A name with no SecondaryText in it always takes the step passed in as vn_CatNum.
            vn_LoopStep = vn_CatNum
        End If
    End Sub

    ''' <summary>
    ''' Turns a list spec into v_List, a 1-based array of Factors.FactorType with one entry per row
    ''' covered by the list's ranges. First the text is normalized: abbreviations are expanded and
    ''' separators inside delimited sections are swapped for a placeholder. The text is then split
    ''' into elements, each element goes through ParseFactorSpec, and the rows are collected into
    ''' growing work arrays. Finally each entry gets its name, label and display text from
    ''' ProcDataHelpers.
    ''' </summary>
    Public Sub BuildFactors(ByRef c_ListSpec As String, ByRef v_Elements As Integer, ByRef v_Steps As Integer, ByRef v_ListLen As Integer, ByRef v_List() As Factors.FactorType)
        Dim ea(0) As String
        Dim ca(0) As String
        Dim ga(0) As Object
        Dim va_Type(0) As Integer
        Dim cGV(0) As Integer
        Dim vI1 As Integer
        Dim cT As String
        Dim cs As String
        Dim vT As Integer
        Dim vL1 As Integer
        Dim vL2 As Integer
        Dim vI2 As Integer
        Dim vI3 As Integer
        Dim vMax As Integer
        Dim vType As Integer

        cT = Trim(c_ListSpec)

        '  take care of special abbreviations
        cT = ListSamples.ReplaceUntilStable(cT, StringTable.ReadString(121311), StringTable.ReadString(50523))
        ' These abbreviation rewrites run before the delimited-section passes, because those
        ' passes look for the markers (37525, 37224) that some of the rewrites produce.
        cT = ListSamples.ReplaceUntilStable(cT, StringTable.ReadString(49839), StringTable.ReadString(37525))
        cT = ListSamples.ReplaceUntilStable(cT, StringTable.ReadString(493421), StringTable.ReadString(244243))
        cT = ListSamples.ReplaceUntilStable(cT, StringTable.ReadString(437982), StringTable.ReadString(244243))
        cT = ListSamples.ReplaceUntilStable(cT, StringTable.ReadString(493426), StringTable.ReadString(295317))
        cT = ListSamples.ReplaceUntilStable(cT, StringTable.ReadString(493431), StringTable.ReadString(295317))
        ' RemoveDelimitedSection is given 50523 and the two markers. It runs after 50523 has been
        ' produced by the rewrite above, so it also acts on that rewritten text.
        cT = SeriesModule.RemoveDelimitedSection(cT, StringTable.ReadString(50523), StringTable.ReadString(37525), StringTable.ReadString(37224))
        cT = SeriesModule.ReplaceDelimitedSection(cT, StringTable.ReadString(37484), StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))
        cT = SeriesModule.ReplaceDelimitedSection(cT, StringTable.ReadString(78222), StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))

        ' The list separators and both Values texts are replaced with the placeholder 493436 only
        ' inside delimited sections. This runs before the top-level separators become PrimaryText,
        ' so a separator inside a name cannot split the list.
        cT = SeriesModule.ReplaceDelimitedSection(cT, Values.SecondaryText, StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))
        cT = SeriesModule.ReplaceDelimitedSection(cT, Values.PrimaryText, StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))

        '  now replace the separators
        cT = ListSamples.ReplaceUntilStable(cT, StringTable.ReadString(37484), Values.PrimaryText)
        cT = ListSamples.ReplaceUntilStable(cT, StringTable.ReadString(78222), Values.PrimaryText)
        ' The placeholder becomes SecondaryText last. Inside a section that is the name/step
        ' separator that ParseFactorSpec looks for.
        cT = ListSamples.ReplaceUntilStable(cT, StringTable.ReadString(493436), Values.SecondaryText)

        ' An empty normalized spec returns a length of 0 and leaves v_List as the caller passed
        ' it.
        If Len(cT) < 1 Then
            v_ListLen = 0
            Exit Sub
        End If

        ReDim ea(1)
        ReDim ca(1)

        ' The three work arrays start with 101 slots and grow by 100 when full. They stay
        ' parallel: cGV holds the row, ga the reference value and va_Type the type code, all at
        ' the same index.
        Const cBase = 100
        vMax = cBase
        ReDim cGV(vMax)
        ReDim ga(vMax)
        ReDim va_Type(vMax)

        cs = ""
        ' PrimaryText splits the list when it is present; otherwise elements are separated by
        ' spaces.
        If InStr(cT, Values.PrimaryText) > 0 Then
            vT = SeriesModule.SplitByAnyChar(cT, Values.PrimaryText, ea)
        Else
            vT = SeriesModule.SplitOnSpaces(cT, ea)
        End If

        v_ListLen = 0

        ' A FirstRowIndex of 0 is replaced by 256, and this change is written to the global
        ' setting. Later callers then see 256 as well.
        If GlobalSettings.FirstRowIndex = 0 Then GlobalSettings.FirstRowIndex = 256
        '  vT will be the number of different loops requested
        For vI1 = 1 To vT
            '   Get the start and end of this loop
            ParseFactorSpec(ea(vI1), vL1, vL2, cs, vType, v_Elements, v_Steps)
            ' ParseFactorSpec returns a start of 0 for an empty element, a voided range, or a row
            ' name that was not found. Such elements add nothing.
            If vL1 > 0 Then
                If vL1 > vL2 Then
                    SpecialFunctions.SwapInt(vL1, vL2)
                End If

                ' After the swap, the range must lie within 1 to FirstRowIndex at both ends, or
                ' the whole element is dropped. For example, with FirstRowIndex 50, an element 48
                ' to 52 adds no rows at all.
                If 0 < vL1 And vL2 <= GlobalSettings.FirstRowIndex And vL1 <= GlobalSettings.FirstRowIndex And vL2 > 0 Then
                    '         Load the v_List with the numbers between the first and last
                    For vI3 = vL1 To vL2
                        v_ListLen = v_ListLen + 1
                        ' v_ListLen counts rows, not elements. An element covering rows 3 to 5
                        ' adds three entries, all sharing the same name and type.
                        If v_ListLen > vMax Then
                            vMax = vMax + cBase
                            ReDim Preserve cGV(vMax)
                            ReDim Preserve ga(vMax)
                            ReDim Preserve va_Type(vMax)
                        End If

                        cGV(v_ListLen) = vI3
                        Select Case vType

                            ' Type 5 always stores a fixed reference string and ignores any name
                            ' that was given.
                            Case 5
                                va_Type(v_ListLen) = vType
                                ga(v_ListLen) = StringTable.ReadString(1436483)

                            Case Else
                                ' For other types the type and reference are recorded only when a
                                ' name is present. Otherwise va_Type stays 0 and ga stays empty,
                                ' which later gives RefFlag 0.
                                If Len(cs) > 0 Then
                                    va_Type(v_ListLen) = vType
                                    If IsNumeric(cs) Then
                                        ga(v_ListLen) = SpecialFunctions.ToDouble2(cs)
                                    Else
                                        ga(v_ListLen) = cs
                                    End If
                                End If
                        End Select
                    Next
                End If
            End If
        Next
        ReDim ea(0)
        ReDim ca(0)
        cT = ""

        '  now build v_List
        '    v_ListLen will be the total length of v_List
        If v_ListLen > 0 Then
            ' v_List is redimensioned to exactly v_ListLen plus the unused slot 0, which drops any
            ' earlier contents.
            ReDim v_List(v_ListLen)

            For vI2 = 1 To v_ListLen
                v_List(vI2).Var.VarNo = cGV(vI2)
                v_List(vI2).VarName = ProcDataHelpers.FormatValueLabel(0, 0, 0, v_List(vI2).Var.VarNo)
                v_List(vI2).VarLabel = ProcDataHelpers.GetLabelText(v_List(vI2).Var.VarNo)
                v_List(vI2).VarNameLabel = ProcDataHelpers.GetVarDisplayName(v_List(vI2), GlobalSettings.PrimaryFontInfo, 0)
                v_List(vI2).C_Type = va_Type(vI2)

                If Len(ga(vI2)) = 0 Then
                    v_List(vI2).RefFlag = 0
                    v_List(vI2).Ref = ""
                Else
                    v_List(vI2).RefFlag = 1
                    If Not IsNumeric(ga(vI2)) Then
                        v_List(vI2).Ref = ga(vI2)
                    Else
                        v_List(vI2).Ref = SpecialFunctions.ToDouble2(ga(vI2))
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the first row number in a prompt spec, with FirstRowIndex as the upper bound, or 0
    ''' when nothing parses. A nonzero v_PromptMin makes ParseIndexList raise on an empty result
    ''' instead of returning 0.
    ''' </summary>
    Public Function ParseSingleIndex(ByRef v_PromptMin As Integer, ByRef c_PromptSpec As String) As Integer

        Dim aV_Var(0) As Integer
        Dim v1 As Integer

        ParseIndexList(v_PromptMin, c_PromptSpec, GlobalSettings.FirstRowIndex, v1, aV_Var)

        If v1 = 0 Then
            ParseSingleIndex = 0
        Else
            ParseSingleIndex = aV_Var(1)
        End If
    End Function

    ''' <summary>
    ''' Replaces each row name in the command with its column name. This is done in two passes
    ''' through tokens built from an index (1436494 &amp; n &amp; 1436499). The first pass changes
    ''' every matched row name into its token; the second changes tokens into ColumnNames. A column
    ''' name brought in for one row therefore cannot be matched again by a later row name.
    ''' </summary>
    Public Function ReplaceAliases(ByVal c_Command As String) As String
        Dim cT As String
        Dim vI1 As Integer
        Dim vI2 As Integer
        Dim vT As Integer

        cT = c_Command
        ' ProcDataHelpers.ResetLayout is called before any replacement. The token array is sized
        ' by FirstRowIndex, so each value in ColumnIndexes must lie between 0 and FirstRowIndex.
        ProcDataHelpers.ResetLayout()
        Dim ca(GlobalSettings.FirstRowIndex) As String

        ' Rows are visited in ColumnIndexes order. Replace changes every occurrence, so a row name
        ' that is part of a longer row name also changes that longer name if it is visited first.
        For vI1 = 1 To GlobalSettings.FirstRowIndex
            vI2 = GlobalSettings.ColumnIndexes(vI1)
            If InStr(cT, GlobalSettings.RowNames(vI2)) > 0 Then
                ca(vI2) = StringTable.ReadString(1436494) & vI2.ToString() & StringTable.ReadString(1436499)
                cT = Replace(cT, GlobalSettings.RowNames(vI2), ca(vI2))
            End If
        Next

        '  now rename the elements names
        For vT = 1 To GlobalSettings.FirstRowIndex
            vI2 = GlobalSettings.ColumnIndexes(vT)
            If InStr(cT, ca(vI2)) > 0 Then
                cT = Replace(cT, ca(vI2), GlobalSettings.ColumnNames(vI2))
            End If
        Next vT
        ReplaceAliases = cT
    End Function

    ''' <summary>
    ''' Expands a prompt such as a list of numbers, names and ranges into av_ListNum(1..v_List).
    ''' Names are resolved through NormalizeFormula and RowNames. Only values from 1 to v_PromptMax
    ''' are kept, and out-of-range pieces are dropped without an error. An unknown name sets c_Err.
    ''' It then either returns early, keeping the rows collected so far, or raises 33000, depending
    ''' on allow_element_errors.
    ''' </summary>
    Public Sub ParseIndexList(ByRef v_PromptMin As Integer, ByRef c_PromptSpec As String, ByVal v_PromptMax As Integer, ByRef v_List As Integer, ByRef av_ListNum() As Integer, Optional ByVal allow_element_errors As Boolean = False, Optional ByRef c_Err As String = "")

        '  parse the prompt to get the item numbers

        '   c_PromptSpec = user specified prompt information
        '   v_PromptMax = maximum allowable prompt number
        '   v_List = number of items returned
        '   av_ListNum() = actual prompt numbers

        Dim j As Integer
        Dim vI1 As Integer
        Dim vI2 As Integer
        Dim vI3 As Integer
        Dim c_TempSpec As String
        Const vBase = 100
        Dim vMax As Integer
        Dim aS1() As String
        Dim aS2() As String
        Dim v1 As Integer
        Dim v2 As Integer
        Dim cV1 As String
        Dim cV2 As String
        Dim cV3 As String

        c_TempSpec = Trim(c_PromptSpec)

        ' A blank spec returns 0 and leaves av_ListNum untouched. The minimum check at the end
        ' still applies.
        If PanelLoader.IsBlank(c_TempSpec) Then
            v_List = 0
        Else

            '  break prompt string into the different prompt ranges

            c_TempSpec = ListSamples.ReplaceUntilStable(c_TempSpec, StringTable.ReadString(37484), Values.PrimaryText)
            c_TempSpec = ListSamples.ReplaceUntilStable(c_TempSpec, StringTable.ReadString(78222), Values.PrimaryText)
            If Len(c_TempSpec) < 1 Then
                v_List = 0
            Else
                ReDim aS1(1)
                ReDim aS2(1)
                vMax = vBase
                ReDim av_ListNum(vMax)

                ' Two strings (280206, 293051) are removed from the whole spec before
                ' NormalizeAndSplit breaks it into pieces. Any of those characters inside a name
                ' is lost too.
                ListSamples.RemoveAllOccurrences(c_TempSpec, StringTable.ReadString(280206))
                ListSamples.RemoveAllOccurrences(c_TempSpec, StringTable.ReadString(293051))
                ' av_ListNum was resized to 101 slots just above, so the caller's old contents are
                ' gone once the spec is non-blank.
                vI2 = SeriesModule.NormalizeAndSplit(c_TempSpec, aS1)
                v_List = 0

                For vI1 = 1 To vI2
                    c_TempSpec = Trim(aS1(vI1))
                    If Len(c_TempSpec) > 0 Then
                        ' Each piece is one value or a pair split on the range characters
                        ' (493439). Any other count sets both ends to 0, and the range test below
                        ' discards the piece.
                        j = SeriesModule.SplitByAnyChar(c_TempSpec, StringTable.ReadString(493439), aS2)
                        Select Case j
                            Case 1
                                If IsNumeric(aS2(1)) Then
                                    v1 = CInt(SpecialFunctions.ParseDouble(aS2(1)))
                                Else
                                    v1 = v_PromptMax
                                    cV1 = DesignMatrixBuilder2.NormalizeFormula(aS2(1))
                                    SeriesModule.FindIndexOf(GlobalSettings.RowNames, v1, UCase(cV1))
                                    ' FindIndexOf starts from v_PromptMax, and a negative result
                                    ' means the name was not found. Err.Raise uses the Description
                                    ' set just before it, so the quoted name reaches the handler.
                                    If v1 < 0 Then
                                        c_Err = ListSamples.Quote(cV1, False) & StringTable.ReadString(1273914)
                                        If allow_element_errors Then
                                            Exit Sub
                                        Else
                                            Err.Description = c_Err
                                            Err.Raise(33000)
                                        End If
                                    End If
                                    ' Adding one turns the zero-based position into a row number,
                                    ' so the first row name gives 1.
                                    v1 = v1 + 1
                                End If
                                v2 = v1
                            Case 2

                                If IsNumeric(aS2(1)) Then
                                    v1 = CInt(SpecialFunctions.ParseDouble(aS2(1)))
                                Else
                                    v1 = v_PromptMax
                                    cV2 = DesignMatrixBuilder2.NormalizeFormula(aS2(1))
                                    SeriesModule.FindIndexOf(GlobalSettings.RowNames, v1, UCase(cV2))
                                    If v1 < 0 Then
                                        c_Err = ListSamples.Quote(cV2, False) & StringTable.ReadString(1273914)
                                        If allow_element_errors Then
                                            Exit Sub
                                        Else
                                            Err.Description = c_Err
                                            Err.Raise(33000)
                                        End If
                                    End If
                                    v1 = v1 + 1
                                End If

                                If IsNumeric(aS2(2)) Then
                                    v2 = CInt(SpecialFunctions.ParseDouble(aS2(2)))
                                Else
                                    v2 = v_PromptMax
                                    cV3 = DesignMatrixBuilder2.NormalizeFormula(aS2(2))
                                    SeriesModule.FindIndexOf(GlobalSettings.RowNames, v2, UCase(cV3))
                                    If v2 < 0 Then
                                        c_Err = ListSamples.Quote(cV3, False) & StringTable.ReadString(1273914)
                                        If allow_element_errors Then
                                            Exit Sub
                                        Else
                                            Err.Description = c_Err
                                            Err.Raise(33000)
                                        End If
                                    End If
                                    v2 = v2 + 1
                                End If

                            Case Else
                                v1 = 0
                                v2 = 0
                        End Select

                        ' Reversed ranges are accepted. For example, a piece naming 7 then 4 adds
                        ' 4, 5, 6 and 7, in ascending order.
                        If v1 > v2 Then
                            SpecialFunctions.SwapInt(v1, v2)
                        End If

                        If 0 < v1 And v2 <= v_PromptMax And v1 <= v_PromptMax And v2 > 0 Then
                            '         Load the list with the numbers between the first and last

                            For vI3 = v1 To v2

                                v_List = v_List + 1
                                ' The list grows by 100 slots whenever it fills. v_List holds the
                                ' number of rows written, and slots beyond it are zero.
                                If v_List > vMax Then
                                    vMax = vMax + vBase
                                    ReDim Preserve av_ListNum(vMax)
                                End If

                                av_ListNum(v_List) = vI3

                            Next
                        End If
                    End If
                Next

                ReDim aS1(0)
                ReDim aS2(0)
                c_TempSpec = ""
            End If
        End If

        ' The minimum rule applies only when v_PromptMin is nonzero. An early exit for an element
        ' error returns before this point, so that check is then skipped.
        If v_PromptMin <> 0 And v_List = 0 Then
            If Not allow_element_errors Then

                c_Err = StringTable.ReadString(1436504)
                Err.Description = c_Err
                Err.Raise(33000)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Splits a field around c_Seperator into vn_One, the number before the separator; vn_Start,
    ''' the first number after it; and vn_End, a second number after it. Values outside vn_PromptMin
    ''' to vn_PromptMax become 0. With no separator only vn_One and vn_Start are cleared, and vn_End
    ''' keeps its value.
    ''' </summary>
    Public Sub ParseDelimitedRange(ByRef c_Field As String, ByRef c_Seperator As String, ByRef vn_PromptMin As Integer, ByRef vn_PromptMax As Integer, ByRef vn_One As Integer, ByRef vn_Start As Integer, ByRef vn_End As Integer)
        ' Find response to prompts with ranges such as 1-5 or 1,4 where
        ' the c_Seperator is the range seperator
        '  vn_PromptMin = minimum allowable response
        '  vn_PromptMax = maximum allowable response
        '  vn_One = response modified so if response is blank, it
        '              will be set to vn_PromptMin
        '  vn_Start = first number in the range
        '  vn_End = last number in the range


        Dim i As Integer
        Dim vn_Count As Integer
        Dim vn_OccurColonPos As Integer
        Dim aS1() As String
        Dim c_ResponseString As String
        Dim vi_NumColons As Integer
        Dim vi_Parts As Integer
        Dim vn_First As Double
        Dim vn_Last As Double
        Dim c_FloatingString As String
        Dim vn_F As Double
        Dim vn_L As Double

        vn_OccurColonPos = InStr(c_Field, c_Seperator)

        vn_One = 0
        vn_Start = 0
        If vn_OccurColonPos = 0 Then
            Exit Sub
        End If

        '  if single character then it is the separator alone
        i = Len(c_Field)
        ' A field made of the separator alone returns One 1, Start 1 and End 0.
        If i = 1 Then
            vn_Count = vn_Count + 1
            vn_One = 1
            vn_Start = 1
            vn_End = 0
            Exit Sub
        End If

        ' general response - e.g. X-x or X-
        ' Look for the last delimiter first
        If Right(c_Field, 1) = c_Seperator Then
            ' A trailing separator, as in '4-' with separator '-', parses only the number before
            ' it. The Double is assigned to the Integer vn_One by implicit conversion, which
            ' rounds rather than truncates.
            c_FloatingString = Left(c_Field, i - 1)
            vn_First = SpecialFunctions.ParseDouble(c_FloatingString)
            If vn_PromptMin <= vn_First And vn_First <= vn_PromptMax Then
                vn_One = vn_First
                vn_Start = 1
                vn_End = 0
            Else
                vn_One = 0
                vn_Start = 0
                vn_End = 0
            End If

            Exit Sub
        ElseIf Left(c_Field, 1) = c_Seperator Then  '-x
            ' A leading separator keeps everything after the first character. vi_NumColons 1 then
            ' tells the end of the routine that no number came before the separator.
            c_ResponseString = Right(c_Field, i - 1)
            vi_NumColons = 1
        Else
            ' In the general case everything after the first separator is taken. For example,
            ' '3-7' has i 3 and the separator at 2, so one character, '7', is kept.
            c_ResponseString = Right(c_Field, i - vn_OccurColonPos)
            vi_NumColons = 2

        End If

        ' The text after the separator is split again on the characters 201514. One part fills
        ' only vn_F, and a count other than 1 or 2 zeroes both numbers.
        vi_Parts = SeriesModule.SplitByAnyChar(c_ResponseString, StringTable.ReadString(201514), aS1)
        Select Case vi_Parts
            Case 1
                vn_F = SpecialFunctions.ParseDouble(aS1(1))
                vn_L = 0
            Case 2
                vn_F = SpecialFunctions.ParseDouble(aS1(1))
                vn_L = SpecialFunctions.ParseDouble(aS1(2))
            Case Else
                vn_F = 0
                vn_L = 0
        End Select

        If vn_PromptMin <= vn_F And vn_F <= vn_PromptMax Then
            ' Int truncates toward negative infinity, so an in-range 2.9 gives 2.
            vn_Start = Int(vn_F)
        Else
            vn_Start = 0
        End If

        If vn_PromptMin <= vn_L And vn_L <= vn_PromptMax Then
            vn_End = Int(vn_L)
        Else
            vn_End = 0
        End If

        If vn_Start < vn_End + 1 Then
            vn_End = vn_Start - 1
        End If

        If vn_End < 0 Then vn_End = 0

        ' With a leading separator, One is 1 exactly when a valid start was found.
        Select Case vi_NumColons
            Case 1     ' only the part after the separator was given
                vn_One = 1
                If vn_Start = 0 Then vn_One = 0
                Exit Sub
            Case Else
                '  otherwise read the number before the separator
                c_FloatingString = Left(c_Field, vn_OccurColonPos - 1)
                vn_Last = SpecialFunctions.ParseDouble(c_FloatingString)
                If vn_PromptMin <= vn_Last And vn_Last <= vn_PromptMax Then
                    vn_One = Int(vn_Last)
                Else
                    vn_One = 0
                End If

                If vn_One = 0 Or vn_Start = 0 Then
                    vn_One = 0
                    vn_Start = 0
                    vn_End = 0
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Returns 1 when elements 1 to vc_NumberElements all pass IsNumeric, and 0 when any does not.
    ''' A count of 0 or less returns 1 without reading the array.
    ''' </summary>
    Public Function AllNumeric(ByRef vc_NumberElements As Integer, ByRef ac_Elements() As String) As Integer
        'Checks whether the first c_NumberElements in the c_Elements list are all numeric.

        Dim v1 As Integer
        Dim vc_Numeric As Integer

        vc_Numeric = 1     'assume they will be numeric
        For v1 = 1 To vc_NumberElements
            If Not IsNumeric(ac_Elements(v1)) Then
                vc_Numeric = 0
                Exit For
            End If
        Next

        AllNumeric = vc_Numeric
    End Function

    ''' <summary>
    ''' The Static flag lives for the whole run, so only the first call ever resizes an array. Every
    ''' later call returns without change, even when it passes a different array or a larger
    ''' vn_MaxFacets.
    ''' </summary>
    Public Sub EnsureInitialized(ByRef vn_MaxFacets As Short, ByRef ayc_Factor() As Reporting2.LabeledInt)
        '  creates the factor array the first time it is called

        Static vp_StartFlag As Short

        If vp_StartFlag = 0 Then
            vp_StartFlag = 1

            ReDim ayc_Factor(vn_MaxFacets)
        End If
    End Sub

    ''' <summary>
    ''' Fills av_Col(1..v_NumElements) with x values. A spec wrapped in the two markers gives a
    ''' count of equal steps across v_Start. Any other spec is expanded by BuildSequence with
    ''' practically unlimited bounds.
    ''' </summary>
    Public Sub ParseIntervals(ByRef c_TimeSpec As String, ByRef v_Start As Double, ByRef v_NumElements As Integer, ByRef av_Col() As Double)
        Dim vI1 As Integer
        Dim vn_Interval As Double
        Dim cT As String
        Dim v1 As Double
        Dim v2 As Double

        '  see if string is an enclosed count of intervals
        cT = Trim(c_TimeSpec)
        If Left(cT, 1) = StringTable.ReadString(37525) And Right(cT, 1) = StringTable.ReadString(37224) Then
            ListSamples.RemoveAllOccurrences(cT, StringTable.ReadString(37525))
            ListSamples.RemoveAllOccurrences(cT, StringTable.ReadString(37224))
            v1 = SpecialFunctions.ParseDouble(cT)
            ' A count above 1000, or of 3 and below, is replaced by 20. A fractional count is
            ' truncated by Int, so 10.7 gives 10 steps.
            If v1 > 1000 Or v1 <= 3 Then v1 = 20
            v_NumElements = Int(v1)
            ' v_Start is the span that gets divided. For example, a span of 100 with 10 steps
            ' gives 10 before RoundToNiceValue. The values are then the running sums of the
            ' rounded step, so the last one may differ from v_Start.
            v2 = v_Start / Int(v1)
            vn_Interval = SpecialFunctions.RoundToNiceValue(v2)
            ReDim av_Col(v_NumElements)
            v1 = 0
            For vI1 = 1 To v_NumElements
                v1 = v1 + vn_Interval
                av_Col(vI1) = v1
            Next
        Else
            v_NumElements = SeriesModule.BuildSequence(0, c_TimeSpec, av_Col, -1.7E+308, 1.7E+308)
        End If
    End Sub

    ''' <summary>
    ''' Parses page ranges into parallel start and end arrays and returns how many pieces the spec
    ''' split into. Pieces that give no valid pair still count, but their slots stay 0.
    ''' c_PrintRangeWord is first replaced by c_PrintRangeType in the upper-cased text. Ranges must
    ''' be ascending and must not overlap, or error 32004 is raised.
    ''' </summary>
    Public Function ParseLowerUpperPairs(ByRef c_PromptSpec As String, ByRef av_StartPages() As Integer, ByRef av_EndPages() As Integer, ByRef c_PrintRangeWord As String, ByRef c_PrintRangeType As String) As Integer

        Dim vi_PrintRanges As Integer
        Dim vi_Page As Integer
        Dim vi_NumPrintRanges As Integer
        Dim vi_SplitFlag As Integer
        Dim vn_Start As Double
        Dim vn_Stop As Double
        Dim c_TempSpec As String
        Dim aS1() As String
        Dim aS2() As String

        c_TempSpec = UCase(c_PromptSpec)
        ListSamples.RemoveAllOccurrences(c_TempSpec, StringTable.ReadString(50523))
        ' The spec was upper-cased on the line above, so c_PrintRangeWord matches only if it is
        ' also given in upper case.
        c_TempSpec = ListSamples.ReplaceAll(c_TempSpec, c_PrintRangeWord, c_PrintRangeType)

        '  unify the separators before breaking up the ranges
        c_TempSpec = Replace(c_TempSpec, StringTable.ReadString(37484), Values.PrimaryText)
        c_TempSpec = Replace(c_TempSpec, StringTable.ReadString(78222), Values.PrimaryText)

        If Len(c_TempSpec) < 1 Then
            vi_PrintRanges = 0
        Else

            ReDim aS1(1)
            ReDim aS2(1)

            ' get number of printing ranges
            vi_NumPrintRanges = SeriesModule.SplitByAnyChar(c_TempSpec, Values.PrimaryText, aS1)
            ReDim av_StartPages(vi_NumPrintRanges)
            ReDim av_EndPages(vi_NumPrintRanges)

            For vi_Page = 1 To vi_NumPrintRanges
                ' get substring
                c_TempSpec = Trim(aS1(vi_Page))
                If Len(c_TempSpec) > 0 Then
                    ' Only a piece that splits into exactly two parts can yield a range. A single
                    ' page number is set to the sentinel like any non-numeric side, and so it is
                    ' skipped.
                    vi_SplitFlag = SeriesModule.SplitByAnyChar(c_TempSpec, StringTable.ReadString(493439), aS2)
                    Select Case vi_SplitFlag
                        Case 2
                            If IsNumeric(aS2(1)) Then
                                vn_Start = SpecialFunctions.ParseDouble(aS2(1))
                            Else
                                vn_Start = -1.7E+308
                            End If
                            If IsNumeric(aS2(2)) Then
                                vn_Stop = SpecialFunctions.ParseDouble(aS2(2))
                            Else
                                vn_Stop = -1.7E+308
                            End If
                        Case Else
                            vn_Start = -1.7E+308
                            vn_Stop = -1.7E+308
                    End Select

                    ' Sort the start and stop pages
                    If vn_Start < 0 Then vn_Start = 0
                    If vn_Stop < 0 Then vn_Stop = 0
                    If vn_Start > 200000 Then vn_Start = 0
                    If vn_Stop > 200000 Then vn_Stop = 0
                    ' Reversed ends are swapped, so a piece giving 9 and 4 is stored as 4 to 9.
                    If vn_Start > vn_Stop Then SpecialFunctions.Swap(vn_Start, vn_Stop)

                    If vn_Start > 0 And vn_Stop > 0 Then
                        av_StartPages(vi_Page) = CInt(vn_Start)
                        av_EndPages(vi_Page) = CInt(vn_Stop)
                        If vi_Page > 1 Then
                            ' This compares against the previous slot only, which is 0 when that
                            ' piece was skipped. For example, a previous end of 5 with a next
                            ' start of 5 raises 32004, while a next start of 6 is accepted.
                            If av_EndPages(vi_Page - 1) >= av_StartPages(vi_Page) Then
                                Error 32004
                            End If
                        End If
                    End If
                End If
            Next
            ReDim aS1(0)
            ReDim aS2(0)
            c_TempSpec = ""
        End If

        ParseLowerUpperPairs = vi_NumPrintRanges
    End Function

    ''' <summary>
    ''' Parses bounds pairs into av_StartList and av_EndList, one slot per piece, with v_List set to
    ''' the piece count. An empty left side starts the range at 1, and an empty right side ends it
    ''' at Integer.MaxValue. Negative signs are dropped through Math.Abs. Non-numeric text that
    ''' cannot be read as an open bound sets c_Err, then either exits or raises 33000.
    ''' </summary>
    Public Sub ParseBoundsPairs(ByRef v_PromptMin As Integer, ByRef c_PromptSpec As String, ByRef v_List As Integer, ByRef av_StartList() As Integer, ByRef av_EndList() As Integer, Optional ByVal allow_element_errors As Boolean = False, Optional ByRef c_Err As String = "")

        '  parse the prompt to get the item numbers

        '   c_PromptSpec = user specified prompt information
        '   av_StartList() = array containing the start of each sub-range
        '   av_EndList() = array containing the end of each sub-range

        Dim aS1() As String
        Dim c_TempSpec As String
        Dim c_Word As String
        Dim v1 As Integer
        Dim v2 As Integer
        Dim v_0 As Integer
        Dim ca() As String
        Dim v_elementno As Integer

        '   Outputs: List
        '            av_StartList(List)
        '            av_EndList(List)

        c_TempSpec = UCase(c_PromptSpec)
        ListSamples.RemoveAllOccurrences(c_TempSpec, StringTable.ReadString(50523))
        c_TempSpec = Replace(c_TempSpec, StringTable.ReadString(37484), Values.PrimaryText)
        c_TempSpec = Replace(c_TempSpec, StringTable.ReadString(78222), Values.PrimaryText)
        If Len(c_TempSpec) < 1 Then
            v_List = 0
        Else

            ReDim aS1(1)
            ReDim ca(1)

            '  Get the number of sub-ranges
            v_List = SeriesModule.SplitByAnyChar(c_TempSpec, Values.PrimaryText, aS1)

            ' Both arrays are resized to the piece count. Blank pieces and pieces with more than
            ' one range separator leave their slots at 0.
            ReDim av_StartList(v_List)
            ReDim av_EndList(v_List)

            For v_0 = 1 To v_List
                c_Word = Trim(aS1(v_0))
                If Len(c_Word) <= 0 Then
                    Continue For
                End If

                ' Get the substrings for each sub-range
                v_elementno = SeriesModule.SplitByAnyChar(c_Word, StringTable.ReadString(493439), ca)

                Select Case v_elementno

                    Case 1           ' no range separator
                        If IsNumeric(ca(1)) Then
                            ' A single number gives a one-value range. For example, 6 gives 6 to
                            ' 6.
                            v1 = CInt(Math.Abs(SpecialFunctions.ParseDouble(ca(1))))
                        Else
                            c_Err = ListSamples.Quote(ca(1), False) & StringTable.ReadString(1436601)
                            If allow_element_errors Then
                                Exit Sub
                            Else
                                Err.Description = c_Err
                                Err.Raise(33000)
                            End If

                        End If
                        v2 = v1

                    Case 2           ' one range separator
                        '  look at the left side
                        If IsNumeric(ca(1)) Then
                            v1 = CInt(Math.Abs(SpecialFunctions.ParseDouble(ca(1))))
                        Else
                            ' A non-numeric left side is allowed only when the right side is
                            ' numeric. That makes an open start at 1, so an empty left side with 7
                            ' on the right gives 1 to 7.
                            If IsNumeric(ca(2)) Then
                                v1 = 1
                            Else
                                c_Err = ListSamples.Quote(c_Word, False) & StringTable.ReadString(1436642)
                                If allow_element_errors Then
                                    Exit Sub
                                Else
                                    Err.Description = c_Err
                                    Err.Raise(33000)
                                End If

                            End If
                        End If

                        ' look at the right side
                        If IsNumeric(ca(2)) Then
                            v2 = CInt(Math.Abs(SpecialFunctions.ParseDouble(ca(2))))
                        Else
                            ' A non-numeric right side means an open end. For example, 4 followed
                            ' by the separator gives 4 to Integer.MaxValue.
                            v2 = Integer.MaxValue
                        End If

                        If v1 > v2 Then
                            SpecialFunctions.Swap(v1, v2)
                        End If

                    Case Else
                        v1 = 0
                        v2 = 0
                End Select

                ' some error checking
                If v1 > 0 And v2 > 0 Then
                    av_StartList(v_0) = v1
                    av_EndList(v_0) = v2
                End If
            Next

            ' done
            ReDim aS1(0)
            ReDim ca(0)
            c_TempSpec = ""
        End If

        ' The minimum rule looks only at the piece count. A spec made entirely of invalid pieces
        ' still passes it.
        If v_PromptMin <> 0 And v_List = 0 Then
            If Not allow_element_errors Then
                c_Err = StringTable.ReadString(1436703)
                Err.Description = c_Err
                Err.Raise(33000)
            End If
        End If
    End Sub

    Public Function SplitTopLevel(ByVal c_InString As String, ByVal c_delimiters As String, ByRef ac_Words() As String) As Integer

        '   Separates a string into an array of substring components. The user specifies
        '   the string to be analyzed (c_InString), the array in which the result will be put
        '   (ac_Words()), and his string of delimiters (c_delimiters).
        '   Based on the string of delimiters, the substring components are separated and
        '   stored in substring elements in the array ac_Words().
        '   NOTE: A quote mark will cause all characters after it
        '   to be ingnored by the parser, regardless of whether or not the characters
        '   would have normally acted as delimiters. Another quote mark will deactivate this.
        '   This means that quotes cannot be embedded within a quoted string.

        Dim vn_ind As Integer
        Dim vn_startPos As Integer
        Dim vn_quotes As Integer
        Dim vn_String As Integer
        Dim vn_letters As Integer
        Dim vn_letter As Integer
        Dim vn_slen As Integer
        Dim vn_start As Integer

        '   Set up a buffer to read the string into.
        vn_String = Len(c_InString) + 5
        ' Each character can end at most one word, so Len+5 slots is always enough before the
        ' final trim back to vn_ind.
        ReDim ac_Words(vn_String)

        '   Set initial values
        vn_startPos = 1
        vn_ind = 1
        vn_quotes = 0

        '   Read in the letters from the input string
        For vn_letters = 1 To Len(c_InString)

            vn_letter = Asc(Mid(c_InString, vn_letters, 1))

            ' Quote characters toggle the quoted state but stay in the output. For example,
            ' a,"b,c",d split on a comma gives three words: a, "b,c" and d.
            If vn_letter = 34 Then        '   If we read a quote...
                If vn_quotes = 0 Then      '   ...flip the value of the quote counter
                    vn_quotes = 1
                Else
                    vn_quotes = 0
                End If
            Else
                If vn_quotes = 0 Then     '   Quotes are inactive
                    If InStr(c_delimiters, Mid(c_InString, vn_letters, 1)) <> 0 Then
                        '   If the value of the letter at this position is found among
                        '   the characters specified as delimiters, the current substring
                        '   should be saved and a new one begun.
                        vn_slen = vn_letters - vn_startPos
                        ' Adjacent delimiters produce an empty word, so the count is always one
                        ' more than the number of unquoted delimiters. An empty input returns 1
                        ' with one empty word.
                        If vn_slen > 0 Then
                            ac_Words(vn_ind) = Mid(c_InString, vn_startPos, vn_slen)
                        Else
                            ac_Words(vn_ind) = ""
                        End If

                        vn_ind = vn_ind + 1
                        vn_startPos = vn_letters + 1
                    End If
                End If
            End If
        Next

        '   Store the last substring.
        ac_Words(vn_ind) = Mid(c_InString, vn_startPos)

        ' The array ends at vn_ind, so the words run from 1 to the returned count and slot 0 is
        ' not used.
        ReDim Preserve ac_Words(vn_ind)

        For vn_start = 1 To vn_ind
            ac_Words(vn_start) = Trim(ac_Words(vn_start))
        Next
        SplitTopLevel = vn_ind

    End Function

    ''' <summary>
    ''' Splits a title into at most two words for a distribution chart. A blank field falls back to
    ''' c_TitleSave.
    ''' </summary>
    Public Sub ParseDistTitle(ByRef c_Field As String, ByRef av_DistTitle As ChartParameterTypes.DistTitleType, ByRef c_TitleSave As String)

        '  c_Field = user specified response to title prompt
        '  c_TitleSave = title for condition, to be used if user response is blank

        Dim c_Temp As String

        c_Temp = Trim(c_Field)
        If Len(c_Temp) = 0 Then c_Temp = c_TitleSave
        Dim av_Words(2) As String

        ' N is the word count returned by SplitOnSpaces and can be larger than 2, although only
        ' two words are copied.
        av_DistTitle.N = SeriesModule.SplitOnSpaces(c_Temp, av_Words)

        Select Case av_DistTitle.N
            ' An empty title still gives N 1 with every text field empty, so N is never 0 after
            ' this call.
            Case 0
                av_DistTitle.N = 1
                av_DistTitle.Label = ""
                av_DistTitle.Word1 = ""
                av_DistTitle.Word2 = ""
            ' A one-word title goes into Label and Word2. Word1 keeps the value it had before.
            Case 1
                av_DistTitle.Label = c_Temp
                av_DistTitle.Word2 = c_Temp
            Case Else
                av_DistTitle.Label = c_Temp
                av_DistTitle.Word1 = av_Words(1)
                av_DistTitle.Word2 = av_Words(2)
        End Select

    End Sub

    ''' <summary>
    ''' Builds new x values from c_TimeSpec. A spec equal to c_Mode, ignoring case and surrounding
    ''' spaces, returns 0 values. A spec holding 533686 goes to RangeSolver as a stepped range.
    ''' Anything else is expanded by BuildSequence within v_Start and v_Stop.
    ''' </summary>
    Public Sub ResolveDistribution(ByVal c_TimeSpec As String, ByVal c_Mode As String, ByVal v_Start As Double, ByVal v_Stop As Double, ByRef v_CalCList As Integer, ByRef av_CalCList() As Double, ByRef c_Err As String)

        '  reconstitutes the time intervals
        '   c_TimeSpec = new time interval
        '   c_Mode = mode of operation
        '   v_Start, v_Stop = allowable limits
        '   v_CalCList = number of new x values
        '   av_CalCList = new x values
        '   c_Err = returned error message (if any)

        Dim c_temp1 As String

        c_Err = ""
        c_temp1 = Trim(UCase(c_TimeSpec))

        If c_temp1 = Trim(UCase(c_Mode)) Then
            v_CalCList = 0
            Exit Sub

            '  if it is a stepped range, parse it different than if a simple sequence of numbers
        ElseIf InStr(c_temp1, StringTable.ReadString(533686)) > 0 Then

            ' A stepped spec that lacks 533681 has 535587 appended before it is solved.
            ' ComputeStepValues receives v_Stop before v_Start.
            If InStr(c_temp1, StringTable.ReadString(533681)) = 0 Then
                c_temp1 = c_temp1 & StringTable.ReadString(535587)

            End If
            v_CalCList = RangeSolver.ComputeStepValues(c_temp1, v_Stop, v_Start, av_CalCList, -1, 2, c_Err)

        Else
            '  must contain numbers

            v_CalCList = SeriesModule.BuildSequence(0, c_temp1, av_CalCList, v_Start, v_Stop)
            ' Only the plain-sequence path sets an error of its own here, and only when no value
            ' falls within the limits.
            If v_CalCList = 0 Then c_Err = StringTable.ReadString(535598)
            Exit Sub
        End If

    End Sub

    Public Function DropFirstSix(ByRef c_Mask As String) As String
        Dim vi_MaskLen As Integer

        '   Get rid of our junk at the start of the mask and return it.
        vi_MaskLen = Len(c_Mask)
        ' Strings of six characters or fewer are returned unchanged rather than emptied. For
        ' example, a 10-character mask returns its last 4 characters.
        If vi_MaskLen <= 6 Then
            DropFirstSix = c_Mask
        Else
            DropFirstSix = Right(c_Mask, vi_MaskLen - 6)
        End If

    End Function

    ''' <summary>
    ''' Builds a label from element numbers, joining runs of consecutive numbers with the range text
    ''' 295317 and other numbers with PrimaryText. The numbers index into c_Element, and they must
    ''' be nonzero, because 0 is used internally as the run marker.
    ''' </summary>
    Public Function BuildLabelFromIndices(ByRef v_ElementCount As Integer, ByRef av_Element() As Integer, ByRef c_Element() As String) As String
        Dim gav() As Integer
        Dim gT() As Integer
        Dim gn As Integer

        Dim vi_0 As Integer
        Dim c_Return As String

        ' Compresses runs of consecutive element numbers into ranges.
        ' Uses the v_Element indexes as entries, and the c_Element() names as replacements for these names.
        '   v_ElementCount is number of entries
        '   av_Element() is an array containing the original element numbers
        '   c_Element() is an array containing the names themselves

        c_Return = ""
        If v_ElementCount <= 0 Then
            BuildLabelFromIndices = c_Return
            Exit Function
        End If

        ' One element gives its name alone. Two elements are always joined with the range text,
        ' even when their numbers are not consecutive.
        Select Case v_ElementCount
            Case 1

                c_Return = c_Element(av_Element(1))
                BuildLabelFromIndices = c_Return
                Exit Function

            Case 2
                c_Return = c_Element(av_Element(1)) & StringTable.ReadString(295317) & c_Element(av_Element(2))
                BuildLabelFromIndices = c_Return
                Exit Function
        End Select

        '=============== more than two  ========
        ReDim gav(v_ElementCount)

        ' An interior entry is marked 0 when its neighbours differ by exactly 2, which in an
        ' ascending list means it sits inside a run. The first and last entries are always kept.
        For vi_0 = 2 To v_ElementCount - 1
            If av_Element(vi_0 + 1) - av_Element(vi_0 - 1) = 2 Then
                gav(vi_0) = 0
            Else : gav(vi_0) = av_Element(vi_0)
            End If
        Next vi_0

        '=======  now we know which ones are to be used ====

        gav(1) = av_Element(1)
        gav(v_ElementCount) = av_Element(v_ElementCount)

        ReDim gT(v_ElementCount)
        ' gT(0) is set to a nonzero value. A zero is stored only when the last stored entry, gT(gn),
        ' is nonzero, so each run gets one zero marker.
        gT(0) = 1
        gT(1) = gav(1)
        gn = 1

        ' Successive zero markers are collapsed, so each run leaves one 0 between its kept ends.
        For vi_0 = 2 To v_ElementCount - 1
            If gav(vi_0) = 0 Then
                If gT(gn) <> 0 Then
                    gn = gn + 1
                    gT(gn) = gav(vi_0)
                End If
            Else
                gn = gn + 1
                gT(gn) = gav(vi_0)
            End If
        Next vi_0
        gn = gn + 1

        gT(gn) = gav(v_ElementCount)


        ' For example, elements 1, 2, 3 and 5 give gav 1, 0, 3, 5. That produces name 1, the range
        ' text, name 3, PrimaryText, then name 5.
        c_Return = ""
        For vi_0 = 1 To gn
            If gT(vi_0) = 0 Then
                ' A PrimaryText before a run marker is removed, so the range text joins the
                ' previous name directly.
                If Right(c_Return, 1) = Values.PrimaryText Then
                    c_Return = Left(c_Return, Len(c_Return) - 1)
                End If
                c_Return = c_Return & StringTable.ReadString(295317)

            ElseIf vi_0 = 1 Or Right(c_Return, 1) = StringTable.ReadString(295317) Then
                c_Return = c_Return & c_Element(gT(vi_0))
            Else
                c_Return = c_Return & Values.PrimaryText & c_Element(gT(vi_0))
            End If
        Next vi_0

        BuildLabelFromIndices = c_Return
    End Function

    ''' <summary>
    ''' Returns the text after the first tag (424612) and removes one trailing character 279562 when
    ''' more than one character is left. A mask without the tag comes back unchanged.
    ''' </summary>
    Public Function ExtractAfterMarker(ByRef c_Mask As String) As String

        Dim vi_MaskLen As Integer
        Dim vi_TagPosition As Integer
        Dim c_Mask1 As String

        '   Get rid of the label tag in the mask.
        c_Mask1 = c_Mask
        vi_TagPosition = InStr(c_Mask1, StringTable.ReadString(424612))
        If vi_TagPosition > 0 Then

            vi_MaskLen = Len(c_Mask1)
            ' When the tag is the last character, the text is not cut, so the tag stays in the
            ' result.
            If vi_MaskLen > vi_TagPosition Then
                c_Mask1 = Right(c_Mask1, vi_MaskLen - vi_TagPosition)
            End If

            '   Get rid of a trailing character here.  This character happens at the
            '   end when more than one variable make up this label.
            If Right(c_Mask1, 1) = StringTable.ReadString(279562) Then
                vi_MaskLen = Len(c_Mask1)
                If vi_MaskLen > 1 Then
                    c_Mask1 = Left(c_Mask1, vi_MaskLen - 1)
                End If
            End If
        End If
        ExtractAfterMarker = c_Mask1
        c_Mask1 = ""
    End Function

    ''' <summary>
    ''' Returns the text between c_previous and c_after, or an empty string. Both are searched from
    ''' the start, so an earlier c_after blocks the match. For example, source key=val; with = and ;
    ''' gives PrevPos 4, AfterPos 8, EndPrev 5 and length 3, so the result is val.
    ''' </summary>
    Public Function ExtractBetween(ByVal c_source As String, ByVal c_previous As String, ByVal c_after As String) As String

        Dim vn_PrevPos As Integer
        Dim vn_AfterPos As Integer
        Dim c_word As String
        Dim vn_WordLen As Integer
        Dim vn_EndPrev As Integer

        vn_PrevPos = InStr(c_source, c_previous)
        vn_AfterPos = InStr(c_source, c_after)
        c_word = ""
        If (vn_PrevPos > 0) And (vn_AfterPos > vn_PrevPos) Then
            vn_EndPrev = vn_PrevPos + Len(c_previous)
            vn_WordLen = vn_AfterPos - vn_EndPrev
            If vn_WordLen > 0 Then
                c_word = Mid(c_source, vn_EndPrev, vn_WordLen)
            End If
        End If
        ExtractBetween = c_word
    End Function

    ''' <summary>
    ''' Splits a list on top-level PrimaryText while keeping separators inside phrases. Phrases are
    ''' opened and closed by the same character (388185). Top-level separators are first turned into
    ''' the marker 293509, and the final split is made on that marker.
    ''' </summary>
    Public Sub SplitNested(ByVal c_InString As String, ByRef vn_NumWords As Integer, ByRef ac_Words() As String)

        '   Phrases can contain words/elements and other phrases.
        '   However, they can exist at any level in the expression.
        '   therefore, we call it push-down stack.

        Dim c_temp As String
        Dim c_letter As String
        Dim vb_InPhrase As Boolean
        Dim vi_Length As Integer
        Dim vi_a As Integer
        Dim vi_Level As Integer
        Dim vb_InAWord As Boolean

        c_temp = ""
        vi_Length = c_InString.Length

        For vi_a = 1 To vi_Length

            c_letter = Mid(c_InString, vi_a, 1)

            '   If this character opens a phrase we are in a phrase or, if we were already
            '   in a phrase, this phrase is nested.
            If c_letter = StringTable.ReadString(388185) Then
                ' Inside a phrase, the phrase character raises the level until a word has been
                ' seen, and lowers it after that. When the level returns to 0, the phrase ends.
                If vb_InPhrase Then
                    If Not vb_InAWord Then
                        vi_Level = vi_Level + 1
                    Else                          ' Nesting occurring
                        vi_Level = vi_Level - 1   ' Compensate for it
                    End If

                    If vi_Level = 0 Then
                        vb_InPhrase = False
                    End If
                Else

                    vb_InPhrase = True
                    vi_Level = 1

                End If

                c_temp = c_temp & StringTable.ReadString(388185)

                '   If this character is a phrase separator, it
                '   effectively ends one item in the list.
            ElseIf c_letter = Values.PrimaryText Then
                If vb_InPhrase Then
                    '   If we are inside a phrase, everything in the phrase is
                    '   to be used

                    c_temp = c_temp & c_letter

                Else

                    '   Otherwise, the separator ends an item of the main list
                    c_temp = c_temp & StringTable.ReadString(293509)
                End If

                '   If the character is anything else, it simply extends the length of
                '   the current word.
            Else

                ' vb_InAWord is set here and is never set back to False. After the first word
                ' inside any phrase, every later phrase character is counted as a closing one.
                If vb_InPhrase Then
                    vb_InAWord = True
                    c_temp = c_temp & c_letter
                Else

                    c_temp = c_temp & c_letter
                End If

            End If

        Next

        '   The number of items in this list is the number of separate phrase
        '   associations within the main parent.

        vn_NumWords = SeriesModule.SplitByAnyChar(c_temp, StringTable.ReadString(293509), ac_Words)

    End Sub

End Module
End Namespace
