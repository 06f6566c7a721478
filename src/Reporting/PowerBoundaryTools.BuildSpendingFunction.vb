' Fills a GroupSequentialModule.SpendingFnType record from panel inputs and reports problems
' through ErrorMessage. Values are copied into the record in a fixed order: stage count, function
' id and parameter, error level, and optional custom cumulative spending. Then come the display
' name, optional entered boundary Zs and skipped stages, and finally binding options and a
' remapped test direction chosen by BoundaryType. Every validation failure sets ErrorMessage and
' exits at once, leaving the fields already assigned in place.
Namespace Reporting
Partial Module PowerBoundaryTools
    Public Sub BuildSpendingFunction(ByRef BoundarySpec As Integer, ByRef SideSpec As Integer, ByVal BoundaryType As Integer, ByRef BType As Reporting2.PanelObjType, ByRef BConstant As Reporting2.PanelObjType, ByRef _
    HZType As Reporting2.PanelObjType, ByRef Zs As Reporting2.PanelObjType, ByRef ErrorLevelPanel As Reporting2.PanelObjType, ByRef SkipPanel As Reporting2.PanelObjType, ByRef BindingPanel As Reporting2.PanelObjType, ByRef KeepOverlapped As Reporting2.PanelObjType, ByRef BoundZAnalyze As Reporting2.PanelObjType, ByRef TestDirection As Integer, ByRef VarCount As Integer, ByRef SpendingFn As GroupSequentialModule.SpendingFnType, ByRef NumSides As Integer, ByRef ErrorMessage As String)
        Dim BoundZInit As String
        Dim InitVals() As Double
        Dim NumInits As Integer
        Dim TwoValue As Double
        Dim t, t1, t2 As Integer
        Dim ZsEnteredArray() As Integer
        ' With SideSpec = 2 the error level is used whole; otherwise it is divided by NumSides.
        ' For example, NumSides = 2 halves 0.05 to 0.025 per side.
        If SideSpec = 2 Then TwoValue = 1.0# Else TwoValue = NumSides
        SpendingFn.NumStages = VarCount
        SpendingFn.BoundaryType = BoundaryType
        SpendingFn.FuncID = CInt(BType.V(0))
        ' Only function 0 takes its parameter from BConstant and only function 6 from HZType;
        ' every other id gets 0.
        Select Case SpendingFn.FuncID
            Case 0
                SpendingFn.FuncParm = SpecialFunctions.ToDouble2(BConstant.V(0))
            Case 6
                SpendingFn.FuncParm = SpecialFunctions.ToDouble2(HZType.V(0))
            Case Else
                SpendingFn.FuncParm = 0.0#
        End Select
        SpendingFn.TestDirection = TestDirection
        SpendingFn.ErrorLevel = SpecialFunctions.ToDouble2(ErrorLevelPanel.V(0))
        ' Both arrays are sized 0..VarCount and filled from index 1, so element 0 stays unused by
        ' this method.
        ReDim SpendingFn.FuncCustom(VarCount), SpendingFn.ZsEntered(VarCount)
        AllocateSpendingArrays(VarCount, SpendingFn)
        ' Custom spending (id 7) is read from Zs only when BoundarySpec is 0.
        If BoundarySpec = 0 AndAlso SpendingFn.FuncID = 7 Then
            BoundZInit = Trim(CStr(Zs.V(0)))
            If BoundZInit > "" Then
                ReDim InitVals(0)
                NumInits = 0
                ErrorMessage = ""
                SeriesModule.ResolveValueSpec(BoundZInit, StringTable.ReadString(533686), -1.7E+308, 1.7E+308, NumInits, InitVals, ErrorMessage)
                If (NumInits > 0) Then
                    ' The entered list must have exactly one value per stage.
                    If (NumInits <> VarCount) Then
                        ErrorMessage = StringTable.ReadString(1390331)
                        Exit Sub
                    End If
                    For t2 = 1 To VarCount
                        ' Values must be nondecreasing; a drop from one entry to the next is
                        ' rejected.
                        If InitVals(t2) < InitVals(t2 - 1) Then
                            ErrorMessage = StringTable.ReadString(1390473)
                            Exit Sub
                        End If
                    Next
                    For t1 = 1 To VarCount
                        ' Each stage gets a share of alpha proportional to its value over the last
                        ' one. With VarCount = 3, values 1, 2, 4, ErrorLevel 0.05 and TwoValue 1,
                        ' the stages get 0.0125, 0.025 and 0.05.
                        SpendingFn.FuncCustom(t1) = SpendingFn.ErrorLevel / TwoValue * (InitVals(t1) / InitVals(VarCount))
                    Next
                Else
                    ' If nothing parses, the whole error level is spent at the final stage and
                    ' earlier stages spend nothing.
                    For t = 1 To VarCount
                        If t < VarCount Then
                            SpendingFn.FuncCustom(t) = 0.0#
                        Else
                            SpendingFn.FuncCustom(t) = SpendingFn.ErrorLevel / TwoValue
                        End If
                    Next
                End If
            Else
                ' A blank Zs entry falls back to the same all-at-the-end spending.
                For t = 1 To VarCount
                    If t < VarCount Then
                        SpendingFn.FuncCustom(t) = 0.0#
                    Else
                        SpendingFn.FuncCustom(t) = SpendingFn.ErrorLevel / TwoValue
                    End If
                Next
            End If
        End If
        'Display Spending Function Name
        Select Case SpendingFn.FuncID
            Case 3
                SpendingFn.Name = StringTable.ReadString(1116142)
            Case 4
                SpendingFn.Name = StringTable.ReadString(1116167)
            Case 5
                SpendingFn.Name = StringTable.ReadString(1116202)
            Case 6
                ' Ids 6 and 0 embed their numeric parameter in the name. Id 7 embeds the raw Zs
                ' text. Ids outside 0 to 7 leave Name unchanged.
                SpendingFn.Name = StringTable.ReadString(1116233) & SpendingFn.FuncParm.ToString & StringTable.ReadString(37224)
            Case 0
                SpendingFn.Name = StringTable.ReadString(1116260) & SpendingFn.FuncParm.ToString & StringTable.ReadString(37224)
            Case 1
                SpendingFn.Name = StringTable.ReadString(1116307)
            Case 2
                SpendingFn.Name = StringTable.ReadString(1116352)
            Case 7
                SpendingFn.Name = StringTable.ReadString(1321329) & Trim(CStr(Zs.V(0))) & StringTable.ReadString(37224)
        End Select
        'Binding Init.
        SpendingFn.BoundarySpec = BoundarySpec
        'BoundZs
        If BoundarySpec = 1 Then
            ' BoundarySpec 1 requires exactly VarCount entered boundary values. A blank entry, an
            ' unparsable one or a wrong count all produce the same message.
            BoundZInit = Trim(CStr(BoundZAnalyze.V(0)))
            If BoundZInit > "" Then
                ReDim InitVals(0)
                NumInits = 0
                ErrorMessage = ""
                SeriesModule.ResolveValueSpec(BoundZInit, StringTable.ReadString(533686), -1.7E+308, 1.7E+308, NumInits, InitVals, ErrorMessage)
                If (NumInits > 0) Then
                    If (NumInits <> VarCount) Then
                        ErrorMessage = StringTable.ReadString(1390621)
                        Exit Sub
                    End If
                    For t2 = 1 To VarCount
                        SpendingFn.ZsEntered(t2) = InitVals(t2)
                    Next
                Else
                    ErrorMessage = StringTable.ReadString(1390621)
                    Exit Sub
                End If
            Else
                ErrorMessage = StringTable.ReadString(1390621)
                Exit Sub
            End If
        End If
        'BoundZSkip
        BoundZInit = Trim(CStr(SkipPanel.V(0)))
        If BoundZInit > "" Then
            ReDim InitVals(0)
            NumInits = 0
            ErrorMessage = ""
            SeriesModule.ResolveValueSpec(BoundZInit, StringTable.ReadString(533686), -1.7E+308, 1.7E+308, NumInits, InitVals, ErrorMessage)
            If (NumInits > 0) Then
                ReDim ZsEnteredArray(NumInits)
                For t = 1 To NumInits
                    ' Entries are converted with CInt, which rounds half to even, so 2.5 becomes
                    ' 2.
                    ZsEnteredArray(t) = CInt(InitVals(t))
                Next
                SpendingFn.NumSkipped = 0
                For t2 = 1 To NumInits
                    ' Entries below 1 are ignored. Entries of VarCount or more abort, so only
                    ' stages 1 to VarCount − 1 can be skipped. For example, with VarCount = 4 and
                    ' entries 0, 2, 3, NumSkipped becomes 2 and Skipped holds 2 and 3.
                    If ZsEnteredArray(t2) >= 1 Then
                        SpendingFn.NumSkipped = SpendingFn.NumSkipped + 1
                        ' Skipped grows one slot per accepted entry. Slots added before an abort
                        ' stay in the record.
                        ReDim Preserve SpendingFn.Skipped(SpendingFn.NumSkipped)
                        If ZsEnteredArray(t2) < VarCount Then
                            SpendingFn.Skipped(SpendingFn.NumSkipped) = ZsEnteredArray(t2)
                        Else
                            ErrorMessage = StringTable.ReadString(1390783)
                            Exit Sub
                        End If
                    End If
                Next
                If ErrorMessage > "" Then
                    ErrorMessage = StringTable.ReadString(1390210)
                    Exit Sub
                End If
            End If
        End If
        ' Types 0 and 1 clear Binding and KeepOverlapped; types 2 and 3 read them from their
        ' panels. Any other type leaves these fields, and the TestDirection copied earlier, as
        ' they were.
        Select Case SpendingFn.BoundaryType
            Case 0
                SpendingFn.Binding = 0
                SpendingFn.KeepOverlapped = 0
                ' TestDirection 1 becomes 0, and 2 or any other value becomes 1.
                Select Case TestDirection
                    Case 1
                        SpendingFn.TestDirection = 0
                    Case 2
                        SpendingFn.TestDirection = 1
                    Case Else
                        SpendingFn.TestDirection = 1
                End Select
            Case 1
                SpendingFn.Binding = 0
                SpendingFn.KeepOverlapped = 0
                Select Case TestDirection
                    Case 1
                        SpendingFn.TestDirection = 0
                    Case 2
                        SpendingFn.TestDirection = 1
                    Case Else
                        SpendingFn.TestDirection = 1
                End Select
            Case 2
                SpendingFn.Binding = CInt(SpecialFunctions.ToDouble2(BindingPanel.V(0)))
                SpendingFn.KeepOverlapped = CInt(SpecialFunctions.ToDouble2(KeepOverlapped.V(0)))
                ' Need to reverse TD here from LD to upper
                Select Case TestDirection
                    Case 1
                        SpendingFn.TestDirection = 1
                    Case 2
                        SpendingFn.TestDirection = 0
                    Case Else
                        SpendingFn.TestDirection = 1
                End Select
            Case 3
                SpendingFn.Binding = CInt(SpecialFunctions.ToDouble2(BindingPanel.V(0)))
                SpendingFn.KeepOverlapped = CInt(SpecialFunctions.ToDouble2(KeepOverlapped.V(0)))
                Select Case TestDirection
                    Case 1
                        SpendingFn.TestDirection = 0
                    Case 2
                        SpendingFn.TestDirection = 1
                    Case Else
                        SpendingFn.TestDirection = 1
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Members map to the integers 0 through 3, the same range as the BoundaryType cases handled in
    ''' the final Select above.
    ''' </summary>
    Public Enum SpendingKind As Integer
        First = 0
        Second = 1
        Third = 2
        Fourth = 3
    End Enum
End Module
End Namespace
