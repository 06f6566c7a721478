' Builds the control set of a form for a given procedure id. For that id, it sets the title, sizes
' the name array, and stores the name returned by each Build call of the layout object at a fixed
' index. Only id 260 builds anything. The layout's Push, SetBoundaries, Activate and Deactivate
' calls are interleaved with the Build calls in a fixed order. The array index, not the build
' order, ties each name to its slot.
Namespace Reporting
Friend Module FormControlFactory
    ''' <summary>
    ''' All five arguments are ByRef. Only title, controlCount and controlNames are reassigned here,
    ''' while layout is driven through its own methods. For any id other than 260, nothing is
    ''' written.
    ''' </summary>
    Public Sub BuildFormControls(ByRef procedureId As Integer, ByRef title As String, ByRef controlCount As Integer, ByRef controlNames() As String, ByRef layout As PanelLoader.LayoutState)
        Select Case procedureId
            ' Ids 251 to 259 match cases with no body. Visual Basic cases do not fall through, so
            ' these ids return with every argument unchanged, like unmatched ids.
            Case 251
            Case 252
            Case 253
            Case 254
            Case 255
            Case 256
            Case 257
            Case 258
            Case 259
            Case 260
                title = StringTable.ReadString(697414) ' Frequency table (multiple variables).
                controlCount = 33
                ' ReDim gives indices 0 to 33, 34 slots, and drops earlier contents because
                ' Preserve is not used. Only 27 slots get a name below: 0, 16, 17, 18, 28, 31 and
                ' 33 stay Nothing, so readers of the array must allow for empty slots.
                ReDim controlNames(controlCount)

                With layout
                    .Push(80, 460)
                    controlNames(25) = .BuildHeadingPanel(StringTable.ReadString(697425), 0, 0, 0) 'T1
                    controlNames(1) = .BuildDatabaseTextBox(StringTable.ReadString(697442), StringTable.ReadString(697463), 2116, 0, 0, 0, "", 0, 0, 0) 'Rows
                    controlNames(3) = .BuildDatabaseTextBox(StringTable.ReadString(697522), StringTable.ReadString(697463), 2117, 0, 0, 0, "", 0, 0, 0) 'Cols
                    controlNames(5) = .BuildDatabaseTextBox(StringTable.ReadString(697541), StringTable.ReadString(697558), 2115, 0, 0, 0, "", 0, 0, 0) 'Weight
                    controlNames(32) = .BuildHeadingPanel(StringTable.ReadString(697661), 0, 0, 0) 'T12
                    ' Passed in the position slot for the second label and every columns text box,
                    ' where the rows counterparts pass 0.
                    Dim columnOffset As Integer = 305

                    .SetBoundaries(2, 200)

                    controlNames(29) = .BuildLabelTitle(StringTable.ReadString(697774), 0, 0, 0, 0) 'Label The Actual Table

                    .Deactivate() 'new Line

                    controlNames(30) = .BuildLabelTitle(StringTable.ReadString(697841), columnOffset, 0, 0, 0)

                    .Activate() 'Tab

                    ' Five rows/columns pairs follow, filling indices 6 to 15. Even indices use
                    ' code 2120 with position 0, and odd ones use 2121 with columnOffset. All
                    ' share the same second string, so only the first string differs per entry.
                    controlNames(6) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_31, StringTable.ReadString(697906), StringTable.ReadString(574783), 2120, 0, 0, 0, "", 0, 0, 0) ' Rows

                    .Deactivate() 'new Line
                    controlNames(7) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_31, StringTable.ReadString(697981), StringTable.ReadString(574783), 2121, 0, columnOffset, 0, "", 0, 0, 0) ' Columns

                    .Activate() 'Tab

                    controlNames(8) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_31, StringTable.ReadString(698054), StringTable.ReadString(574783), 2120, 0, 0, 0, "", 0, 0, 0) ' Rows

                    .Deactivate() 'new Line
                    controlNames(9) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_31, StringTable.ReadString(698127), StringTable.ReadString(574783), 2121, 0, columnOffset, 0, "", 0, 0, 0) ' Columns

                    .Activate() 'Tab

                    controlNames(10) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_31, StringTable.ReadString(698200), StringTable.ReadString(574783), 2120, 0, 0, 0, "", 0, 0, 0) ' Rows

                    .Deactivate() 'new Line
                    controlNames(11) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_31, StringTable.ReadString(698273), StringTable.ReadString(574783), 2121, 0, columnOffset, 0, "", 0, 0, 0) ' Columns

                    .Activate() 'Tab

                    controlNames(12) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_31, StringTable.ReadString(698346), StringTable.ReadString(574783), 2120, 0, 0, 0, "", 0, 0, 0) ' Rows

                    .Deactivate() 'new Line
                    controlNames(13) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_31, StringTable.ReadString(698419), StringTable.ReadString(574783), 2121, 0, columnOffset, 0, "", 0, 0, 0) ' Columns

                    .Activate() 'Tab

                    controlNames(14) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_31, StringTable.ReadString(698492), StringTable.ReadString(574783), 2120, 0, 0, 0, "", 0, 0, 0) ' Rows

                    .Deactivate() 'new Line
                    controlNames(15) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_31, StringTable.ReadString(698565), StringTable.ReadString(574783), 2121, 0, columnOffset, 0, "", 0, 0, 0) ' Columns
                    .Activate() 'Tab

                    ' This block and the one under the T3 heading use the same calls and strings.
                    ' They differ only in heading text, the multi-line code (2118 here, 2119
                    ' there) and the slots filled (2, 19, 21, 22 against 4, 20, 23, 24).
                    controlNames(26) = .BuildHeadingPanel(StringTable.ReadString(698638), 0, 0, 0) ' T2
                    ' The same 185, 140 is set again before the T3 block, so both multi-line boxes
                    ' are built after identical boundary calls.
                    .SetBoundaries(185, 140)

                    controlNames(2) = .BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_30, StringTable.ReadString(698681), StringTable.ReadString(599668), 2118, 1, 360, 0, 0, "", 0, 0) ' Rows Multi Line Box


                    controlNames(21) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(698734), "", 2123, 0, 0, 0, 0, "", 0, 0, 0, 0) 'Summary Stats Label
                    controlNames(22) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(698769), "", 2124, 0, 0, 0, 0, "", 0, 0, 0, 0) 'Block Plot Label
                    ' Code 2122 and this label string are reused for slot 20, as are 2123 and 2124
                    ' for slots 23 and 24. Matching names to their blocks therefore relies on the
                    ' slot index.
                    controlNames(19) = .BuildCheckBox(StringTable.ReadString(698802), 1, 2122, 0, "", 0, 0) 'DropDownBox Style Selection

                    controlNames(27) = .BuildHeadingPanel(StringTable.ReadString(698861), 0, 0, 0) ' T3
                    .SetBoundaries(185, 140)
                    controlNames(4) = .BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_30, StringTable.ReadString(698904), StringTable.ReadString(599668), 2119, 1, 360, 0, 0, "", 0, 0) ' Cols Multi Line Box

                    controlNames(23) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(698734), "", 2123, 0, 0, 0, 0, "", 0, 0, 0, 0) 'Summary Stats Label
                    controlNames(24) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(698769), "", 2124, 0, 0, 0, 0, "", 0, 0, 0, 0) 'Block Plot Label
                    controlNames(20) = .BuildCheckBox(StringTable.ReadString(698802), 1, 2122, 0, "", 0, 0) 'DropDownBox Style Selection
                End With

        End Select
    End Sub
End Module
End Namespace
