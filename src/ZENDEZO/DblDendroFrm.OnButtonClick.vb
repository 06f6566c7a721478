' Handles clicks for the dendrogram form's buttons in one shared routine, which finds the clicked
' button by its Name and branches on it. Most branches store a numeric code in _ghostAction and
' pass one part of _dendroStructure to an AxisHelper or PlotFormFactory editor: titles, axis and
' reference labels, legend labels, tick marks, grids, number formats, and line and fill styles.
' Other branches add, delete or reorder entries in Line, Labs.Comments, ExtraSymbols,
' Legend.GroupOrder or an order list. They keep each count field and any matching legend label
' array in step, then refill the form's lists. Unless a branch clears Changed, StartBackgroundWork
' runs at the end.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits System.Windows.Forms.Form

#Region "Events"
    ''' <summary>
    ''' Has the EventHandler signature and serves many buttons: d is the sender and e is never read.
    ''' Every editor call below comes before the single StartBackgroundWork call at the end, so the
    ''' redraw is requested only after the chosen branch has returned.
    ''' </summary>
    Private Sub OnButtonClick(ByVal d As System.Object, ByVal e As System.EventArgs)
        ' Changed starts True, so every branch ends in a redraw, including branches that change
        ' nothing. Only the move-up and move-down branches set it False here, when the selected
        ' row cannot move. It is also handed to ShiftSelectedItems with the order lists.
        Dim Changed As Boolean = True
        ' Until _isInitialized is True a click is ignored completely: no editor opens,
        ' _ghostAction keeps its value and no background work starts.
        If _isInitialized Then
            Dim x, y, z, aa, af, r As Integer
            ' Btn is typed as the base Button so all the format and tick-mark branches can share
            ' one local for passing their button to the editor.
            Dim Btn As System.Windows.Forms.Button
            ' The sender is cast to Button only to read its Name, so matching below is on the name
            ' string, not on the control instance. A sender that is not a Button, or a type
            ' derived from it, makes CType throw InvalidCastException before any branch runs.
            Dim Element As String = CType(d, System.Windows.Forms.Button).Name

            ' Select Case tests its Case expressions from top to bottom and runs only the first
            ' one equal to Element, so the order of the Cases decides which branch a name reaches.
            ' Values such as GetButton34().Name and GetButtonNC6().Name are calls, made each time
            ' the tests reach them.
            Select Case Element
                Case ButtonNc4.Name
                    ' Each branch stores its own code in _ghostAction before opening its editor.
                    ' Branches without an assignment leave the previous value in place, and the
                    ' Else branch resets it to 0.
                    _ghostAction = 101
                    ' In the title branches, the first integer passed to EditTextLine equals the
                    ' Title1/Title2 index being edited. The second integer is 0 for indices 2 and
                    ' 3 and 1 for indices 0 and 1. Title1 and Title2 at the same index get the
                    ' same integers and differ only in caption and target.
                    AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47473), _dendroStructure.Labs.Title1(2), _formType)
                Case ButtonNC6.Name
                    _ghostAction = 102
                    AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47510), _dendroStructure.Labs.Title2(2), _formType)
                Case ButtonNc5.Name
                    _ghostAction = 103
                    AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47547), _dendroStructure.Labs.Title1(3), _formType)
                Case ButtonNc3.Name
                    _ghostAction = 104
                    AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47590), _dendroStructure.Labs.Title2(3), _formType)
                Case ButtonNc23.Name
                    _ghostAction = 105
                    AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47633), _dendroStructure.Labs.Title1(0), _formType)
                Case ButtonNc21.Name
                    _ghostAction = 106
                    AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47672), _dendroStructure.Labs.Title2(0), _formType)
                Case ButtonNc19.Name
                    _ghostAction = 107
                    AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47711), _dendroStructure.Labs.Title1(1), _formType)
                Case ButtonNc17.Name
                    _ghostAction = 108
                    AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47752), _dendroStructure.Labs.Title2(1), _formType)
                Case ButtonNC2.Name
                    _ghostAction = 109
                    If _dendroStructure.PlotData.Orientation = 0 Then
                        x = 18
                    Else
                        x = 10
                    End If
                    ' The label store is picked by layout number: iLayOut chooses the last index
                    ' of Parms.Layout, along with the integers and caption given to EditTextLine.
                    ' An iLayOut outside 0 to 7 matches no Case, so nothing is edited or copied,
                    ' yet Changed stays True and a redraw still starts.
                    Select Case _dendroStructure.Parms.iLayOut
                        Case 0
                            AxisHelper.EditTextLine(31, 55, StringTable.ReadString(149719), _dendroStructure.Parms.Layout(0, 0, 1, 1), _formType)
                            ' CopyArraysFrom runs after the edit, so Axis(1).Label is filled from
                            ' the Layout slot as the editor left it. If the order were swapped,
                            ' the axis label would be filled before the user's changes were made.
                            _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 1))
                        Case 1
                            AxisHelper.EditTextLine(31, 55, StringTable.ReadString(149719), _dendroStructure.Parms.Layout(0, 0, 1, 1), _formType)
                            _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 1))
                        Case 2
                            AxisHelper.EditTextLine(40, 55, StringTable.ReadString(149768), _dendroStructure.Parms.Layout(0, 0, 1, 0), _formType)
                            _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 0))
                        Case 3
                            AxisHelper.EditTextLine(40, 55, StringTable.ReadString(149768), _dendroStructure.Parms.Layout(0, 0, 1, 0), _formType)
                            _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 0))
                        Case 4
                            ' Example: with iLayOut = 4 this Case passes 43 and -1, edits
                            ' Layout(0, 0, 1, 3), and then fills Axis(1).Label from that same
                            ' slot. For this axis the layouts go in pairs: 0 and 1 use slot 1, 2
                            ' and 3 use slot 0, 4 and 5 use slot 3, and 6 and 7 use slot 2.
                            AxisHelper.EditTextLine(43, -1, StringTable.ReadString(149817), _dendroStructure.Parms.Layout(0, 0, 1, 3), _formType)
                            _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 3))
                        Case 5
                            AxisHelper.EditTextLine(43, -1, StringTable.ReadString(149817), _dendroStructure.Parms.Layout(0, 0, 1, 3), _formType)
                            _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 3))
                        Case 6
                            AxisHelper.EditTextLine(32, -1, StringTable.ReadString(149868), _dendroStructure.Parms.Layout(0, 0, 1, 2), _formType)
                            _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 2))
                        Case 7
                            AxisHelper.EditTextLine(32, -1, StringTable.ReadString(149868), _dendroStructure.Parms.Layout(0, 0, 1, 2), _formType)
                            _dendroStructure.Axis(1).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 1, 2))
                    End Select
                Case ButtonNc11.Name
                    _ghostAction = 110
                    If _dendroStructure.PlotData.Orientation = 0 Then
                        y = 18
                    Else
                        y = 10
                    End If
                    ' For Axis(0) the slots alternate instead of going in pairs. Layouts 0 and 2
                    ' use slot 3, 1 and 3 use slot 2, 4 and 6 use slot 1, and 5 and 7 use slot 0.
                    ' Axis(2), under ButtonNc9, follows this same mapping.
                    Select Case _dendroStructure.Parms.iLayOut
                        Case 0
                            AxisHelper.EditTextLine(43, -1, StringTable.ReadString(149817), _dendroStructure.Parms.Layout(0, 0, 0, 3), _formType)
                            _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 3))
                        Case 1
                            AxisHelper.EditTextLine(32, -1, StringTable.ReadString(149915), _dendroStructure.Parms.Layout(0, 0, 0, 2), _formType)
                            _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 2))
                        Case 2
                            AxisHelper.EditTextLine(43, -1, StringTable.ReadString(149817), _dendroStructure.Parms.Layout(0, 0, 0, 3), _formType)
                            _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 3))
                        Case 3
                            AxisHelper.EditTextLine(32, -1, StringTable.ReadString(149915), _dendroStructure.Parms.Layout(0, 0, 0, 2), _formType)
                            _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 2))
                        Case 4
                            AxisHelper.EditTextLine(31, 55, StringTable.ReadString(149719), _dendroStructure.Parms.Layout(0, 0, 0, 1), _formType)
                            _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 1))
                        Case 5
                            AxisHelper.EditTextLine(40, 55, StringTable.ReadString(149960), _dendroStructure.Parms.Layout(0, 0, 0, 0), _formType)
                            _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 0))
                        Case 6
                            AxisHelper.EditTextLine(31, 55, StringTable.ReadString(149719), _dendroStructure.Parms.Layout(0, 0, 0, 1), _formType)
                            _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 1))
                        Case 7
                            AxisHelper.EditTextLine(40, 55, StringTable.ReadString(149960), _dendroStructure.Parms.Layout(0, 0, 0, 0), _formType)
                            _dendroStructure.Axis(0).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 0, 0, 0))
                    End Select
                Case ButtonNC1.Name
                    _ghostAction = 111
                    If _dendroStructure.PlotData.Orientation = 0 Then
                        z = 10
                    Else
                        z = 12
                    End If
                    ' Axis(3) stores into Layout(0, 1, 0, k). Across these branches the second
                    ' index is 1 for axes 2 and 3 and 0 for axes 0 and 1, and the third index is 1
                    ' for axes 1 and 2 and 0 for axes 0 and 3. Slots follow the paired mapping of
                    ' Axis(1), but layouts 0 and 1 pass different integers and captions for the
                    ' same slot 1.
                    Select Case _dendroStructure.Parms.iLayOut
                        Case 0
                            AxisHelper.EditTextLine(40, 55, StringTable.ReadString(149960), _dendroStructure.Parms.Layout(0, 1, 0, 1), _formType)
                            _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 1))
                        Case 1
                            AxisHelper.EditTextLine(31, 55, StringTable.ReadString(149719), _dendroStructure.Parms.Layout(0, 1, 0, 1), _formType)
                            _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 1))
                        Case 2
                            AxisHelper.EditTextLine(40, 55, StringTable.ReadString(149960), _dendroStructure.Parms.Layout(0, 1, 0, 0), _formType)
                            _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 0))
                        Case 3
                            AxisHelper.EditTextLine(40, 55, StringTable.ReadString(149960), _dendroStructure.Parms.Layout(0, 1, 0, 0), _formType)
                            _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 0))
                        Case 4
                            AxisHelper.EditTextLine(43, -1, StringTable.ReadString(149817), _dendroStructure.Parms.Layout(0, 1, 0, 3), _formType)
                            _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 3))
                        Case 5
                            AxisHelper.EditTextLine(43, -1, StringTable.ReadString(149817), _dendroStructure.Parms.Layout(0, 1, 0, 3), _formType)
                            _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 3))
                        Case 6
                            AxisHelper.EditTextLine(32, -1, StringTable.ReadString(149915), _dendroStructure.Parms.Layout(0, 1, 0, 2), _formType)
                            _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 2))
                        Case 7
                            AxisHelper.EditTextLine(32, -1, StringTable.ReadString(149915), _dendroStructure.Parms.Layout(0, 1, 0, 2), _formType)
                            _dendroStructure.Axis(3).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 0, 2))
                    End Select
                Case ButtonNc9.Name
                    _ghostAction = 112
                    If _dendroStructure.PlotData.Orientation = 0 Then
                        aa = 10
                    Else
                        aa = 12
                    End If
                    ' Axis(2) uses the alternating slot mapping of Axis(0), with Layout(0, 1, 1,
                    ' k) as its store and Axis(2).Label as the copy target.
                    Select Case _dendroStructure.Parms.iLayOut
                        Case 0
                            AxisHelper.EditTextLine(43, -1, StringTable.ReadString(149817), _dendroStructure.Parms.Layout(0, 1, 1, 3), _formType)
                            _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 3))
                        Case 1
                            AxisHelper.EditTextLine(32, -1, StringTable.ReadString(149915), _dendroStructure.Parms.Layout(0, 1, 1, 2), _formType)
                            _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 2))
                        Case 2
                            AxisHelper.EditTextLine(43, -1, StringTable.ReadString(149817), _dendroStructure.Parms.Layout(0, 1, 1, 3), _formType)
                            _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 3))
                        Case 3
                            AxisHelper.EditTextLine(32, -1, StringTable.ReadString(149915), _dendroStructure.Parms.Layout(0, 1, 1, 2), _formType)
                            _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 2))
                        Case 4
                            AxisHelper.EditTextLine(31, 55, StringTable.ReadString(149719), _dendroStructure.Parms.Layout(0, 1, 1, 1), _formType)
                            _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 1))
                        Case 5
                            AxisHelper.EditTextLine(40, 55, StringTable.ReadString(149960), _dendroStructure.Parms.Layout(0, 1, 1, 0), _formType)
                            _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 0))
                        Case 6
                            AxisHelper.EditTextLine(31, 55, StringTable.ReadString(149719), _dendroStructure.Parms.Layout(0, 1, 1, 1), _formType)
                            _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 1))
                        Case 7
                            AxisHelper.EditTextLine(40, 55, StringTable.ReadString(149960), _dendroStructure.Parms.Layout(0, 1, 1, 0), _formType)
                            _dendroStructure.Axis(2).Label.CopyArraysFrom(_dendroStructure.Parms.Layout(0, 1, 1, 0))
                    End Select
                Case ButtonNc21.Name
                    _ghostAction = 119
                    af = 22
                    ' The reference-label branches mirror the axis-label ones, but use 1 as the
                    ' first Layout index and copy into Axis(n).Ref.Label instead of Axis(n).Label.
                    ' This one handles Axis(0)'s reference label with the alternating mapping and
                    ' Layout(1, 0, 0, k).
                    Select Case _dendroStructure.Parms.iLayOut
                        Case 0
                            AxisHelper.EditTextLine(63, -1, StringTable.ReadString(150007), _dendroStructure.Parms.Layout(1, 0, 0, 3), _formType)
                            _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 3))
                        Case 1
                            AxisHelper.EditTextLine(52, -1, StringTable.ReadString(150078), _dendroStructure.Parms.Layout(1, 0, 0, 2), _formType)
                            _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 2))
                        Case 2
                            AxisHelper.EditTextLine(63, -1, StringTable.ReadString(150007), _dendroStructure.Parms.Layout(1, 0, 0, 3), _formType)
                            _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 3))
                        Case 3
                            AxisHelper.EditTextLine(52, -1, StringTable.ReadString(150078), _dendroStructure.Parms.Layout(1, 0, 0, 2), _formType)
                            _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 2))
                        Case 4
                            AxisHelper.EditTextLine(61, -1, StringTable.ReadString(150143), _dendroStructure.Parms.Layout(1, 0, 0, 1), _formType)
                            _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 1))
                        Case 5
                            AxisHelper.EditTextLine(50, -1, StringTable.ReadString(150214), _dendroStructure.Parms.Layout(1, 0, 0, 0), _formType)
                            _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 0))
                        Case 6
                            AxisHelper.EditTextLine(61, -1, StringTable.ReadString(150143), _dendroStructure.Parms.Layout(1, 0, 0, 1), _formType)
                            _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 1))
                        Case 7
                            AxisHelper.EditTextLine(50, -1, StringTable.ReadString(150214), _dendroStructure.Parms.Layout(1, 0, 0, 0), _formType)
                            _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 0, 0))
                    End Select
                Case ButtonNc20.Name
                    _ghostAction = 120
                    r = -1
                    ' Axis(1)'s reference label uses the paired mapping with Layout(1, 0, 1, k):
                    ' layouts 0 and 1 use slot 1, 2 and 3 use slot 0, 4 and 5 use slot 3, and 6
                    ' and 7 use slot 2. r holds the -1 passed as the second integer in every Case.
                    Select Case _dendroStructure.Parms.iLayOut
                        Case 0
                            AxisHelper.EditTextLine(61, r, StringTable.ReadString(150143), _dendroStructure.Parms.Layout(1, 0, 1, 1), _formType)
                            _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 1))
                        Case 1
                            AxisHelper.EditTextLine(61, r, StringTable.ReadString(150143), _dendroStructure.Parms.Layout(1, 0, 1, 1), _formType)
                            _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 1))
                        Case 2
                            AxisHelper.EditTextLine(50, r, StringTable.ReadString(150283), _dendroStructure.Parms.Layout(1, 0, 1, 0), _formType)
                            _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 0))
                        Case 3
                            AxisHelper.EditTextLine(50, r, StringTable.ReadString(150283), _dendroStructure.Parms.Layout(1, 0, 1, 0), _formType)
                            _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 0))
                        Case 4
                            AxisHelper.EditTextLine(63, r, StringTable.ReadString(150007), _dendroStructure.Parms.Layout(1, 0, 1, 3), _formType)
                            _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 3))
                        Case 5
                            AxisHelper.EditTextLine(63, r, StringTable.ReadString(150007), _dendroStructure.Parms.Layout(1, 0, 1, 3), _formType)
                            _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 3))
                        Case 6
                            AxisHelper.EditTextLine(52, r, StringTable.ReadString(150350), _dendroStructure.Parms.Layout(1, 0, 1, 2), _formType)
                            _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 2))
                        Case 7
                            AxisHelper.EditTextLine(52, r, StringTable.ReadString(150350), _dendroStructure.Parms.Layout(1, 0, 1, 2), _formType)
                            _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 0, 1, 2))
                    End Select
                Case ButtonNc14.Name
                    x = -1
                    _ghostAction = 115
                    ' Axis(3)'s reference label also uses the paired mapping, with Layout(1, 1, 0,
                    ' k). Layouts 0 and 1 pass 60 and 51 for the same slot 1, while the other
                    ' pairs pass matching integers. x only carries the -1 second argument here.
                    Select Case _dendroStructure.Parms.iLayOut
                        Case 0
                            AxisHelper.EditTextLine(60, x, StringTable.ReadString(150417), _dendroStructure.Parms.Layout(1, 1, 0, 1), _formType)
                            _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 1))
                        Case 1
                            AxisHelper.EditTextLine(51, x, StringTable.ReadString(150417), _dendroStructure.Parms.Layout(1, 1, 0, 1), _formType)
                            _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 1))
                        Case 2
                            AxisHelper.EditTextLine(50, x, StringTable.ReadString(150214), _dendroStructure.Parms.Layout(1, 1, 0, 0), _formType)
                            _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 0))
                        Case 3
                            AxisHelper.EditTextLine(50, x, StringTable.ReadString(150214), _dendroStructure.Parms.Layout(1, 1, 0, 0), _formType)
                            _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 0))
                        Case 4
                            AxisHelper.EditTextLine(63, x, StringTable.ReadString(150486), _dendroStructure.Parms.Layout(1, 1, 0, 3), _formType)
                            _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 3))
                        Case 5
                            AxisHelper.EditTextLine(63, x, StringTable.ReadString(150486), _dendroStructure.Parms.Layout(1, 1, 0, 3), _formType)
                            _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 3))
                        Case 6
                            AxisHelper.EditTextLine(52, x, StringTable.ReadString(150350), _dendroStructure.Parms.Layout(1, 1, 0, 2), _formType)
                            _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 2))
                        Case 7
                            AxisHelper.EditTextLine(52, x, StringTable.ReadString(150350), _dendroStructure.Parms.Layout(1, 1, 0, 2), _formType)
                            _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 0, 2))
                    End Select
                Case ButtonNc7.Name
                    _ghostAction = 116
                    y = -1
                    ' Axis(2)'s reference label uses the alternating mapping with Layout(1, 1, 1,
                    ' k), passing y = -1 as the second integer.
                    Select Case _dendroStructure.Parms.iLayOut
                        Case 0
                            AxisHelper.EditTextLine(63, y, StringTable.ReadString(150486), _dendroStructure.Parms.Layout(1, 1, 1, 3), _formType)
                            _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 3))
                        Case 1
                            AxisHelper.EditTextLine(52, y, StringTable.ReadString(150350), _dendroStructure.Parms.Layout(1, 1, 1, 2), _formType)
                            _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 2))
                        Case 2
                            AxisHelper.EditTextLine(63, y, StringTable.ReadString(150486), _dendroStructure.Parms.Layout(1, 1, 1, 3), _formType)
                            _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 3))
                        Case 3
                            AxisHelper.EditTextLine(52, y, StringTable.ReadString(150350), _dendroStructure.Parms.Layout(1, 1, 1, 2), _formType)
                            _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 2))
                        Case 4
                            AxisHelper.EditTextLine(61, y, StringTable.ReadString(150143), _dendroStructure.Parms.Layout(1, 1, 1, 1), _formType)
                            _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 1))
                        Case 5
                            AxisHelper.EditTextLine(50, y, StringTable.ReadString(150214), _dendroStructure.Parms.Layout(1, 1, 1, 0), _formType)
                            _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 0))
                        Case 6
                            AxisHelper.EditTextLine(61, y, StringTable.ReadString(150143), _dendroStructure.Parms.Layout(1, 1, 1, 1), _formType)
                            _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 1))
                        Case 7
                            AxisHelper.EditTextLine(50, y, StringTable.ReadString(150214), _dendroStructure.Parms.Layout(1, 1, 1, 0), _formType)
                            _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_dendroStructure.Parms.Layout(1, 1, 1, 0))
                    End Select
                Case ButtonNc8.Name
                    _ghostAction = 117
                    ' EditTextLine gets the integers 2 and 3 for both legend labels and for every
                    ' group, value and symbol label line editor below. The title editors above
                    ' pass per-title integers instead.
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48201), _dendroStructure.Legend.Label, _formType)
                Case Button04.Name
                    _ghostAction = 118
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48244), _dendroStructure.Legend.Label2, _formType)
                Case Button14.Name
                    _ghostAction = 1
                    ' The EditTextFormat branches follow one pattern. The button goes into the
                    ' Button-typed local Btn, Btn is passed with the target and caption, and
                    ' whatever Btn holds afterwards is cast back to ButtonNC and stored in a
                    ' button field. That cast throws InvalidCastException if Btn no longer holds a
                    ' ButtonNC.
                    Btn = Button14
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Labs.Title1(2), StringTable.ReadString(48287), _formType)
                    Button14 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button18.Name
                    _ghostAction = 2
                    Btn = Button18
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Labs.Title2(2), StringTable.ReadString(48354), _formType)
                    Button18 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button26.Name
                    _ghostAction = 3
                    Btn = Button26
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Labs.Title1(3), StringTable.ReadString(48421), _formType)
                    Button26 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button17.Name
                    _ghostAction = 4
                    Btn = Button17
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Labs.Title2(3), StringTable.ReadString(48494), _formType)
                    Button172 = CType(Btn, RenlevoControls.ButtonNC)
                Case ButtonNc24.Name
                    _ghostAction = 5
                    Btn = ButtonNc24
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Labs.Title1(0), StringTable.ReadString(48567), _formType)
                    ButtonNc24 = CType(Btn, RenlevoControls.ButtonNC)
                Case ButtonNc22.Name
                    _ghostAction = 6
                    Btn = ButtonNc22
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Labs.Title2(0), StringTable.ReadString(48636), _formType)
                    ButtonNc22 = CType(Btn, RenlevoControls.ButtonNC)
                Case ButtonNc20.Name
                    _ghostAction = 7
                    Btn = ButtonNc20
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Labs.Title1(1), StringTable.ReadString(48705), _formType)
                    ButtonNc20 = CType(Btn, RenlevoControls.ButtonNC)
                Case ButtonNc18.Name
                    _ghostAction = 8
                    Btn = ButtonNc18
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Labs.Title2(1), StringTable.ReadString(48776), _formType)
                    ButtonNc18 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button13.Name
                    _ghostAction = 9
                    Btn = Button13
                    ' Legend.Label and Legend.Label2 each have a line editor (ButtonNc8, Button04)
                    ' and a format editor (Button13, Button06) that act on the same object, so
                    ' both edit the same stored label.
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Legend.Label, StringTable.ReadString(48847), _formType)
                    Button13 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button06.Name
                    _ghostAction = 34
                    Btn = Button06
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Legend.Label2, StringTable.ReadString(48910), _formType)
                    Button06 = CType(Btn, RenlevoControls.ButtonNC)
                Case ButtonNc13.Name
                    _ghostAction = 10
                    Btn = ButtonNc13
                    ' The reference labels of axes 0 to 3 are formatted directly on
                    ' Axis(n).Ref.Label. Unlike the layout-based line editors above, no
                    ' Parms.Layout slot is involved and nothing is copied afterwards.
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Axis(0).Ref.Label, StringTable.ReadString(150559), _formType)
                    ButtonNc13 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button39.Name
                    _ghostAction = 11
                    Btn = Button39
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Axis(1).Ref.Label, StringTable.ReadString(150676), _formType)
                    Button392 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button40.Name
                    _ghostAction = 12
                    Btn = Button40
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Axis(2).Ref.Label, StringTable.ReadString(150789), _formType)
                    Button40 = CType(Btn, RenlevoControls.ButtonNC)
                Case ButtonNc15.Name
                    _ghostAction = 13
                    Btn = ButtonNc15
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Axis(3).Ref.Label, StringTable.ReadString(150892), _formType)
                    ButtonNc15 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button302.Name
                    _ghostAction = 14
                    Btn = Button302
                    ' Axis labels are formatted in place on Axis(n).Label, again without going
                    ' through Parms.Layout.
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Axis(1).Label, StringTable.ReadString(150999), _formType)
                    Button30 = CType(Btn, RenlevoControls.ButtonNC)
                Case ButtonNc12.Name
                    _ghostAction = 15
                    Btn = ButtonNc12
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Axis(0).Label, StringTable.ReadString(151092), _formType)
                    ButtonNc12 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button31.Name
                    _ghostAction = 16
                    Btn = Button31
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Axis(3).Label, StringTable.ReadString(151189), _formType)
                    Button312 = CType(Btn, RenlevoControls.ButtonNC)
                Case ButtonNc10.Name
                    _ghostAction = 17
                    Btn = ButtonNc10
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Axis(2).Label, StringTable.ReadString(151276), _formType)
                    ButtonNc10 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button622.Name
                    _ghostAction = 18
                    Btn = Button622
                    ' Index 0 of GroupLabels, ValueLabels2 and SymbolLabels is edited through
                    ' fixed buttons with no list lookup. The selected-entry branches below map the
                    ' list row through SelectedIndex + 1 instead.
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Legend.GroupLabels(0).TxT, StringTable.ReadString(49581), _formType)
                    Button63 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button72.Name
                    _ghostAction = 19
                    ' Line editor for GroupLabels(0).TxT, the same object the format editor above
                    ' works on.
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49662), _dendroStructure.Legend.GroupLabels(0).TxT, _formType)
                Case Button64.Name
                    _ghostAction = 20
                    ' The list row becomes a group number in two steps: the 0-based SelectedIndex
                    ' plus 1 indexes the 1-based GroupOrder, whose value is the GroupLabels index.
                    ' Example: selecting row 2 reads GroupOrder(3), and if that holds 5,
                    ' GroupLabels(5) is edited. With no row selected, SelectedIndex is -1, so
                    ' GroupOrder(0) is read.
                    Dim GroupNum As Integer = _dendroStructure.Legend.GroupOrder(GetCheckedListBox21().SelectedIndex + 1)
                    ' The caption is a prefix string, then the entry number, then a suffix string.
                    ' The suffix is 49740 for EditTextLine calls, 49767 for EditTextFormat calls
                    ' and 50403 for the Title line editors, so each caption carries the number of
                    ' the entry being edited.
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & GroupNum.ToString() & StringTable.ReadString(49740), _dendroStructure.Legend.GroupLabels(GroupNum).TxT, _formType)
                Case GroupLabelButton.Name
                    _ghostAction = 21
                    ' Uses the same GroupOrder lookup as the line editor above, so for a given row
                    ' both editors act on the same GroupLabels entry.
                    Dim GroupNum As Integer = _dendroStructure.Legend.GroupOrder(GetCheckedListBox21().SelectedIndex + 1)
                    Btn = GroupLabelButton
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Legend.GroupLabels(GroupNum).TxT, StringTable.ReadString(49713) & GroupNum.ToString() & StringTable.ReadString(49767), _formType)
                    GroupLabelButton = CType(Btn, RenlevoControls.ButtonNC)
                Case Button2.Name
                    _ghostAction = 26
                    Btn = Button2
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Legend.ValueLabels2(0).TxT, StringTable.ReadString(49932), _formType)
                    Button2 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button6.Name
                    _ghostAction = 27
                    ' Value labels use _vLabIndexMap in place of GroupOrder. The selected row of
                    ' CheckedListBox20 maps through _vLabIndexMap(SelectedIndex + 1) to the
                    ' ValueLabels2 index, so list order and array order can differ.
                    Dim LabNum As Integer = _vLabIndexMap(GetCheckedListBox20().SelectedIndex + 1)
                    Btn = Button6
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Legend.ValueLabels2(LabNum).TxT, StringTable.ReadString(50023) & LabNum.ToString() & StringTable.ReadString(49767), _formType)
                    Button62 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button1.Name
                    _ghostAction = 28
                    ' Line editor for ValueLabels2(0).TxT, which the Button2 format editor also
                    ' targets.
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50060), _dendroStructure.Legend.ValueLabels2(0).TxT, _formType)
                Case Button5.Name
                    _ghostAction = 29
                    Dim LabNum As Integer = _vLabIndexMap(GetCheckedListBox20().SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50023) & LabNum.ToString() & StringTable.ReadString(49740), _dendroStructure.Legend.ValueLabels2(LabNum).TxT, _formType)
                Case Button4.Name
                    _ghostAction = 30
                    Btn = Button4
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Legend.SymbolLabels(0).TxT, StringTable.ReadString(50121), _formType)
                    Button4 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button8.Name
                    _ghostAction = 31
                    ' Symbol labels are looked up through _rowClusterIds(SelectedIndex + 1), which
                    ' gives the SymbolLabels index for the selected row of CheckedListBox19.
                    Dim SymNum As Integer = _rowClusterIds(GetCheckedListBox19().SelectedIndex + 1)
                    Btn = Button8
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Legend.SymbolLabels(SymNum).TxT, StringTable.ReadString(50216) & SymNum.ToString() & StringTable.ReadString(49767), _formType)
                    Button8 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button3.Name
                    _ghostAction = 32
                    ' Line editor for SymbolLabels(0).TxT, paired with the Button4 format editor.
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50257), _dendroStructure.Legend.SymbolLabels(0).TxT, _formType)
                Case Button7.Name
                    _ghostAction = 33
                    Dim SymNum As Integer = _rowClusterIds(GetCheckedListBox19().SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) & SymNum.ToString() & StringTable.ReadString(49740), _dendroStructure.Legend.SymbolLabels(SymNum).TxT, _formType)
                Case Button312.Name
                    _ghostAction = 35
                    Dim GroupNum As Integer = _dendroStructure.Legend.GroupOrder(GetCheckedListBox21().SelectedIndex + 1)
                    Btn = Button312
                    ' The Title branches edit the .Title of the selected entry instead of its
                    ' .TxT. They reuse the same list lookups as the TxT branches, so the same row
                    ' selects the same entry for both.
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Legend.GroupLabels(GroupNum).Title, StringTable.ReadString(50322), _formType)
                    Button31 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button30.Name
                    _ghostAction = 36
                    Dim GroupNum As Integer = _dendroStructure.Legend.GroupOrder(GetCheckedListBox21().SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & GroupNum.ToString() & StringTable.ReadString(50403), _dendroStructure.Legend.GroupLabels(GroupNum).Title, _formType)
                ' The Case value here is GetButton34().Name, a call evaluated while matching, and
                ' the same getter supplies Btn inside the branch.
                Case GetButton34().Name
                    _ghostAction = 39
                    Dim LabNum As Integer = _vLabIndexMap(GetCheckedListBox20().SelectedIndex + 1)
                    Btn = GetButton34()
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Legend.ValueLabels2(LabNum).Title, StringTable.ReadString(50526), _formType)
                    Button34 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button33.Name
                    _ghostAction = 40
                    ' Same _vLabIndexMap lookup as the Title format editor above, with the 50619
                    ' prefix and the 50403 title suffix around the number.
                    Dim LabNum As Integer = _vLabIndexMap(GetCheckedListBox20().SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50619) & LabNum.ToString() & StringTable.ReadString(50403), _dendroStructure.Legend.ValueLabels2(LabNum).Title, _formType)
                Case Button392.Name
                    _ghostAction = 41
                    Dim SymNum As Integer = _rowClusterIds(GetCheckedListBox19().SelectedIndex + 1)
                    Btn = GetButton34()
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Legend.SymbolLabels(SymNum).Title, StringTable.ReadString(50526), _formType)
                    Button34 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button38.Name
                    _ghostAction = 42
                    Dim SymNum As Integer = _rowClusterIds(GetCheckedListBox19().SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) & SymNum.ToString() & StringTable.ReadString(50403), _dendroStructure.Legend.SymbolLabels(SymNum).Title, _formType)
                Case Button382.Name
                    _ghostAction = 201
                    Btn = Button382
                    ' Each tick-mark editor takes one axis's Line together with its TickMajor or
                    ' TickMinor. The leading integer is 0 in every call, while the integer before
                    ' _formType is 0 for axes 0 and 1 and 1 for axes 2 and 3.
                    AxisHelper.EditTickmarks(0, Btn, _dendroStructure.Axis(0).Line, _dendroStructure.Axis(0).TickMajor, StringTable.ReadString(151359), 0, _formType)
                    Button38 = CType(Btn, RenlevoControls.ButtonNC)
                Case ButtonNc3.Name
                    _ghostAction = 202
                    Btn = ButtonNc3
                    ' Minor ticks for Axis(0) share the Axis(0).Line passed to the major-tick
                    ' editor, so both editors see the same line object.
                    AxisHelper.EditTickmarks(0, Btn, _dendroStructure.Axis(0).Line, _dendroStructure.Axis(0).TickMinor, StringTable.ReadString(87872), 0, _formType)
                    ButtonNc3 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button1.Name
                    _ghostAction = 203
                    Btn = Button1
                    AxisHelper.EditTickmarks(0, Btn, _dendroStructure.Axis(1).Line, _dendroStructure.Axis(1).TickMajor, StringTable.ReadString(87943), 0, _formType)
                    Button1 = CType(Btn, RenlevoControls.ButtonNC)
                Case ButtonNC1.Name
                    _ghostAction = 204
                    Btn = ButtonNC1
                    AxisHelper.EditTickmarks(0, Btn, _dendroStructure.Axis(1).Line, _dendroStructure.Axis(1).TickMinor, StringTable.ReadString(88014), 0, _formType)
                    ButtonNC1 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button2.Name
                    _ghostAction = 205
                    Btn = Button2
                    AxisHelper.EditTickmarks(0, Btn, _dendroStructure.Axis(2).Line, _dendroStructure.Axis(2).TickMajor, StringTable.ReadString(88085), 1, _formType)
                    Button2 = CType(Btn, RenlevoControls.ButtonNC)
                Case ButtonNc16.Name
                    _ghostAction = 207
                    Btn = ButtonNc16
                    AxisHelper.EditTickmarks(0, Btn, _dendroStructure.Axis(3).Line, _dendroStructure.Axis(3).TickMajor, StringTable.ReadString(151420), 1, _formType)
                    ButtonNc16 = CType(Btn, RenlevoControls.ButtonNC)
                Case ButtonNc7.Name
                    _ghostAction = 209
                    ' Number formats are edited directly on Axis(n).Ref.Format. No button is
                    ' passed, so no cast-back follows.
                    AxisHelper.EditNumberFormat(StringTable.ReadString(151471), _dendroStructure.Axis(3).Ref.Format, _formType)
                Case Button05.Name
                    _ghostAction = 210
                    AxisHelper.EditNumberFormat(StringTable.ReadString(151526), _dendroStructure.Axis(0).Ref.Format, _formType)
                Case GetButtonNC6().Name
                    _ghostAction = 217
                    ' Grids are edited per axis pair. Axes 2 and 3 go with _dendroLeafCount and
                    ' _minorAxis23Used, and axes 0 and 1 with _clusterCount and _minorAxis01Used.
                    ' The final argument is False in both calls.
                    AxisHelper.EditAxisGrids(_dendroStructure.Axis(2), _dendroStructure.Axis(3), _dendroLeafCount, _minorAxis23Used, StringTable.ReadString(151591), _formType, False)
                ' A Case with two names sends either button to this branch, and each getter is
                ' called while matching.
                Case GetButton042().Name, GetButtonNC2().Name
                    _ghostAction = 218
                    AxisHelper.EditAxisGrids(_dendroStructure.Axis(0), _dendroStructure.Axis(1), _clusterCount, _minorAxis01Used, StringTable.ReadString(151670), _formType, False)
                Case CancelButton.Name
                    _ghostAction = 219
                    ' CancelButton and OkButton open the same axis-extend dialog on
                    ' _dendroStructure.Meta with the same caption. The only difference is the code
                    ' left in _ghostAction (219 or 220). Nothing in this handler closes the form
                    ' for them, and both still request a redraw.
                    PlotFormFactory.ShowAxisExtendDialog(_dendroStructure.Meta, StringTable.ReadString(51528), _formType)
                Case OkButton.Name
                    _ghostAction = 220
                    PlotFormFactory.ShowAxisExtendDialog(_dendroStructure.Meta, StringTable.ReadString(51528), _formType)
                Case Button16.Name
                    _ghostAction = 321
                    Btn = Button16
                    ' Comments are 1-based in Labs.Comments, so the selected row of
                    ' CheckedListBox25 maps to Comments(SelectedIndex + 1). With no selection this
                    ' reads Comments(0).
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.Labs.Comments(GetCheckedListBox25().SelectedIndex + 1), StringTable.ReadString(51897), _formType)
                    Button17 = CType(Btn, RenlevoControls.ButtonNC)
                Case Button01.Name
                    _ghostAction = 330
                    Btn = Button01
                    ' GL.Title and GL.Label get format editors with their button passed through
                    ' Btn. GL.LabelFormat gets a number-format editor with no button.
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.GL.Title, StringTable.ReadString(151759), _formType)
                    Button01 = CType(Btn, RenlevoControls.ButtonNC)
                Case ButtonNc36.Name
                    _ghostAction = 331
                    Btn = ButtonNc36
                    AxisHelper.EditTextFormat(Btn, _dendroStructure.GL.Label, StringTable.ReadString(151846), _formType)
                    ButtonNc36 = CType(Btn, RenlevoControls.ButtonNC)
                Case ButtonNc31.Name
                    _ghostAction = 332
                    AxisHelper.EditNumberFormat(StringTable.ReadString(151933), _dendroStructure.GL.LabelFormat, _formType)
                Case ButtonNc5.Name
                    _ghostAction = 557
                    ' Rows and Vars each have a line dialog, fed the Line and LineAddEnds of their
                    ' ClusterLine settings, and a fill dialog fed their ClusterFill settings.
                    AxisHelper.ShowLineFormDialog(StringTable.ReadString(151988), _dendroStructure.Parms.ClusterLineRows.Line, _dendroStructure.Parms.ClusterLineRows.LineAddEnds, _formType)
                Case Button03.Name
                    _ghostAction = 567
                    AxisHelper.ShowLineFormDialog(StringTable.ReadString(152065), _dendroStructure.Parms.ClusterLineVars.Line, _dendroStructure.Parms.ClusterLineVars.LineAddEnds, _formType)
                Case ButtonNc4.Name
                    _ghostAction = 560
                    ' The fill dialog's groups come from ConvertToFillGroups applied to the
                    ' matching ClusterLine Line when the button is clicked, so changes made
                    ' earlier in the line dialog show up here. The rows and vars versions differ
                    ' only in caption and in which Rows/Vars pair they read.
                    AxisHelper.ShowFillDialog(StringTable.ReadString(152152), _dendroStructure.Parms.ClusterFillRows, True, StringTable.ReadString(152229) _
                        , Enums._SourceType.Lines, AxisHelper.ConvertToFillGroups(_dendroStructure.Parms.ClusterLineRows.Line), _formType, False)
                Case Button02.Name
                    _ghostAction = 570
                    AxisHelper.ShowFillDialog(StringTable.ReadString(152260), _dendroStructure.Parms.ClusterFillVars, True, StringTable.ReadString(152229) _
                        , Enums._SourceType.Lines, AxisHelper.ConvertToFillGroups(_dendroStructure.Parms.ClusterLineVars.Line), _formType, False)
                Case AddLineButton.Name
                    ' Adding a line grows Line by one. NumLines is both the count and the array's
                    ' upper bound, and ReDim Preserve keeps entries 0 to the old NumLines.
                    _dendroStructure.NumLines += 1
                    ReDim Preserve _dendroStructure.Line(_dendroStructure.NumLines)
                    With _dendroStructure.Line(_dendroStructure.NumLines)
                        .Active = 1
                        ' The new line spans the full reference range: X from Axis(2).Ref.Minimum
                        ' to Maximum and Y from Axis(0).Ref.Minimum to Maximum, each stored as a
                        ' string through CStr.
                        .X12 = CStr(_dendroStructure.Axis(2).Ref.Minimum)
                        .X22 = CStr(_dendroStructure.Axis(2).Ref.Maximum)
                        .Y12 = CStr(_dendroStructure.Axis(0).Ref.Minimum)
                        .Y22 = CStr(_dendroStructure.Axis(0).Ref.Maximum)
                        ' The new line's style comes from Clone on the previous entry's Line, so
                        ' it starts with the style of the last existing line.
                        .Line = CType(_dendroStructure.Line(_dendroStructure.NumLines - 1).Line.Clone, LegendStructures.LineGroupsStructure)
                    End With
                    ' On entry Legend.NumVLab must equal the old NumLines plus NumExtraLines. VLab
                    ' holds the line entries at 0 to NumLines and the extra-line entries after
                    ' them, and OldValueLabels is read up to index NumLines + NumExtraLines - 1, which is
                    ' the old NumVLab.
                    Dim NumOld As Integer = _dendroStructure.Legend.NumVLab
                    ' OldValueLabels has upper bound NumOld, one slot for every existing VLab
                    ' entry.
                    Dim OldValueLabels(NumOld) As LegendStructures.LegendGroupType
                    Dim i, k As Integer
                    ' This loop still sees the old NumVLab because the new count is only written
                    ' on the next line. Moving that assignment above the loop would index past the
                    ' end of the old ValueLabels2 and OldValueLabels.
                    For i = 0 To _dendroStructure.Legend.NumVLab
                        OldValueLabels(i) = CType(_dendroStructure.Legend.ValueLabels2(i).Clone, LegendStructures.LegendGroupType)
                    Next i
                    _dendroStructure.Legend.NumVLab = _dendroStructure.NumLines + _dendroStructure.NumExtraLines
                    ' ReDim without Preserve throws away every VLab entry, so all of them are
                    ' cloned into OldValueLabels first and written back by the two loops below.
                    ReDim _dendroStructure.Legend.ValueLabels2(_dendroStructure.Legend.NumVLab)
                    i = 0
                    ' The first loop rebuilds the line part. Entries 0 to NumLines - 1 are
                    ' restored from OldValueLabels, and index NumLines, the new line, is set up by
                    ' ConfigureLegendGroup with 3 and the new NumLines.
                    For k = 0 To _dendroStructure.NumLines
                        If k < _dendroStructure.NumLines Then
                            _dendroStructure.Legend.ValueLabels2(k) = CType(OldValueLabels(k).Clone, LegendStructures.LegendGroupType)
                        Else
                            PlotRenderer3.ConfigureLegendGroup(3, _dendroStructure.NumLines, _dendroStructure.Legend.ValueLabels2(k))
                        End If
                        i += 1
                    Next
                    ' The extra-line entries move up by one to make room. Example: old NumLines 2
                    ' and NumExtraLines 2 give an old NumVLab of 4. After the add, NumLines is 3,
                    ' the first loop restores 0 to 2 and sets up 3, and this loop copies old 3 to
                    ' new 4 and old 4 to new 5, matching the new NumVLab of 5.
                    For k = 1 To _dendroStructure.NumExtraLines
                        _dendroStructure.Legend.ValueLabels2(k + _dendroStructure.NumLines) = CType(OldValueLabels(k + _dendroStructure.NumLines - 1).Clone, LegendStructures.LegendGroupType)
                    Next
                    ' Both lists are refilled with NumLines - 1. That is the list row of the new
                    ' line under the row-to-index mapping SelectedIndex + 1 that the delete branch
                    ' uses.
                    FillLineList(_dendroStructure.NumLines - 1)
                    FillLegendLabels(_dendroStructure.NumLines - 1)
                Case BrowseButton.Name
                    ' DelG is the Line index of the selected row (SelectedIndex + 1), or 0 when
                    ' nothing is selected.
                    Dim DelG As Integer = GetCheckedListBox23().SelectedIndex + 1
                    ' Deletion needs NumLines above 1 and a selected row. Otherwise nothing is
                    ' removed, though Changed stays True and a redraw still starts.
                    If _dendroStructure.NumLines > 1 And DelG >= 1 Then
                        PlotFormFactory.RemoveArrayItem(_dendroStructure.NumLines, DelG, _dendroStructure.Line)
                        ' The same index DelG is removed from Line and from Legend.ValueLabels2,
                        ' so each line's legend entry stays at the same index as the line.
                        PlotFormFactory.RemoveArrayItem(_dendroStructure.Legend.NumVLab, DelG, _dendroStructure.Legend.ValueLabels2)
                        FillLineList(_dendroStructure.NumLines - 1)
                        FillLegendLabels(_dendroStructure.NumLines - 1)
                    End If
                Case Button12.Name
                    ' Adding a comment grows Labs.Comments by one, with NumComments as both the
                    ' count and the upper bound.
                    _dendroStructure.Labs.NumComments += 1
                    ReDim Preserve _dendroStructure.Labs.Comments(_dendroStructure.Labs.NumComments)
                    ' The new comment starts as a Clone of the last one, so it keeps every setting
                    ' of that comment except the fields set below.
                    _dendroStructure.Labs.Comments(_dendroStructure.Labs.NumComments) = CType(_dendroStructure.Labs.Comments(_dendroStructure.Labs.NumComments - 1).Clone, LegendStructures.TextLineStructure)
                    With _dendroStructure.Labs.Comments(_dendroStructure.Labs.NumComments)
                        .Active = 1
                        ' Shift, rotation and location are reset only at index .LayType. The
                        ' values for other layout types stay as they were on the cloned comment.
                        .ShiftV(.LayType) = 0
                        .ShiftH(.LayType) = 0
                        .Rotation(.LayType) = 0
                        .LocationV(.LayType) = ""
                        .LocationH(.LayType) = ""
                        ' The text is a fixed string followed by the comment's number. For
                        ' example, growing from 2 to 3 comments gives Comments(3) that string
                        ' followed by "3".
                        .Text = StringTable.ReadString(54920) & _dendroStructure.Labs.NumComments.ToString()
                    End With
                    ' FillCommentList gets NumComments - 1, the list row of the new comment, since
                    ' row j shows Comments(j + 1).
                    FillCommentList(_dendroStructure.Labs.NumComments - 1)
                Case ZoomOutButton.Name
                    ' X1 is the selected comment's index, or 0 when nothing is selected. Deletion
                    ' needs more than one comment and a selection.
                    Dim X1 As Integer = GetCheckedListBox25().SelectedIndex + 1
                    If _dendroStructure.Labs.NumComments > 1 And X1 >= 1 Then
                        PlotFormFactory.RemoveArrayItem(_dendroStructure.Labs.NumComments, X1, _dendroStructure.Labs.Comments)
                        ' The list is refilled at X1 - 1, the row the deleted comment occupied.
                        FillCommentList(X1 - 1)
                    End If
                Case Button342.Name
                    ' G1 is read before any count changes and is used only to refill the group
                    ' list at the end.
                    Dim G1 As Integer = GetCheckedListBox24().SelectedIndex + 1
                    ' Adding a symbol group advances NumGroups and NumRefs together. Group and
                    ' Value stay sized by NumGroups and Ref by NumRefs, and the new Value entry
                    ' keeps the default value ReDim Preserve gives it.
                    _dendroStructure.ExtraSymbols.NumGroups += 1
                    _dendroStructure.ExtraSymbols.NumRefs += 1
                    ReDim Preserve _dendroStructure.ExtraSymbols.Group(_dendroStructure.ExtraSymbols.NumGroups)
                    ReDim Preserve _dendroStructure.ExtraSymbols.Value(_dendroStructure.ExtraSymbols.NumGroups)
                    ReDim Preserve _dendroStructure.ExtraSymbols.Ref(_dendroStructure.ExtraSymbols.NumRefs)
                    ' The new Group entry is cloned from the one before it. The new Ref entry is
                    ' reset instead: it is made active, with blank X and Y locations.
                    _dendroStructure.ExtraSymbols.Group(_dendroStructure.ExtraSymbols.NumGroups) = CType(_dendroStructure.ExtraSymbols.Group(_dendroStructure.ExtraSymbols.NumGroups - 1).Clone, LegendStructures.SymbolStructure)
                    With _dendroStructure.ExtraSymbols.Ref(_dendroStructure.ExtraSymbols.NumRefs)
                        .Active = 1
                        .LocationX = ""
                        .LocationY = ""
                    End With
                    ' Legend.NumSLab is set equal to NumRefs so the symbol label array has one
                    ' entry per reference. The new label is then set up by ConfigureLegendGroup
                    ' with 4 and its index.
                    _dendroStructure.Legend.NumSLab = _dendroStructure.ExtraSymbols.NumRefs
                    ReDim Preserve _dendroStructure.Legend.SymbolLabels(_dendroStructure.ExtraSymbols.NumRefs)
                    PlotRenderer3.ConfigureLegendGroup(4, _dendroStructure.ExtraSymbols.NumRefs, _dendroStructure.Legend.SymbolLabels(_dendroStructure.ExtraSymbols.NumRefs))
                    ' Both lists are refilled, and the reference list gets NumRefs, the index of
                    ' the reference just added.
                    FillSymbolGroupList(G1)
                    FillSymbolRefList(_dendroStructure.ExtraSymbols.NumRefs)
                Case ZoomInButton.Name
                    Dim G1 As Integer = GetCheckedListBox24().SelectedIndex + 1
                    ' G is the group count before deletion, and G2 is the row to show afterwards,
                    ' capped at G - 1. Example: with 4 groups and the last one selected, G1 = 4
                    ' and G2 = 3.
                    Dim G As Integer = _dendroStructure.ExtraSymbols.NumGroups
                    Dim G2 As Integer = G1
                    If G2 > (G - 1) Then G2 = (G - 1)
                    ' Deletion needs more than one group and a selected row. The same index G1 is
                    ' removed from Group, Ref, Value and SymbolLabels so the four arrays stay
                    ' aligned.
                    If G > 1 And G1 >= 1 Then
                        ' NumSLab is resynced to NumRefs before removal, so the label array is
                        ' trimmed from the same count as Ref.
                        _dendroStructure.Legend.NumSLab = _dendroStructure.ExtraSymbols.NumRefs
                        PlotFormFactory.RemoveArrayItem(_dendroStructure.ExtraSymbols.NumGroups, G1, _dendroStructure.ExtraSymbols.Group)
                        PlotFormFactory.RemoveArrayItem(_dendroStructure.ExtraSymbols.NumRefs, G1, _dendroStructure.ExtraSymbols.Ref)
                        ' Value gets G, the count read before any removal, so this call starts
                        ' from the same count the Group removal started from even if that call
                        ' changed NumGroups.
                        PlotFormFactory.RemoveArrayItem(G, G1, _dendroStructure.ExtraSymbols.Value)
                        PlotFormFactory.RemoveArrayItem(_dendroStructure.Legend.NumSLab, G1, _dendroStructure.Legend.SymbolLabels)
                        FillSymbolGroupList(G2)
                        FillSymbolRefList(G2)
                    End If
                Case RefreshButton.Name
                    ' Move-up: G0 is the selected group row plus 1. With no selection (0) or the
                    ' top row selected (1) nothing moves, and Changed is set False so no redraw
                    ' starts.
                    Dim G0 As Integer = GetCheckedListBox21().SelectedIndex + 1
                    Select Case G0
                        Case 0, 1
                            Changed = False
                        Case Else
                            ' Example: selecting row 2 gives G0 = 3, so GroupOrder(3) and
                            ' GroupOrder(2) swap and the list is refilled at row 1, where the
                            ' moved group now sits.
                            SpecialFunctions.Swap(_dendroStructure.Legend.GroupOrder(G0), _dendroStructure.Legend.GroupOrder(G0 - 1))
                            FillGroupList(G0 - 2)
                    End Select
                Case ApplyButton.Name
                    ' Move-down uses NumSyms as the last position. M = 0 (no selection) or M = N
                    ' (last row) changes nothing and skips the redraw.
                    Dim N As Integer = _dendroStructure.NumSyms
                    Dim M As Integer = GetCheckedListBox21().SelectedIndex + 1
                    Select Case M
                        Case 0, N
                            Changed = False
                        Case Else
                            ' Example: selecting row 1 gives M = 2, so GroupOrder(2) and
                            ' GroupOrder(3) swap and the list is refilled at row 2, where the
                            ' moved group now sits.
                            SpecialFunctions.Swap(_dendroStructure.Legend.GroupOrder(M), _dendroStructure.Legend.GroupOrder(M + 1))
                            FillGroupList(M)
                    End Select
                Case ExportButton.Name
                    Dim OrdNum As Integer = 0 ' This group number from list.
                    Dim Current As Integer = _dendroStructure.Legend.NumEntryOrder ' Current items in list.
                    ' The list goes into the local G, is passed with EntryOrder, its count and
                    ' Changed, and whatever G refers to after the call is stored back in ItemList.
                    Dim G As RenlevoControls.ListBoxNC = ItemList
                    PlotRenderer3.ShiftSelectedItems(OrdNum, Current, _dendroStructure.Legend.EntryOrder, G, Changed)
                    ItemList = G
                Case PrintButton.Name
                    Dim OrdNum As Integer = 1
                    Dim Current As Integer = _dendroStructure.Legend.NumEntryOrder
                    Dim G As RenlevoControls.ListBoxNC = ItemList
                    ' OrdNum is the only argument that differs between the two entry-order
                    ' buttons: 0 under ExportButton and 1 here.
                    PlotRenderer3.ShiftSelectedItems(OrdNum, Current, _dendroStructure.Legend.EntryOrder, G, Changed)
                    ItemList = G
                Case CloseButton.Name
                    Dim OrdNum As Integer = 0 ' This group number from list.
                    Dim Current As Integer = _dendroStructure.NumOrder ' Current items in list.
                    ' The four source-order buttons share one call shape over
                    ' _dendroStructure.Order and NumOrder and differ only in OrdNum, 0 to 3. The
                    ' list is read through GetSourceList and written back through SetSourceList.
                    Dim G As RenlevoControls.ListBoxNC = GetSourceList()
                    PlotRenderer3.ShiftSelectedItems(OrdNum, Current, _dendroStructure.Order, G, Changed)
                    SetSourceList(G)
                Case HelpButton.Name
                    Dim OrdNum As Integer = 1
                    Dim Current As Integer = _dendroStructure.NumOrder
                    Dim G As RenlevoControls.ListBoxNC = GetSourceList()
                    PlotRenderer3.ShiftSelectedItems(OrdNum, Current, _dendroStructure.Order, G, Changed)
                    SetSourceList(G)
                Case PreviousButton.Name
                    Dim OrdNum As Integer = 2
                    Dim Current As Integer = _dendroStructure.NumOrder
                    Dim G As RenlevoControls.ListBoxNC = GetSourceList()
                    PlotRenderer3.ShiftSelectedItems(OrdNum, Current, _dendroStructure.Order, G, Changed)
                    SetSourceList(G)
                Case NextButton.Name
                    Dim OrdNum As Integer = 3
                    Dim Current As Integer = _dendroStructure.NumOrder
                    Dim G As RenlevoControls.ListBoxNC = GetSourceList()
                    PlotRenderer3.ShiftSelectedItems(OrdNum, Current, _dendroStructure.Order, G, Changed)
                    SetSourceList(G)
                Case CopyButton.Name
                    ' Only _exDirty is set, and no editor opens. The redraw below still runs
                    ' because Changed stays True.
                    _exDirty = 1
                ' Unmatched buttons reset _ghostAction to 0 and still trigger a redraw. The cast
                ' throws if the sender is not a ButtonNC.
                Case Else
                    Dim ClickedButton As RenlevoControls.ButtonNC = CType(d, RenlevoControls.ButtonNC)
                    Dim ButtonName As String = ClickedButton.Name
                    Dim Index As Integer = 0
                    _ghostAction = 0
            End Select
            ' The redraw is requested once per click, after the branch has finished, so all of a
            ' branch's edits and count updates are in place before StartBackgroundWork is called.
            If Changed Then
                StartBackgroundWork()
            End If
        End If
    End Sub
#End Region
End Class
End Namespace
