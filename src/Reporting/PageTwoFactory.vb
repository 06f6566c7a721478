' Fills in a form's title, its highest control index and an array of built control strings for one
' procedure id, with every caption read from StringTable and every control string returned by the
' LayoutState builder. Only id 136 sets anything. It sizes the array and then lays out a heading
' panel followed by that panel's controls, section after section. Each control is built through
' the one shared layout object, so the order of calls on it is the order in which controls are
' placed. Deactivate/Activate pairs and the save, restore and snapshot calls bracket groups of
' controls within that sequence.
Namespace Reporting
Module PageTwoFactory
''' <summary>
''' All parameters are ByRef, so the caller sees the new title, the bound and the reallocated array.
''' The layout state is also changed in place.
''' </summary>
Public Sub ConfigureFormPageTwo(ByRef procId As Integer, ByRef formTitle As String, ByRef upperBound As Integer, ByRef controlTexts() As String, ByRef layout As PanelLoader.LayoutState)

    ' The listed ids other than 136 have empty branches, and there is no Case Else. Any id except
    ' 136 therefore returns with every argument unchanged.
    Select Case procId
        Case 131

        Case 132

        Case 133

        Case 134

        Case 135

        Case 136
            formTitle = StringTable.ReadString(635351)
            upperBound = 118
            ' ReDim without Preserve drops the caller's old contents and gives indices 0 to 118.
            ' Index 118 is the highest one written below, at the labelsign title. Slots 0, 76 to
            ' 80, 98 to 100 and 107 to 109 are never assigned and stay Nothing.
            ReDim controlTexts(upperBound)
            layout.Push(123, 200)    'row top
controlTexts(101) = layout.BuildHeadingPanel(StringTable.ReadString(635408), 0, 0, 0)    'frametextbox
controlTexts(1) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635445), StringTable.ReadString(574452), 1379, 0, 0, 0, "", 0, 0, 0)    'textbox lambda
controlTexts(102) = layout.BuildHeadingPanel(StringTable.ReadString(635484), 0, 0, 0)    'framelist
controlTexts(81) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(635525), StringTable.ReadString(599668), 1383, 2, 420, 0, 0, "", 0, 0)    'textboxmultiline variable list
controlTexts(82) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 1384, 0, 0, 0, "", 0, 0, 0)    'textbox tolerance
controlTexts(103) = layout.BuildHeadingPanel(StringTable.ReadString(635560), 0, 0, 0)    'framesearch
Dim columnsearch As Integer = 3
Dim lirowsearch As Integer = 280
Dim minrowsearch As Integer = 200
layout.SetPosition2(columnsearch)
controlTexts(114) = layout.BuildLabelTitle(StringTable.ReadString(635621), 0, 0, 0, 0)    'labelfind
layout.Deactivate()
controlTexts(115) = layout.BuildLabelTitle(StringTable.ReadString(635660), lirowsearch, 0, 0, 0)    'labeles
layout.Activate()
Dim widthsearch As Integer = 220
Dim ibase As Integer   'fila
Dim jbase As Integer = 2 'columna
Dim widthlists As Double
' Builds nine search rows, with jbase taking the values 2, 4 and so on up to 18. Each row puts its
' textbox in the even slot and its combo in the next odd slot, so the loop fills slots 2 to 19.
Do              ' bucle 
    ' jbase is always even, so the Double holds the whole numbers 1 to 9. That number is joined
    ' between two table strings as the row caption, so jbase 6 gives row 3.
    widthlists = jbase / 2
    ' columna es base/2 
    controlTexts(jbase) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635693) & SpecialFunctions.IntegerPart(widthlists) & StringTable.ReadString(635738), StringTable.ReadString(574783), 1377, 0, 0, 0, "", 0, 0, 0)
    layout.Deactivate()
    ' The combo is built while layout is deactivated and gets lirowsearch and widthsearch as
    ' arguments. The textbox before it gets zeros in those positions.
    controlTexts(jbase + 1) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(635747), "", 561, 1378, widthsearch, lirowsearch, 0, "", 0, 0, 0)
    layout.Activate()
    jbase += 2
Loop Until jbase > 18
' These assignments repeat the values set above before the where section is pushed.
columnsearch = 3
lirowsearch = 280
Dim colwherex As Integer = 425
minrowsearch = 200
Dim widthx As Integer = 130
Dim widthsign As Integer = 140
layout.Push(columnsearch, minrowsearch, -3)
controlTexts(104) = layout.BuildHeadingPanel(StringTable.ReadString(635796), 0, 0, 0)    'framewhere
controlTexts(117) = layout.BuildLabelTitle(StringTable.ReadString(635845), 0, 0, 0, 0)    'labelx
layout.Deactivate()
controlTexts(116) = layout.BuildLabelTitle(StringTable.ReadString(635886), lirowsearch, 0, 0, 0)    'labelBigger
controlTexts(118) = layout.BuildLabelTitle(StringTable.ReadString(635919), colwherex, 0, 0, 0)    'labelsign
layout.Activate()
' ibase runs 25, 28 and so on up to 73, which is 17 rows. Each row fills three consecutive slots,
' so the loop covers slots 25 to 75.
ibase = 25
Do
    ' Only the first row's textbox uses the default string 574452. All later rows use 574783, the
    ' same one the search textboxes use.
    If ibase = 25 Then
        ' The caption number is 1 + (ibase - 24) / 3 with floating division. For ibase 25 this
        ' gives 1.33, for ibase 28 it gives 2.33, and for ibase 73 it gives 17.33, before
        ' SpecialFunctions.IntegerPart is applied.
        controlTexts(ibase) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635952) & SpecialFunctions.IntegerPart(1 + (ibase - 24) / 3) & StringTable.ReadString(635738), StringTable.ReadString(574452), 1380, 0, 0, 0, "", 0, 0, 0)    'textbox value variable
        layout.Deactivate()
    Else
        controlTexts(ibase) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635952) & SpecialFunctions.IntegerPart(1 + (ibase - 24) / 3) & StringTable.ReadString(635738), StringTable.ReadString(574783), 1380, 0, 0, 0, "", 0, 0, 0)    'textbox value variable
        layout.Deactivate()
    End If
    ' Both combos of a row are built while layout is deactivated, so they follow the row's
    ' textbox. They get lirowsearch and colwherex as position arguments, the same values used for
    ' the labelBigger and labelsign titles.
    controlTexts(ibase + 1) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(635999), StringTable.ReadString(28406), 562, 1381, widthx, lirowsearch, 0, "", 0, 0, 0)
    controlTexts(ibase + 2) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(636048), "", 563, 1382, widthsign, colwherex, 0, "", 0, 0, 0)
    layout.Activate()
    ibase += 3
Loop Until ibase > 73
controlTexts(105) = layout.BuildHeadingPanel(StringTable.ReadString(383152), 0, 0, 0)    'behavior
' SaveState and RestoreState pair up around the first pair of behavior controls.
' CaptureSnapshot(True) and RestoreSnapshot(True) pair up around the whole block, so the
' SetPositions reset only affects the two combos built in between.
layout.SetBoundaries(135, 200)  'row top
layout.SaveState()   'columnas     
controlTexts(20) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(624347), StringTable.ReadString(574452), 1386, 171, 0, 0, "", 0, 0, 0)    'textbox lab
controlTexts(21) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(624386), 0, 239, 1392, 0, 0, 0, "", 0, 0, 0)   'list last columns
layout.CaptureSnapshot(True)   'incremento linea
layout.RestoreState()       'reset columna a 2
layout.SetPositions(400, 118, 120)   'reset row
controlTexts(22) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(636097), StringTable.ReadString(600962), 564, 863, 0, 0, 0, "", 0, 0, 0)   'combo type variable
controlTexts(24) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(636130), StringTable.ReadString(624591), 565, 864, 0, 0, 0, "", 0, 0, 0)   'combo comparison
layout.RestoreSnapshot(True)
' The slots of the four controls built in this behavior block are passed to AddExtra. Slot 23 is
' left out; it is built later under the visual panel.
Dim x As Integer() = {20, 21, 22, 24}
layout.AddExtra(x)
controlTexts(106) = layout.BuildHeadingPanel(StringTable.ReadString(636157), 0, 0, 0)   'visual
layout.SetBoundaries(135, 171)
controlTexts(23) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(636180), StringTable.ReadString(574452), 1385, 0, 0, 0, "", 0, 0, 0)    'textbox txt
' The message section starts from a new Push with its own values. It does not continue from the
' boundaries set for the visual panel.
layout.Push(170, 110)    'row top
'framemessage
controlTexts(110) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
'labels with menus
controlTexts(87) = layout.BuildCheckBox(StringTable.ReadString(581528), 1, 226, 0, "", 0, 0)       'lab text
' The three text check boxes pass 1 and 226, while the lab and var value boxes pass 0 with their
' own ids. The symbol value box mixes the two, passing 1 with 1390.
controlTexts(88) = layout.BuildCheckBox(StringTable.ReadString(636223), 1, 226, 0, "", 0, 0)       'var text
controlTexts(89) = layout.BuildCheckBox(StringTable.ReadString(636260), 1, 226, 0, "", 0, 0)      'symbol text
controlTexts(94) = layout.BuildCheckBox(StringTable.ReadString(636291), 0, 1389, 0, "", 0, 0)     'lab value
controlTexts(95) = layout.BuildCheckBox(StringTable.ReadString(636326), 0, 1390, 0, "", 0, 0)     'var value
controlTexts(96) = layout.BuildCheckBox(StringTable.ReadString(636371), 1, 1390, 0, "", 0, 0)      'symbol value
'frame where
controlTexts(111) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
'valuesbase list with menu
controlTexts(97) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(608378), 3, 566, 1393, 150, 0, 0, "", 0, 0, 0)   'list values base
controlTexts(112) = layout.BuildSubHeadingPanel(StringTable.ReadString(636422), 0, 0, 0, 0)    'labels 
'thres combos
controlTexts(83) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(636479), StringTable.ReadString(20647), 111, 1387, 0, 0, 0, "", 0, 0, 0)
controlTexts(84) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(636520), StringTable.ReadString(20644), 111, 1387, 0, 0, 0, "", 0, 0, 0)
controlTexts(85) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(636567), StringTable.ReadString(28409), 554, 1388, 0, 0, 0, "", 0, 0, 0)
controlTexts(86) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(636586), StringTable.ReadString(20641), 111, 1391, 0, 0, 0, "", 0, 0, 0)  'combo textbox
controlTexts(113) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)    'labels
' Slots 90 to 93 share the arguments 72 and 284. Only slot 91 passes 3 in the third position,
' where the other three pass 0.
controlTexts(90) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(636621), 0, 72, 284, 0, 0, 0, "", 0, 0, 0)   'list left thres left
controlTexts(91) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(636638), 3, 72, 284, 0, 0, 0, "", 0, 0, 0)   'list thres left
controlTexts(92) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(622347), 0, 72, 284, 0, 0, 0, "", 0, 0, 0)   'list  middle thres left
controlTexts(93) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(598137), 0, 72, 284, 0, 0, 0, "", 0, 0, 0)   'list thres right
        Case 137

        Case 138

        Case 139

        Case 140


    End Select
End Sub
End Module
End Namespace
