' Builds tab-stop rulers for report paragraphs and pushes them into the paragraph format of a TX
' Text Control selection. ApplyTabPreset and BuildTabLayout turn per-column widths into running
' positions and pass them to one of the fixed-arity Set*Tabs routines. Each of those fills a
' RulerType with fourteen slots: positions shifted and scaled to integers, and flags plus one as
' styles. ApplyTabsToParagraph clamps the ruler onto the current selection and sets EndIndex to
' -1. UpdateTabState and HandlePageBreak share CurrentSheetFormat and LegendFontSize in
' GlobalSettings to choose between writing a section title and writing one page break.
Imports System.Math
Imports TXTextControl
Imports Reporting.Reporting2
Imports Reporting.ChartHelpers
Namespace Reporting
Partial Module AutoReportModule

    ''' <summary>
    ''' Pos holds column widths from index 1, and Pos(0) is never read. Action picks one of fourteen
    ''' style patterns: 0 to 6 or 11 to 17. Any other Action leaves Ruler untouched. Cases 11 to 17
    ''' give the first 1 to 7 slots style 2 and the rest style 1. Cases 3 and 15 build the same
    ''' ruler, and so do cases 4 and 16.
    ''' </summary>
    Public Sub ApplyTabPreset(ByVal Action As Integer, ByRef Pos() As Double, ByRef Ruler As RulerType)
        Dim TabPos() As Double
        Dim MaxTabs As Integer
        Dim I As Integer

        MaxTabs = 9
        ' Pos is ByRef, so the caller's array is resized to upper bound 9. Missing widths are
        ' padded with zeros, and entries past index 9 are dropped.
        ReDim Preserve Pos(MaxTabs)
        ReDim TabPos(MaxTabs)
        TabPos(0) = 0.0#
        ' Running sum of widths. For widths 1.0, 0.5, 0.75 this gives TabPos(1..3) = 1.0, 1.5,
        ' 2.25.
        For I = 1 To MaxTabs
            TabPos(I) = TabPos(I - 1) + Pos(I)
        Next


        Select Case Action

            ' TabPos(1) and the first flag land in SetNineTabs' Pos0 and O0, which no slot reads.
            ' Slot 0 therefore sits at TabPos(2): (1.5 - 0.5) * 1450 = 1450 in the example above.
            ' Slot 1 is CInt(1.75 * 1450) = 2538 after banker's rounding of 2537.5.
            Case 0
                SetNineTabs(Ruler, 9, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
                  TabPos(6), TabPos(7), TabPos(8), TabPos(9), _
                  0, 1, 1, 1, 1, 1, 1, 1, 1)
            Case 1
                SetNineTabs(Ruler, 9, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
                  TabPos(6), TabPos(7), TabPos(8), TabPos(9), _
                  0, 0, 0, 0, 0, 0, 0, 0, 0)
            Case 2
                SetNineTabs(Ruler, 9, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
                  TabPos(6), TabPos(7), TabPos(8), TabPos(9), _
                  0, 0, 1, 1, 1, 1, 1, 1, 1)
            Case 3
                SetNineTabs(Ruler, 9, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
                  TabPos(6), TabPos(7), TabPos(8), TabPos(9), _
                  0, 1, 1, 1, 1, 1, 0, 0, 0)
            Case 4
                SetNineTabs(Ruler, 9, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
                  TabPos(6), TabPos(7), TabPos(8), TabPos(9), _
                  0, 1, 1, 1, 1, 1, 1, 0, 0)
            Case 5
                SetNineTabs(Ruler, 9, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
                  TabPos(6), TabPos(7), TabPos(8), TabPos(9), _
                  0, 0, 1, 1, 0, 1, 1, 0, 0)
            ' Flags 1,1,1,1,0,1,0,0 after the dropped first one give styles 2,2,2,2,1,2,1,1 in
            ' slots 0 to 7.
            Case 6
                SetNineTabs(Ruler, 9, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
                  TabPos(6), TabPos(7), TabPos(8), TabPos(9), _
                  0, 1, 1, 1, 1, 0, 1, 0, 0)

            Case 11
                SetNineTabs(Ruler, 9, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
                  TabPos(6), TabPos(7), TabPos(8), TabPos(9), _
                  0, 1, 0, 0, 0, 0, 0, 0, 0)
            Case 12
                SetNineTabs(Ruler, 9, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
                  TabPos(6), TabPos(7), TabPos(8), TabPos(9), _
                  0, 1, 1, 0, 0, 0, 0, 0, 0)
            Case 13
                SetNineTabs(Ruler, 9, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
                  TabPos(6), TabPos(7), TabPos(8), TabPos(9), _
                  0, 1, 1, 1, 0, 0, 0, 0, 0)
            Case 14
                SetNineTabs(Ruler, 9, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
                  TabPos(6), TabPos(7), TabPos(8), TabPos(9), _
                  0, 1, 1, 1, 1, 0, 0, 0, 0)
            Case 15
                SetNineTabs(Ruler, 9, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
                  TabPos(6), TabPos(7), TabPos(8), TabPos(9), _
                  0, 1, 1, 1, 1, 1, 0, 0, 0)
            Case 16
                SetNineTabs(Ruler, 9, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
                  TabPos(6), TabPos(7), TabPos(8), TabPos(9), _
                  0, 1, 1, 1, 1, 1, 1, 0, 0)
            Case 17
                SetNineTabs(Ruler, 9, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
                  TabPos(6), TabPos(7), TabPos(8), TabPos(9), _
                  0, 1, 1, 1, 1, 1, 1, 1, 0)
        End Select


    End Sub

    ''' <summary>
    ''' DTMask gives widths from index 1, and Mask gives a per-column code that adds extra spacing.
    ''' ReDim Preserve allocates new arrays, so the widening and the additions below change only
    ''' local copies and never the caller's arrays.
    ''' </summary>
    Public Sub BuildTabLayout(ByRef Ruler As RulerType, ByVal TabMode As Integer, ByVal DTMask() As Double, ByVal Mask() As Integer)
        Dim TabPos() As Double
        Dim MaxTabs As Integer
        Dim I As Integer
        Dim DT As Double

        MaxTabs = 8
        ReDim Preserve DTMask(MaxTabs)
        ReDim Preserve Mask(MaxTabs)

        For I = 1 To MaxTabs
            DT = 0
            ' Codes -1 to 6 add nothing, except code 0. Codes 7 and 8 add 0.1. Any other code,
            ' such as 9 or -2, adds 0.2.
            Select Case Mask(I)
                Case -1 : DT = 0
                ' Code 0 widens by 0.5 when TabMode is 0 and by 0.2 for every other TabMode.
                Case 0 : If TabMode = 0 Then DT = 0.5 Else DT = 0.2
                Case 1 : DT = 0#
                Case 2 : DT = 0
                Case 3 : DT = 0
                Case 4 : DT = 0
                Case 5 : DT = 0
                Case 6 : DT = 0
                Case 7 : DT = 0.1
                Case 8 : DT = 0.1
                Case Else : DT = 0.2
            End Select
            ' Example: widths 1.0, 1.0, 1.0 with codes 0, 7, 2 and TabMode 0 become 1.5, 1.1, 1.0.
            ' Those give running positions 1.5, 2.6 and 3.6.
            DTMask(I) += DT
        Next
        ReDim TabPos(MaxTabs)
        TabPos(0) = 0.0#
        For I = 1 To MaxTabs
            TabPos(I) = TabPos(I - 1) + DTMask(I)
        Next

        ' TabPos(1) is passed as Pos0, which SetEightTabs does not place. Slot 0 is therefore
        ' CInt((2.6 - 0.5) * 1450) = 3045 in the example. All seven placed slots get style 2.
        SetEightTabs(Ruler, 8, TabPos(1), TabPos(2), TabPos(3), TabPos(4), TabPos(5), _
          TabPos(6), TabPos(7), TabPos(8), _
          0, 1, 1, 1, 1, 1, 1, 1)

    End Sub

    ''' <summary>
    ''' Every Set*Tabs routine follows the same scheme. The MaxTabs argument is overwritten with 13,
    ''' so the ruler always has slots 0 to 13. Slot k takes Pos(k+1) and O(k+1). Slots beyond the
    ''' supplied arguments get position 0 and style 1. This overload places a single tab.
    ''' </summary>
    Public Sub SetTabs(ByRef Ruler As RulerType, ByVal MaxTabs As Long, ByVal Pos0 As Double, ByVal Pos1 As Double, ByVal O0 As Integer, ByVal O1 As Integer)

        MaxTabs = 13

        ' Only values strictly above 0.5 are shifted down by 0.5. A position of exactly 0.5 or
        ' less is kept as is, so 0.4 scales to 580 while 0.6 scales to 145.
        If Pos0 > 0.5 Then Pos0 -= 0.5
        If Pos1 > 0.5 Then Pos1 -= 0.5

        ' NumItems is the upper index (13), not the count (14). ApplyTabsToParagraph loops from 0
        ' to NumItems inclusive.
        Ruler.NumItems = MaxTabs
        ReDim Ruler.TB(MaxTabs)
        ReDim Ruler.Style(MaxTabs)

        ' CInt rounds halves to even and throws OverflowException once the scaled value leaves the
        ' Integer range, which means a position above roughly 1.48 million.
        Ruler.TB(0) = CInt(Pos1 * 1450)
        Ruler.TB(1) = 0
        Ruler.TB(2) = 0
        Ruler.TB(3) = 0
        Ruler.TB(4) = 0
        Ruler.TB(5) = 0
        Ruler.TB(6) = 0
        Ruler.TB(7) = 0
        Ruler.TB(8) = 0
        Ruler.TB(9) = 0
        Ruler.TB(10) = 0
        Ruler.TB(11) = 0
        Ruler.TB(12) = 0
        Ruler.TB(13) = 0

        ' The style is the flag plus one, so flag 0 becomes style 1 and flag 1 becomes style 2.
        ' Padding slots use 1, the same as flag 0.
        Ruler.Style(0) = O1 + 1
        Ruler.Style(1) = 1
        Ruler.Style(2) = 1
        Ruler.Style(3) = 1
        Ruler.Style(4) = 1
        Ruler.Style(5) = 1
        Ruler.Style(6) = 1
        Ruler.Style(7) = 1
        Ruler.Style(8) = 1
        Ruler.Style(9) = 1
        Ruler.Style(10) = 1
        Ruler.Style(11) = 1
        Ruler.Style(12) = 1
        Ruler.Style(13) = 1
    End Sub

    ''' <summary>
    ''' Six-tab form. Pos1 to Pos6 fill slots 0 to 5 after the same 0.5 shift and scale by 1450.
    ''' Slots 6 to 13 are padding.
    ''' </summary>
    Public Sub SetTabs(ByRef Ruler As RulerType, ByVal MaxTabs As Long, ByVal Pos0 As Double, ByVal Pos1 As Double, ByVal Pos2 As Double, ByVal Pos3 As Double, ByVal Pos4 As Double, _
                         ByVal Pos5 As Double, ByVal Pos6 As Double, ByVal O0 As Integer, ByVal O1 As Integer, ByVal O2 As Integer, _
                         ByVal O3 As Integer, ByVal O4 As Integer, ByVal O5 As Integer, ByVal O6 As Integer)

        MaxTabs = 13

        If Pos0 > 0.5 Then Pos0 -= 0.5
        If Pos1 > 0.5 Then Pos1 -= 0.5
        If Pos2 > 0.5 Then Pos2 -= 0.5
        If Pos3 > 0.5 Then Pos3 -= 0.5
        If Pos4 > 0.5 Then Pos4 -= 0.5
        If Pos5 > 0.5 Then Pos5 -= 0.5
        If Pos6 > 0.5 Then Pos6 -= 0.5

        Ruler.NumItems = MaxTabs
        ReDim Ruler.TB(MaxTabs)
        ReDim Ruler.Style(MaxTabs)

        Ruler.TB(0) = CInt(Pos1 * 1450)
        Ruler.TB(1) = CInt(Pos2 * 1450)
        Ruler.TB(2) = CInt(Pos3 * 1450)
        Ruler.TB(3) = CInt(Pos4 * 1450)
        Ruler.TB(4) = CInt(Pos5 * 1450)
        Ruler.TB(5) = CInt(Pos6 * 1450)
        Ruler.TB(6) = 0
        Ruler.TB(7) = 0
        Ruler.TB(8) = 0
        Ruler.TB(9) = 0
        Ruler.TB(10) = 0
        Ruler.TB(11) = 0
        Ruler.TB(12) = 0
        Ruler.TB(13) = 0

        Ruler.Style(0) = O1 + 1
        Ruler.Style(1) = O2 + 1
        Ruler.Style(2) = O3 + 1
        Ruler.Style(3) = O4 + 1
        Ruler.Style(4) = O5 + 1
        Ruler.Style(5) = O6 + 1
        Ruler.Style(6) = 1
        Ruler.Style(7) = 1
        Ruler.Style(8) = 1
        Ruler.Style(9) = 1
        Ruler.Style(10) = 1
        Ruler.Style(11) = 1
        Ruler.Style(12) = 1
        Ruler.Style(13) = 1
    End Sub

    ''' <summary>
    ''' Seven placed tabs, in slots 0 to 6, from Pos1 to Pos7 and O1 to O7. Slots 7 to 13 are
    ''' padding. BuildTabLayout reaches the ruler through this routine.
    ''' </summary>
    Public Sub SetEightTabs(ByRef Ruler As RulerType, ByVal MaxTabs As Long, ByVal Pos0 As Double, ByVal Pos1 As Double, ByVal Pos2 As Double, ByVal Pos3 As Double, ByVal Pos4 As Double, _
         ByVal Pos5 As Double, ByVal Pos6 As Double, ByVal Pos7 As Double, ByVal O0 As Integer, ByVal O1 As Integer, ByVal O2 As Integer, _
         ByVal O3 As Integer, ByVal O4 As Integer, ByVal O5 As Integer, ByVal O6 As Integer, ByVal O7 As Integer)


        MaxTabs = 13

        If Pos0 > 0.5 Then Pos0 -= 0.5
        If Pos1 > 0.5 Then Pos1 -= 0.5
        If Pos2 > 0.5 Then Pos2 -= 0.5
        If Pos3 > 0.5 Then Pos3 -= 0.5
        If Pos4 > 0.5 Then Pos4 -= 0.5
        If Pos5 > 0.5 Then Pos5 -= 0.5
        If Pos6 > 0.5 Then Pos6 -= 0.5
        If Pos7 > 0.5 Then Pos7 -= 0.5

        Ruler.NumItems = MaxTabs
        ReDim Ruler.TB(MaxTabs)
        ReDim Ruler.Style(MaxTabs)

        Ruler.TB(0) = CInt(Pos1 * 1450)
        Ruler.TB(1) = CInt(Pos2 * 1450)
        Ruler.TB(2) = CInt(Pos3 * 1450)
        Ruler.TB(3) = CInt(Pos4 * 1450)
        Ruler.TB(4) = CInt(Pos5 * 1450)
        Ruler.TB(5) = CInt(Pos6 * 1450)
        Ruler.TB(6) = CInt(Pos7 * 1450)
        Ruler.TB(7) = 0
        Ruler.TB(8) = 0
        Ruler.TB(9) = 0
        Ruler.TB(10) = 0
        Ruler.TB(11) = 0
        Ruler.TB(12) = 0
        Ruler.TB(13) = 0

        Ruler.Style(0) = O1 + 1
        Ruler.Style(1) = O2 + 1
        Ruler.Style(2) = O3 + 1
        Ruler.Style(3) = O4 + 1
        Ruler.Style(4) = O5 + 1
        Ruler.Style(5) = O6 + 1
        Ruler.Style(6) = O7 + 1
        Ruler.Style(7) = 1
        Ruler.Style(8) = 1
        Ruler.Style(9) = 1
        Ruler.Style(10) = 1
        Ruler.Style(11) = 1
        Ruler.Style(12) = 1
        Ruler.Style(13) = 1

    End Sub

    ''' <summary>
    ''' Eight placed tabs, in slots 0 to 7, from Pos1 to Pos8 and O1 to O8. ApplyTabPreset uses this
    ''' routine for every preset.
    ''' </summary>
    Public Sub SetNineTabs(ByRef Ruler As RulerType, ByVal MaxTabs As Long, ByVal Pos0 As Double, ByVal Pos1 As Double, ByVal Pos2 As Double, ByVal Pos3 As Double, ByVal Pos4 As Double, _
                         ByVal Pos5 As Double, ByVal Pos6 As Double, ByVal Pos7 As Double, ByVal Pos8 As Double, ByVal O0 As Integer, ByVal O1 As Integer, ByVal O2 As Integer, _
                         ByVal O3 As Integer, ByVal O4 As Integer, ByVal O5 As Integer, ByVal O6 As Integer, ByVal O7 As Integer, ByVal O8 As Integer)

        MaxTabs = 13

        If Pos0 > 0.5 Then Pos0 -= 0.5
        If Pos1 > 0.5 Then Pos1 -= 0.5
        If Pos2 > 0.5 Then Pos2 -= 0.5
        If Pos3 > 0.5 Then Pos3 -= 0.5
        If Pos4 > 0.5 Then Pos4 -= 0.5
        If Pos5 > 0.5 Then Pos5 -= 0.5
        If Pos6 > 0.5 Then Pos6 -= 0.5
        If Pos7 > 0.5 Then Pos7 -= 0.5
        If Pos8 > 0.5 Then Pos8 -= 0.5

        Ruler.NumItems = MaxTabs
        ReDim Ruler.TB(MaxTabs)
        ReDim Ruler.Style(MaxTabs)

        Ruler.TB(0) = CInt(Pos1 * 1450)
        Ruler.TB(1) = CInt(Pos2 * 1450)
        Ruler.TB(2) = CInt(Pos3 * 1450)
        Ruler.TB(3) = CInt(Pos4 * 1450)
        Ruler.TB(4) = CInt(Pos5 * 1450)
        Ruler.TB(5) = CInt(Pos6 * 1450)
        Ruler.TB(6) = CInt(Pos7 * 1450)
        Ruler.TB(7) = CInt(Pos8 * 1450)
        Ruler.TB(8) = 0
        Ruler.TB(9) = 0
        Ruler.TB(10) = 0
        Ruler.TB(11) = 0
        Ruler.TB(12) = 0
        Ruler.TB(13) = 0

        Ruler.Style(0) = O1 + 1
        Ruler.Style(1) = O2 + 1
        Ruler.Style(2) = O3 + 1
        Ruler.Style(3) = O4 + 1
        Ruler.Style(4) = O5 + 1
        Ruler.Style(5) = O6 + 1
        Ruler.Style(6) = O7 + 1
        Ruler.Style(7) = O8 + 1
        Ruler.Style(8) = 1
        Ruler.Style(9) = 1
        Ruler.Style(10) = 1
        Ruler.Style(11) = 1
        Ruler.Style(12) = 1
        Ruler.Style(13) = 1
    End Sub

    ''' <summary>
    ''' Ten placed tabs, in slots 0 to 9, from Pos1 to Pos10 and O1 to O10. Slots 10 to 13 stay at
    ''' position 0, style 1.
    ''' </summary>
    Public Sub SetElevenTabs(ByRef Ruler As RulerType, ByVal MaxTabs As Long, ByVal Pos0 As Double, ByVal Pos1 As Double, ByVal Pos2 As Double, ByVal Pos3 As Double, ByVal Pos4 As Double, _
            ByVal Pos5 As Double, ByVal Pos6 As Double, ByVal Pos7 As Double, ByVal Pos8 As Double, ByVal Pos9 As Double, ByVal Pos10 As Double, ByVal O0 As Integer, ByVal O1 As Integer, ByVal O2 As Integer, _
            ByVal O3 As Integer, ByVal O4 As Integer, ByVal O5 As Integer, ByVal O6 As Integer, ByVal O7 As Integer, ByVal O8 As Integer, ByVal O9 As Integer, ByVal O10 As Integer)


        MaxTabs = 13

        If Pos0 > 0.5 Then Pos0 -= 0.5
        If Pos1 > 0.5 Then Pos1 -= 0.5
        If Pos2 > 0.5 Then Pos2 -= 0.5
        If Pos3 > 0.5 Then Pos3 -= 0.5
        If Pos4 > 0.5 Then Pos4 -= 0.5
        If Pos5 > 0.5 Then Pos5 -= 0.5
        If Pos6 > 0.5 Then Pos6 -= 0.5
        If Pos7 > 0.5 Then Pos7 -= 0.5
        If Pos8 > 0.5 Then Pos8 -= 0.5
        If Pos9 > 0.5 Then Pos9 -= 0.5
        If Pos10 > 0.5 Then Pos10 -= 0.5

        Ruler.NumItems = MaxTabs
        ReDim Ruler.TB(MaxTabs)
        ReDim Ruler.Style(MaxTabs)

        Ruler.TB(0) = CInt(Pos1 * 1450)
        Ruler.TB(1) = CInt(Pos2 * 1450)
        Ruler.TB(2) = CInt(Pos3 * 1450)
        Ruler.TB(3) = CInt(Pos4 * 1450)
        Ruler.TB(4) = CInt(Pos5 * 1450)
        Ruler.TB(5) = CInt(Pos6 * 1450)
        Ruler.TB(6) = CInt(Pos7 * 1450)
        Ruler.TB(7) = CInt(Pos8 * 1450)
        Ruler.TB(8) = CInt(Pos9 * 1450)
        Ruler.TB(9) = CInt(Pos10 * 1450)
        Ruler.TB(10) = 0
        Ruler.TB(11) = 0
        Ruler.TB(12) = 0
        Ruler.TB(13) = 0

        Ruler.Style(0) = O1 + 1
        Ruler.Style(1) = O2 + 1
        Ruler.Style(2) = O3 + 1
        Ruler.Style(3) = O4 + 1
        Ruler.Style(4) = O5 + 1
        Ruler.Style(5) = O6 + 1
        Ruler.Style(6) = O7 + 1
        Ruler.Style(7) = O8 + 1
        Ruler.Style(8) = O9 + 1
        Ruler.Style(9) = O10 + 1
        Ruler.Style(10) = 1
        Ruler.Style(11) = 1
        Ruler.Style(12) = 1
        Ruler.Style(13) = 1

    End Sub

    ''' <summary>
    ''' Twelve placed tabs, in slots 0 to 11, from Pos1 to Pos12 and O1 to O12. Only slots 12 and 13
    ''' are padding.
    ''' </summary>
    Public Sub SetThirteenTabs(ByRef Ruler As RulerType, ByVal MaxTabs As Long, ByVal Pos0 As Double, ByVal Pos1 As Double, ByVal Pos2 As Double, ByVal Pos3 As Double, ByVal Pos4 As Double, _
          ByVal Pos5 As Double, ByVal Pos6 As Double, ByVal Pos7 As Double, ByVal Pos8 As Double, ByVal Pos9 As Double, ByVal Pos10 As Double, _
          ByVal Pos11 As Double, ByVal Pos12 As Double, ByVal O0 As Integer, ByVal O1 As Integer, ByVal O2 As Integer, ByVal O3 As Integer, ByVal O4 As Integer, ByVal O5 As Integer, ByVal O6 As Integer, ByVal O7 As Integer, _
          ByVal O8 As Integer, ByVal O9 As Integer, ByVal O10 As Integer, ByVal O11 As Integer, ByVal O12 As Integer)

        MaxTabs = 13

        If Pos0 > 0.5 Then Pos0 -= 0.5
        If Pos1 > 0.5 Then Pos1 -= 0.5
        If Pos2 > 0.5 Then Pos2 -= 0.5
        If Pos3 > 0.5 Then Pos3 -= 0.5
        If Pos4 > 0.5 Then Pos4 -= 0.5
        If Pos5 > 0.5 Then Pos5 -= 0.5
        If Pos6 > 0.5 Then Pos6 -= 0.5
        If Pos7 > 0.5 Then Pos7 -= 0.5
        If Pos8 > 0.5 Then Pos8 -= 0.5
        If Pos9 > 0.5 Then Pos9 -= 0.5
        If Pos10 > 0.5 Then Pos10 -= 0.5
        If Pos11 > 0.5 Then Pos11 -= 0.5
        If Pos12 > 0.5 Then Pos12 -= 0.5


        Ruler.NumItems = MaxTabs
        ReDim Ruler.TB(MaxTabs)
        ReDim Ruler.Style(MaxTabs)

        Ruler.TB(0) = CInt(Pos1 * 1450)
        Ruler.TB(1) = CInt(Pos2 * 1450)
        Ruler.TB(2) = CInt(Pos3 * 1450)
        Ruler.TB(3) = CInt(Pos4 * 1450)
        Ruler.TB(4) = CInt(Pos5 * 1450)
        Ruler.TB(5) = CInt(Pos6 * 1450)
        Ruler.TB(6) = CInt(Pos7 * 1450)
        Ruler.TB(7) = CInt(Pos8 * 1450)
        Ruler.TB(8) = CInt(Pos9 * 1450)
        Ruler.TB(9) = CInt(Pos10 * 1450)
        Ruler.TB(10) = CInt(Pos11 * 1450)
        Ruler.TB(11) = CInt(Pos12 * 1450)
        Ruler.TB(12) = 0
        Ruler.TB(13) = 0

        Ruler.Style(0) = O1 + 1
        Ruler.Style(1) = O2 + 1
        Ruler.Style(2) = O3 + 1
        Ruler.Style(3) = O4 + 1
        Ruler.Style(4) = O5 + 1
        Ruler.Style(5) = O6 + 1
        Ruler.Style(6) = O7 + 1
        Ruler.Style(7) = O8 + 1
        Ruler.Style(8) = O9 + 1
        Ruler.Style(9) = O10 + 1
        Ruler.Style(10) = O11 + 1
        Ruler.Style(11) = O12 + 1
        Ruler.Style(12) = 1
        Ruler.Style(13) = 1
    End Sub

    ''' <summary>
    ''' Thirteen placed tabs, in slots 0 to 12, from Pos1 to Pos13 and O1 to O13. Slot 13 alone is
    ''' padding.
    ''' </summary>
    Public Sub FillRulerTabs(ByRef Ruler As RulerType, ByVal MaxTabs As Long, ByVal Pos0 As Double, ByVal Pos1 As Double, ByVal Pos2 As Double, ByVal Pos3 As Double, ByVal Pos4 As Double, _
 ByVal Pos5 As Double, ByVal Pos6 As Double, ByVal Pos7 As Double, ByVal Pos8 As Double, ByVal Pos9 As Double, ByVal Pos10 As Double, _
 ByVal Pos11 As Double, ByVal Pos12 As Double, ByVal Pos13 As Double, ByVal O0 As Integer, ByVal O1 As Integer, ByVal O2 As Integer, ByVal O3 As Integer, ByVal O4 As Integer, ByVal O5 As Integer, ByVal O6 As Integer, ByVal O7 As Integer, _
 ByVal O8 As Integer, ByVal O9 As Integer, ByVal O10 As Integer, ByVal O11 As Integer, ByVal O12 As Integer, ByVal O13 As Integer)


        MaxTabs = 13

        If Pos0 > 0.5 Then Pos0 -= 0.5
        If Pos1 > 0.5 Then Pos1 -= 0.5
        If Pos2 > 0.5 Then Pos2 -= 0.5
        If Pos3 > 0.5 Then Pos3 -= 0.5
        If Pos4 > 0.5 Then Pos4 -= 0.5
        If Pos5 > 0.5 Then Pos5 -= 0.5
        If Pos6 > 0.5 Then Pos6 -= 0.5
        If Pos7 > 0.5 Then Pos7 -= 0.5
        If Pos8 > 0.5 Then Pos8 -= 0.5
        If Pos9 > 0.5 Then Pos9 -= 0.5
        If Pos10 > 0.5 Then Pos10 -= 0.5
        If Pos11 > 0.5 Then Pos11 -= 0.5
        If Pos12 > 0.5 Then Pos12 -= 0.5
        If Pos13 > 0.5 Then Pos13 -= 0.5


        Ruler.NumItems = MaxTabs
        ReDim Ruler.TB(MaxTabs)
        ReDim Ruler.Style(MaxTabs)

        Ruler.TB(0) = CInt(Pos1 * 1450)
        Ruler.TB(1) = CInt(Pos2 * 1450)
        Ruler.TB(2) = CInt(Pos3 * 1450)
        Ruler.TB(3) = CInt(Pos4 * 1450)
        Ruler.TB(4) = CInt(Pos5 * 1450)
        Ruler.TB(5) = CInt(Pos6 * 1450)
        Ruler.TB(6) = CInt(Pos7 * 1450)
        Ruler.TB(7) = CInt(Pos8 * 1450)
        Ruler.TB(8) = CInt(Pos9 * 1450)
        Ruler.TB(9) = CInt(Pos10 * 1450)
        Ruler.TB(10) = CInt(Pos11 * 1450)
        Ruler.TB(11) = CInt(Pos12 * 1450)
        Ruler.TB(12) = CInt(Pos13 * 1450)
        Ruler.TB(13) = 0

        Ruler.Style(0) = O1 + 1
        Ruler.Style(1) = O2 + 1
        Ruler.Style(2) = O3 + 1
        Ruler.Style(3) = O4 + 1
        Ruler.Style(4) = O5 + 1
        Ruler.Style(5) = O6 + 1
        Ruler.Style(6) = O7 + 1
        Ruler.Style(7) = O8 + 1
        Ruler.Style(8) = O9 + 1
        Ruler.Style(9) = O10 + 1
        Ruler.Style(10) = O11 + 1
        Ruler.Style(11) = O12 + 1
        Ruler.Style(12) = O13 + 1
        Ruler.Style(13) = 1
    End Sub

    ''' <summary>
    ''' Fills all fourteen slots from Pos1 to Pos14 and O1 to O14, so no slot is padding.
    ''' </summary>
    Public Sub SetRulerTabs(ByRef Ruler As RulerType, ByVal MaxTabs As Long, ByVal Pos0 As Double, ByVal Pos1 As Double, ByVal Pos2 As Double, ByVal Pos3 As Double, ByVal Pos4 As Double, _
ByVal Pos5 As Double, ByVal Pos6 As Double, ByVal Pos7 As Double, ByVal Pos8 As Double, ByVal Pos9 As Double, ByVal Pos10 As Double, _
ByVal Pos11 As Double, ByVal Pos12 As Double, ByVal Pos13 As Double, ByVal Pos14 As Double, ByVal O0 As Integer, ByVal O1 As Integer, _
ByVal O2 As Integer, ByVal O3 As Integer, ByVal O4 As Integer, ByVal O5 As Integer, ByVal O6 As Integer, ByVal O7 As Integer, _
ByVal O8 As Integer, ByVal O9 As Integer, ByVal O10 As Integer, ByVal O11 As Integer, ByVal O12 As Integer, ByVal O13 As Integer, _
ByVal O14 As Integer)


        MaxTabs = 13

        If Pos0 > 0.5 Then Pos0 -= 0.5
        If Pos1 > 0.5 Then Pos1 -= 0.5
        If Pos2 > 0.5 Then Pos2 -= 0.5
        If Pos3 > 0.5 Then Pos3 -= 0.5
        If Pos4 > 0.5 Then Pos4 -= 0.5
        If Pos5 > 0.5 Then Pos5 -= 0.5
        If Pos6 > 0.5 Then Pos6 -= 0.5
        If Pos7 > 0.5 Then Pos7 -= 0.5
        If Pos8 > 0.5 Then Pos8 -= 0.5
        If Pos9 > 0.5 Then Pos9 -= 0.5
        If Pos10 > 0.5 Then Pos10 -= 0.5
        If Pos11 > 0.5 Then Pos11 -= 0.5
        If Pos12 > 0.5 Then Pos12 -= 0.5
        If Pos13 > 0.5 Then Pos13 -= 0.5
        If Pos14 > 0.5 Then Pos14 -= 0.5

        Ruler.NumItems = MaxTabs
        ReDim Ruler.TB(MaxTabs)
        ReDim Ruler.Style(MaxTabs)

        Ruler.TB(0) = CInt(Pos1 * 1450)
        Ruler.TB(1) = CInt(Pos2 * 1450)
        Ruler.TB(2) = CInt(Pos3 * 1450)
        Ruler.TB(3) = CInt(Pos4 * 1450)
        Ruler.TB(4) = CInt(Pos5 * 1450)
        Ruler.TB(5) = CInt(Pos6 * 1450)
        Ruler.TB(6) = CInt(Pos7 * 1450)
        Ruler.TB(7) = CInt(Pos8 * 1450)
        Ruler.TB(8) = CInt(Pos9 * 1450)
        Ruler.TB(9) = CInt(Pos10 * 1450)
        Ruler.TB(10) = CInt(Pos11 * 1450)
        Ruler.TB(11) = CInt(Pos12 * 1450)
        Ruler.TB(12) = CInt(Pos13 * 1450)
        Ruler.TB(13) = CInt(Pos14 * 1450)

        Ruler.Style(0) = O1 + 1
        Ruler.Style(1) = O2 + 1
        Ruler.Style(2) = O3 + 1
        Ruler.Style(3) = O4 + 1
        Ruler.Style(4) = O5 + 1
        Ruler.Style(5) = O6 + 1
        Ruler.Style(6) = O7 + 1
        Ruler.Style(7) = O8 + 1
        Ruler.Style(8) = O9 + 1
        Ruler.Style(9) = O10 + 1
        Ruler.Style(10) = O11 + 1
        Ruler.Style(11) = O12 + 1
        Ruler.Style(12) = O13 + 1
        Ruler.Style(13) = O14 + 1

    End Sub

    ''' <summary>
    ''' Copies the ruler onto the current selection of the last output form's text control. Tab
    ''' positions are capped by a width derived from the default font size.
    ''' </summary>
    Public Sub ApplyTabsToParagraph(ByRef Ruler As RulerType, ByVal HeType As Reporting2.HeType)
        Dim i As Integer
        Dim MaxWidth As Double
        Dim tempFmt() As TabType
        Dim tempPos() As Integer

        ' An empty or unset ruler changes nothing, and EndIndex is not touched either.
        If Ruler.NumItems <= 0 Then Exit Sub

        MaxWidth = DaysToMinutes(GetDefaultFontSize())

        ' Setting EndIndex to -1 lets HandlePageBreak proceed on its next call. Leaving it
        ' unchanged would keep a page break from being written.
        GlobalSettings.CurrentSheetFormat.EndIndex = -1

        ' The buffers always hold 14 entries. A NumItems above 13 would index past them, and any
        ' slots above NumItems stay 0 in both arrays.
        ReDim tempFmt(13)
        ReDim tempPos(13)

        For i = 0 To Ruler.NumItems
            tempFmt(i) = Ruler.Style(i)
            ' Each position is clamped with Math.Min. Example: if MaxWidth is 3000, a slot of 3045
            ' is written as 3000, while 1450 passes through unchanged.
            tempPos(i) = CInt(Min(CDbl(Ruler.TB(i)), MaxWidth))
        Next

        With GlobalSettings.LastOutputForm.textControl1.Selection.ParagraphFormat

            ' The TabTypes and TabPositions properties of ParagraphFormat are assigned whole
            ' arrays, so both are built in full before being set here.
            .TabTypes = tempFmt.Clone()
            .TabPositions = tempPos.Clone()

        End With

    End Sub

    ''' <summary>
    ''' Writes one page break, but only when three conditions hold: EndIndex is -1, ActiveFlag is -1
    ''' and LegendFontSize is nonzero. The state is then reset, so later calls do nothing until
    ''' EndIndex is set to -1 again.
    ''' </summary>
    Public Sub HandlePageBreak(ByVal HeType As Reporting2.HeType)

        If GlobalSettings.CurrentSheetFormat.EndIndex <> -1 Then Exit Sub

        If GlobalSettings.CurrentSheetFormat.ActiveFlag = -1 Then
            If GlobalSettings.LegendFontSize <> 0 Then
                GlobalSettings.LastOutputForm.WritePageBreak()
                ' Setting EndIndex to 0 closes the guard above. This keeps a second call from
                ' writing a second break.
                GlobalSettings.CurrentSheetFormat.EndIndex = 0
                GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
                GlobalSettings.CurrentSheetFormat.Anchored = 0
                GlobalSettings.CurrentSheetFormat.LastFmt = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses between a section title and a page break based on LegendFontSize. SetFmt=True forces
    ''' the page-break path for this call only.
    ''' </summary>
    Public Sub UpdateTabState(ByVal HeType As Reporting2.HeType, Optional ByVal SetFmt As Boolean = False)
        Dim Temp As Integer


        ' The original LegendFontSize is kept so that forcing it to 1 does not leak past this
        ' call.
        Temp = GlobalSettings.LegendFontSize
        If SetFmt = True Then GlobalSettings.LegendFontSize = 1


        ' A zero LegendFontSize resets LastFmt and delegates to WriteSectionTitleIfNeeded. It does
        ' not arm a page break.
        If GlobalSettings.LegendFontSize = 0 Then
            GlobalSettings.CurrentSheetFormat.LastFmt = 0
            WriteSectionTitleIfNeeded(HeType)
        Else
            ' Both guards of HandlePageBreak are armed here, and LegendFontSize is nonzero on this
            ' branch. Its call therefore always writes the break and resets the state.
            GlobalSettings.CurrentSheetFormat.EndIndex = -1
            GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
            Call HandlePageBreak(HeType)
        End If

        ' Restores the saved value, including when SetFmt forced it to 1 above.
        GlobalSettings.LegendFontSize = Temp
    End Sub

End Module
End Namespace
