Namespace Reporting
Partial Module PanelLoader


#Region "Cross Tabulation, 2020"



    ''' <summary>
    ''' Builds the grid text as two counts each followed by cDelim (rows, then columns), then every
    ''' cell in row order with cCRLF between cells. For example, CrossTab with MaxRows 2 and MaxCol
    ''' 3 gives counts 4 and 4, then 16 cells joined by 15 separators.
    ''' </summary>
    Friend Function BuildGridSpec(ByVal _Procedure As ZENDEZO.Enums.PanelKind, ByVal MaxRows As Integer, ByVal MaxCol As Integer) As String

        Dim AddString As String
        Dim c1 As Integer
        Dim r1 As Integer

        Dim cDelim As String = StringTable.ReadString(293506)
        Dim cCRLF As String = StringTable.ReadString(293509)

        ' A PanelKind other than these two leaves AddString unassigned, so Nothing is returned.
        Select Case _Procedure
            ' CrossTab has two header lines plus one line per row, so the row count is MaxRows +
            ' 2. A row-label column is added before the data, so the column count is MaxCol + 1.
            Case ZENDEZO.Enums.PanelKind.P164_CrossTab2020
                'New Line
                AddString = CStr(MaxRows + 2) & cDelim
                AddString = AddString & CStr(MaxCol + 1) & cDelim

                'Make Column Headers
                AddString = AddString & "" & cCRLF & StringTable.ReadString(293512) & cCRLF 'Col of Row Header
                ' Starts at 2 because the header text above already fills the second cell of this
                ' line. With MaxCol = 1 the loop does not run.
                For c1 = 2 To MaxCol
                    AddString = AddString & "" & cCRLF
                Next c1

                '2nd line for each Column Header
                AddString = AddString & StringTable.ReadString(293569) & cCRLF
                For c1 = 1 To MaxCol
                    AddString = AddString & StringTable.ReadString(293541) & CStr(c1) & StringTable.ReadString(279562) & cCRLF
                Next c1

                ' Go through each row
                For r1 = 1 To MaxRows

                    'Make New line
                    AddString = AddString & StringTable.ReadString(293541) & CStr(r1) & StringTable.ReadString(279562) & cCRLF


                    'Go through each column
                    For c1 = 1 To MaxCol

                        'Add cell and delimiter
                        Dim Val As String = ""
                        ' Only the last cell of the last row has no separator after it. Every
                        ' other cell is followed by cCRLF, which keeps the cell count at rows ×
                        ' columns.
                        If r1 < MaxRows Or c1 < MaxCol Then
                            Val = cCRLF
                        Else
                            Val = ""
                        End If
                        AddString = AddString & "" & Val
                    Next c1

                Next r1
            ' FreqTables has a single header line, so the row count is MaxRows + 1. For example,
            ' MaxRows 2 and MaxCol 3 gives counts 3 and 4.
            Case ZENDEZO.Enums.PanelKind.P166_FreqTables
                AddString = CStr(MaxRows + 1) & cDelim
                AddString = AddString & CStr(MaxCol + 1) & cDelim
                'no corner cell with FreqTables

                AddString = AddString & "" & cCRLF
                'Make 1 line vars
                For c1 = 1 To MaxCol
                    AddString = AddString & StringTable.ReadString(293556) & CStr(c1) & StringTable.ReadString(279562) & cCRLF
                Next c1


                ' Go Through Each row
                For r1 = 1 To MaxRows

                    AddString = AddString & StringTable.ReadString(293592) & CStr(r1) & StringTable.ReadString(279562) & cCRLF

                    'For each column
                    For c1 = 1 To MaxCol

                        'add cell and delimiter
                        Dim Val As String = ""
                        If r1 < MaxRows Or c1 < MaxCol Then
                            Val = cCRLF
                        Else
                            Val = ""
                        End If
                        AddString = AddString & "" & Val
                    Next c1

                Next r1

        End Select

        Return (AddString)

    End Function


#End Region


    ''' <summary>
    ''' Checks if a number in a string which is possibly non-numeric.  Returns the
    ''' number if numeric, or 0 if not numeric.  Checks a min/max.
    ''' Use when we expect an integer, non-strict checking.
    ''' </summary>
    ''' <param name="Text"></param>
    ''' <param name="Min"></param>
    ''' <param name="Max"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function ParseClamped(ByVal Text As String, ByVal Min As Integer, ByVal Max As Integer) As Integer

        'Set default error value
        ParseClamped = 0

        Try
            If IsNumeric(Text) Then

                ' IsNumeric accepts decimals and CInt rounds halves to even: "2.5" gives 2 and
                ' "3.5" gives 4. A value outside the Integer range throws, and the Catch returns
                ' 0.
                ParseClamped = CInt(Text)

                ' Min is checked before Max. With Min 1 and Max 10, "15" returns 10 and "-3"
                ' returns 1.
                If ParseClamped < Min Then
                    ParseClamped = Min
                    Exit Function
                End If
                If ParseClamped > Max Then
                    ParseClamped = Max
                    Exit Function
                End If
            Else
                ' The 0 error value is not clamped, so it can fall outside Min..Max. It also
                ' cannot be told apart from a parsed "0".
                ParseClamped = 0 'Default error value of 0
            End If
        Catch ex As Exception
            ParseClamped = 0 'Default error value of 0
        End Try

    End Function


    ''' <summary>
    ''' Parses a string with possible column #'s and/or ranges to determine
    ''' if a column should be ordinal.
    ''' </summary>
    ''' <param name="Parse"></param>
    ''' <param name="NumFields"></param>
    ''' <param name="ExactFields"></param>
    ''' <param name="Ordinal"></param>
    ''' <param name="OrdinalEnd"></param>
    ''' <remarks></remarks>
    Friend Sub ParseFieldSpec(ByVal Parse As String, ByVal NumFields As Integer, ByRef ExactFields As Integer, ByRef Ordinal() As Integer, ByRef OrdinalEnd() As Integer)

        'Parse out "?" type options.  Also range parsing to set Ordinal codes
        Dim FieldNum() As String
        Dim FieldNum1() As String
        Dim JoinSent As String = StringTable.ReadString(244252)
        Dim JoinWithin As String = StringTable.ReadString(37484)
        Dim c As Integer, d As Integer
        Dim NumWithinFields As Integer
        Dim NumSubFields As Integer

        ' SplitEntryTokens fills FieldNum first. The same array is then reused for the split of
        ' Parse.
        ReDim FieldNum(0), FieldNum1(0)

        'Now we split it up
        ExactFields = SeriesModule.SplitEntryTokens(NumFields, FieldNum)

        ' Both arrays run from 0 to ExactFields. Only indexes 1 and up are set or read.
        ReDim Ordinal(ExactFields)
        'dim 1 longer than others
        ReDim OrdinalEnd(ExactFields)


        'Initialize factors to nonordinal
        '   (With this, user can just put in the factors if desired)
        For d = 1 To ExactFields
            Ordinal(d) = 0 '0=non-ordinal factor
            ' By default each field's range ends at itself, which is a range of one field.
            OrdinalEnd(d) = d
        Next d


        ' An empty Parse keeps every field non-ordinal with a range of one.
        If Len(Parse) > 0 Then
            'First separate the factor and ranges
            NumWithinFields = SeriesModule.SplitByAnyChar(Parse, JoinSent, FieldNum)

            'Loops through each field
            For c = 1 To NumWithinFields

                'Checking if it is a range
                If InStr(FieldNum(c), JoinWithin) <> 0 Then
                    NumSubFields = SeriesModule.SplitByAnyChar(FieldNum(c), JoinWithin, FieldNum1)
                ElseIf InStr(FieldNum(c), StringTable.ReadString(201514)) <> 0 Then
                    ' An entry without JoinWithin is split on this second separator instead.
                    NumSubFields = SeriesModule.SplitByAnyChar(FieldNum(c), StringTable.ReadString(201514), FieldNum1)
                End If

                ' An entry is read as field number, ordinal flag, then optional range end. For
                ' example, "3", "1", "5" sets Ordinal(3) = 1 and OrdinalEnd(3) = 5.
                If IsNumeric(FieldNum1(1)) Then
                    If CInt(FieldNum1(1)) <= ExactFields Then
                        If NumSubFields >= 2 Then
                            ' Only a flag equal to 1 marks the field ordinal. Any other number
                            ' clears it. A non-numeric flag or end makes CDbl or CInt throw, and
                            ' there is no handler here, so the exception reaches the caller.
                            Ordinal(CInt(FieldNum1(1))) = If(CDbl(FieldNum1(2)) = 1, 1, 0)
                        End If
                        If NumSubFields >= 3 Then 'Range has start and end
                            ' A range end greater than ExactFields is ignored, and the default end
                            ' is kept.
                            If CInt(FieldNum1(3)) <= ExactFields Then
                                OrdinalEnd(CInt(FieldNum1(1))) = CInt(FieldNum1(3)) 'End range
                            End If
                        End If
                    End If
                End If

            Next c

        End If

    End Sub


    ''' <summary>
    ''' Builds a delimited list of the selected fields with their checked state
    ''' and their position in the list.
    ''' </summary>
    ''' <param name="fldList1"></param>
    ''' <param name="NumFields"></param>
    ''' <remarks></remarks>
    Friend Function BuildCheckedItemsText(ByRef fldList1 As CheckedListBox, ByVal NumFields As Integer) As String
        Dim FieldNum() As String
        Dim CurLocation As Integer
        Dim JoinSent As String, JoinWithin As String
        Dim NumFactors As Integer
        Dim Result As String = ""

        JoinSent = StringTable.ReadString(244252)
        JoinWithin = StringTable.ReadString(37484)

        ReDim FieldNum(0)
        ' Each token must match a list item exactly. Otherwise IndexOf returns -1 and
        ' GetItemChecked throws.
        NumFactors = SeriesModule.SplitEntryTokens(NumFields, FieldNum)

        Dim c1 As Integer
        With fldList1
            For c1 = 1 To NumFactors
                'CurLocation will be the index (0-based) in the CheckedListBox
                CurLocation = .Items.IndexOf(FieldNum(c1))
                ' Each entry is the token number, then 1 or 0 for its checked state, then its
                ' 1-based list position. These are joined with the same JoinWithin and JoinSent
                ' strings that ParseFieldSpec splits on. JoinSent is left off only after the entry
                ' whose number equals the list's item count.
                Result = Result & CStr(c1) & JoinWithin & CStr(If(.GetItemChecked(CurLocation), 1, 0)) & JoinWithin & CStr(CurLocation + 1) & If(c1 <> .Items.Count, JoinSent, "")
            Next c1
        End With

        Return Result

    End Function


    ''' <summary>
    ''' Sets the text colors of the field textboxes of a panel.
    ''' </summary>
    ''' <param name="PanelType"></param>
    ''' <param name="PanelIndex"></param>
    ''' <remarks></remarks>
    Public Sub ApplyPanelRules(ByVal PanelType As PanelKind, ByVal PanelIndex As Integer)
        Dim c1 As Integer

        With GlobalSettings.OpenPanels(PanelIndex)
            Select Case PanelType
                Case PanelKind.SingleList, PanelKind.TwoLists
                    For c1 = 1 To .NumFields
                        Select Case .PanelObjects(c1).Type
                            ' These are the only object types IsFieldRequired can return True for.
                            ' Any other type would show red unless its text matched the default.
                            Case 5, 13, 31, 49, 0, 30, 99
                                ApplyTextColor(.Textbox1(c1), c1, .PanelObjects, .ProcIdNum, True)
                        End Select
                    Next
            End Select
        End With

    End Sub


    ''' <summary>
    ''' Sets the textbox font color: the default value or a valid entry shows
    ''' in the normal color, anything else in red.
    ''' </summary>
    ''' <param name="Textbox1"></param>
    ''' <param name="iIndex">Index of Panel Proc Object</param>
    ''' <param name="VarObj">Panel Proc Parsed Object Array</param>
    ''' <param name="ProcIdNum">ProcID</param>
    ''' <param name="ForeColor"></param>
    ''' <remarks></remarks>
    Public Sub ApplyTextColor(ByRef Textbox1 As TextBox, ByRef iIndex As Integer, ByRef VarObj() As Reporting2.PanelObjType, ByVal ProcIdNum As Integer, ByVal ForeColor As Boolean, Optional ByRef Verify_Response As String = "")
        'Updates panel proc objects on Panel Procedures

        With Textbox1

            'Default or '' setting is same process for all objects
            If Trim(.Text) = VarObj(iIndex).D(0) Then

                ' Text equal to the default D(0) is shown in the normal color without being
                ' parsed.
                .ForeColor = System.Drawing.SystemColors.ControlText

            ElseIf IsFieldRequired(.Text, VarObj, iIndex, Verify_Response, ProcIdNum) Then
                'Not a default option, try again
                .ForeColor = System.Drawing.SystemColors.ControlText

            Else

                .ForeColor = System.Drawing.Color.Red

            End If

        End With

    End Sub


    ''' <summary>
    ''' Checks whether the entry of a panel proc object is valid.
    ''' </summary>
    ''' <param name="Text"></param>
    ''' <param name="VarObj"></param>
    ''' <param name="iIndex"></param>
    ''' <param name="Verify_Response"></param>
    ''' <param name="ProcIdNum"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsFieldRequired(ByVal Text As String, ByRef VarObj() As Reporting2.PanelObjType, ByVal iIndex As Integer, ByRef Verify_Response As String, ByVal ProcIdNum As Integer) As Boolean
        Dim NumFound As Integer, Count As Integer
        Dim bOK As Boolean
        Dim FactorList(0) As Factors.FactorType
        Dim FieldNum(0) As Integer
        bOK = False
        Dim Kind As ValueKind
        Dim Items() As Integer
        Dim Item As Integer
        Dim Expanded As String

        Try
            ' Blank or whitespace-only text returns False.
            If Trim(Text) <> "" Then

                ' ProcIdNum and iIndex choose how the entry is parsed. Any ProcIdNum not listed
                ' becomes Unknown, which is parsed the same way as Plain.
                Select Case ProcIdNum
                    Case 260, 537
                        Kind = ValueKind.Skip
                    Case 152, 157, 158, 159, 373, 427
                        Select Case iIndex
                            Case 247
                                Kind = ValueKind.Wrapped
                            Case Else
                                Kind = ValueKind.Plain
                        End Select
                    Case 160, 383, 384
                        Select Case iIndex
                            Case 98
                                Kind = ValueKind.Wrapped
                            Case Else
                                Kind = ValueKind.Plain
                        End Select
                    Case 386, 389
                        Select Case iIndex
                            Case 98
                                Kind = ValueKind.Wrapped
                            Case 71
                                Kind = ValueKind.Wrapped
                            Case Else
                                Kind = ValueKind.Plain
                        End Select
                    Case 390, 161
                        Select Case iIndex
                            Case 1
                                Kind = ValueKind.Replaced
                            Case 21
                                Kind = ValueKind.Wrapped
                            Case Else
                                Kind = ValueKind.Plain
                        End Select
                    Case 162, 421, 422, 423, 381
                        Select Case iIndex
                            Case 10
                                Kind = ValueKind.Wrapped
                            Case Else
                                Kind = ValueKind.Plain
                        End Select
                    Case 286, 156
                        Select Case iIndex
                            Case 247
                                Kind = ValueKind.ArrayItems
                            Case Else
                                Kind = ValueKind.Plain
                        End Select
                    Case 171, 372
                        ReDim Items(100)
                        ' This fills Items(1) to Items(86) with 3, 7, 11 … 343.
                        For Item = 3 To 343 Step 4
                            Count = Count + 1
                            Items(Count) = Item
                        Next
                        If Items.Contains(iIndex) Then
                            ' The object right after the field acts as a switch. When its V(0) is
                            ' 1, the field is parsed as array items. iIndex + 1 must be within
                            ' VarObj.
                            If VarObj(iIndex + 1).V(0) = 1 Then
                                Kind = ValueKind.ArrayItems
                            Else
                                Kind = ValueKind.Plain
                            End If
                        Else
                            Kind = ValueKind.Plain
                        End If
                        ReDim Items(0)
                    Case Else
                        Kind = ValueKind.Unknown
                End Select

                Select Case Kind
                    Case ValueKind.Skip
                        ' Skip returns True before the type check below, so any non-blank text
                        ' passes.
                        Return True
                    Case ValueKind.Plain, ValueKind.Unknown
                        SpecParser.ParseIndexList(0, Text, GlobalSettings.FirstRowIndex, NumFound, FieldNum, True, Verify_Response)
                    Case ValueKind.Replaced
                        ' Replaced, Wrapped and ArrayItems parse the object's stored V(0), not
                        ' Text. V(0) must therefore already hold the entry.
                        Expanded = Replace(CStr(VarObj(iIndex).V(0)), StringTable.ReadString(37525), StringTable.ReadString(1192245))
                        ModelBuilder2.ParseFactors(Expanded, 0, 0, NumFound, FactorList, True, Verify_Response)
                    Case ValueKind.Wrapped
                        ModelBuilder2.ParseFactors(VarObj(iIndex).V(0), 0, 0, NumFound, FactorList, True, Verify_Response)
                    Case ValueKind.ArrayItems
                        SpecParser.BuildFactors(VarObj(iIndex).V(0), 0, 0, NumFound, FactorList)
                End Select

                ' Types 5, 13, 31 and 49 need exactly one item. Types 0, 30 and 99 need one or
                ' more. In both cases the parse must leave Verify_Response empty. Every other type
                ' returns False.
                Select Case VarObj(iIndex).Type
                    Case 5, 13, 31, 49
                        If NumFound = 1 And Verify_Response = "" Then
                            bOK = True
                        End If
                    Case 0, 30, 99
                        If NumFound >= 1 And Verify_Response = "" Then
                            bOK = True
                        End If
                End Select

            End If
        Catch ex As Exception
            ' Any parse exception counts as invalid.
            bOK = False
        End Try

        Return bOK

    End Function


    ''' <summary>
    ''' Checks a number textbox and sets its font color.
    ''' </summary>
    ''' <param name="tb"></param>
    ''' <param name="bZeroOK"></param>
    ''' <remarks></remarks>
    Public Function ValidateInput(ByRef tb As TextBox, ByVal bZeroOK As Boolean, Optional ByVal bComma As Boolean = False, Optional ByVal ProcName As String = "") As Integer
        Dim iNumF As Integer
        Dim Verify_Response As String
        Dim bDoNotWarn As Boolean
        Dim FieldNum() As Integer

        With tb

            'Need to trim everything to handle case where user enters only a space into textbox
            If Trim(.Text) <> "" Then
                ReDim FieldNum(0)
                Verify_Response = ""

                SpecParser.ParseIndexList(0, Trim(.Text), GlobalSettings.FirstRowIndex, iNumF, FieldNum, True, Verify_Response)

                ' When bZeroOK is True, any count of one or more is accepted. Otherwise exactly
                ' one item is required.
                If bZeroOK Then

                    If iNumF >= 1 And Verify_Response = "" Then
                        bDoNotWarn = True
                    End If

                ElseIf iNumF = 1 And Verify_Response = "" Then
                    bDoNotWarn = True

                End If

                If bDoNotWarn Then
                    .ForeColor = SystemColors.ControlText
                Else
                    .ForeColor = Color.Red
                End If

            End If

        End With

        ' The count is returned even when the text is shown red. Blank text leaves the color
        ' unchanged and returns 0.
        Return iNumF

    End Function


    ''' <summary>
    ''' This overload parses the same way but sets no color and ignores bZeroOK. Blank text returns
    ''' 0.
    ''' </summary>
    Public Function ValidateInput(ByRef tb As String, ByVal bZeroOK As Boolean) As Integer
        Dim iNumF As Integer

        'Need to trim everything to handle case where user enters only a space into textbox
        If Trim(tb) <> "" Then
            Dim Verify_Response As String
            Dim FieldNum(0) As Integer
            Verify_Response = ""

            SpecParser.ParseIndexList(0, Trim(tb), GlobalSettings.FirstRowIndex, iNumF, FieldNum, True, Verify_Response)
        End If

        Return iNumF

    End Function


    Public Function IsBlank(ByVal tb As String) As Boolean

        ' Whitespace-only text counts as blank, and so does Nothing, since Trim returns "" for it.
        If Trim(tb) = "" Then
            Return True
        Else
            Return False
        End If

    End Function


    Public NotInheritable Class OptionSet
        Friend Count As Integer
        Friend Items() As Entry

        Public Sub Reset()
            With Me
                .Count = 0
                ' This leaves only slot 0, which is never filled by Add. It also works before the
                ' first Add.
                ReDim Preserve .Items(.Count)
            End With
        End Sub

        Public Sub Add(ByVal Column As Integer, ByVal Row As Integer, ByVal Width As Integer, ByVal Height As Integer, ByVal Style As Integer, ByVal Key As String, ByVal Caption As String)
            ' Items is 1-based, so Count is always the index of the last entry. Each Add copies
            ' the whole array to grow it by one.
            Count = Count + 1
            ReDim Preserve Items(Count)
            With Items(Count)
                .Column = Column
                .Row = Row
                .Width = Width
                .Height = Height
                .Style = Style
                .Key = Key
                .Caption = Caption
            End With
        End Sub
    End Class


    Partial Public Structure LayoutState
        Public ColumnCount As Integer
        Public IsCompact As Boolean
        Public RunningOffset As Integer
        Public Margin As Integer
        Public Spacing As Integer
        Public Padding As Integer
        Public Mode As FieldKind
        Public PreviousKind As FieldKind
        Public NextKind As FieldKind
        Public Steps() As LayoutStep
        Public LabelWidth As Integer
        Public ButtonWidth As Integer
        Public GapWidth As Integer
        Public HeightUnits As Integer
        Public RowHeight As Integer
        Public IsWide As Boolean
        Public IsFirstRow As Boolean
        Public ExtraOne As Integer
        Public ExtraTwo As Integer
        Public ExtraThree As Integer
        Public ExtraFour As Integer
        Public ExtraFive As Integer
        Public ExtraSix As Integer
        Public ExtraSeven As Integer
        Public ExtraEight As Integer
        Public ExtraNine As Integer
        Public IsSpaced As Boolean
        Public IsStacked As Boolean
        Public ItemCount As Integer
        Public Items() As LayoutItem
    End Structure


End Module
End Namespace
