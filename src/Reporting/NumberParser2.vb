' Manages the color state behind a panel form: it sizes the per-entry color tables, loads a
' panel's colors, takes typed channel values from the form's text boxes, splits packed colors into
' channels and interpolates palettes between key colors. The PlotSpec carries the shared state,
' and the panel routines work on the entry UserColors(CurrentIndex). TextLock acts as a guard:
' ApplyInputValue does nothing unless it is 0, and RunPanelLoad and ApplyInputValue set it to 1
' around steps that update the form, so those updates are not handled as user input. Controls and
' properties are reached through CallByName, with their names read from StringTable, so those
' lookups are late bound and can fail only at run time.
Namespace Reporting
Partial Module NumberParser2

    Public Sub AdjustColorIndex(ByRef colorIndex As Integer, ByRef mode As Integer, ByRef userColor As Reporting2.ColorType)
    End Sub

    ''' <summary>
    ''' Loads the selected panel in a fixed order. The entry's color is reset while TextLock is 1.
    ''' The palette state is then reset from the spec before ProcessChannels, FillPanelColors and
    ''' BuildColorGroups run. This is the same refresh order that ApplyInputValue uses after an
    ''' edit.
    ''' </summary>
    Public Sub RunPanelLoad(ByRef spec As Reporting2.PlotSpec, ByRef frm As ZENDEZO.PanelFrm)
#Region "InitSelectedPanel"

        spec.TextLock = 1 'disable text changing for now
        'Initialize Dat
        ResetColorForPanel(spec.UserColors(spec.CurrentIndex), frm) 'initializes rec
        spec.TextLock = 0 'Text changes enabled
        spec.TextFormat.HorzScale = 5000
        spec.TextFormat.CharSpacing = 15
        Dim y As Integer
        For y = 0 To 330
            If GlobalSettings.DefaultSymbolStyle.Segments(y).State <> 0 Then
            End If
        Next
        ' Pending window messages are processed only after TextLock is back to 0, so any
        ' text-change events still queued are handled as normal input.
        System.Windows.Forms.Application.DoEvents()
#End Region 'InitSelectedPanel

        ResetColorOnPanel(spec.UserColors(spec.CurrentIndex), frm) 'initialize rec
        ColorPalettes.ResetPaletteState(spec, frm) 'Load based on Panel Object
        ProcessChannels(spec.UserColors(spec.CurrentIndex), frm)
        ColorPalettes.FillPanelColors(spec, frm)
        BuildColorGroups(spec, frm)
    End Sub

    ''' <summary>
    ''' Sets up the current entry from global defaults: IC is taken from DefaultTextLength and X
    ''' from SelectedColor. SelectedItem is set to -1 before AdjustColorIndex is called with -1.
    ''' </summary>
    Public Sub InitPanelState(ByRef spec As Reporting2.PlotSpec, ByRef frm As ZENDEZO.PanelFrm)

        If frm.StartPosition <> FormStartPosition.Manual Then
        End If

        spec.Caption = StringTable.ReadString(193410)
        spec.SelectedItem = -1
        spec.UserColors(spec.CurrentIndex).IC = GlobalSettings.DefaultTextLength
        spec.UserColors(spec.CurrentIndex).X = spec.SelectedColor 'copy x from colors (SelColor from code)

        Dim Inc As Integer = -1 'setup independent colors
        AdjustColorIndex(Inc, GlobalSettings.DefaultTextLength, spec.UserColors(spec.CurrentIndex))
    End Sub

    ''' <summary>
    ''' Handles an edit in the text box at position index of a control array, and does nothing while
    ''' TextLock is nonzero. Empty text is ignored. Non-numeric text beeps and replaces the box text
    ''' with a string-table value. Numeric text is clamped to 0..255 with a beep, so "300" becomes
    ''' 255 and "-4" becomes 0, and is then passed through ClampChannelValue before it is stored.
    ''' </summary>
    Public Sub ApplyInputValue(ByRef index As Short, ByRef spec As Reporting2.PlotSpec, ByRef frm As ZENDEZO.PanelFrm)
        '--index InpColns textboxes
        If spec.TextLock = 0 Then

            Dim TInput As String = Trim(CStr(CallByName(CObj(frm.Controls(StringTable.ReadString(565834)))(index), StringTable.ReadString(45512), CallType.Get)))
            If Len(TInput) > 0 Then
                If IsNumeric(TInput) Then

                    Dim LValue As Double = CDbl(TInput)

                    If LValue < 0 Then
                        Beep()
                        LValue = 0
                    End If

                    If LValue > 255 Then
                        Beep()
                        LValue = 255
                    End If

                    Dim VarTyp As Single = CSng(LValue)

                    Dim ChangeLabelColor As Double
                    ClampChannelValue(spec.UserColors(spec.CurrentIndex).IC, index, VarTyp, ChangeLabelColor, frm)
                    ' CInt rounds half to even, so a result of 12.5 is stored as 12 and 13.5 as
                    ' 14.
                    spec.UserColors(spec.CurrentIndex).C(spec.UserColors(spec.CurrentIndex).IC).A(index) = CInt(ChangeLabelColor)

                    AdjustColorIndex(spec.UserColors(spec.CurrentIndex).IC, -1, spec.UserColors(spec.CurrentIndex))

                    spec.TextLock = 1   'disable text changing for now
                    ' Writes the stored integer back to the box under TextLock, so typing "300"
                    ' leaves "255" showing without this handler running again.
                    CallByName(CObj(frm.Controls(StringTable.ReadString(565834)))(index), StringTable.ReadString(45512), CallType.Let, CStr(spec.UserColors(spec.CurrentIndex).C(spec.UserColors(spec.CurrentIndex).IC).A(index)))
                    spec.TextLock = 0   'enable text changing

                    ' FromOle reads X as a packed BBGGRR value, the same layout that
                    ' SplitColorChannels unpacks.
                    CallByName(CObj(frm.Controls(StringTable.ReadString(565845)))(0), StringTable.ReadString(565852), CallType.Let, ColorTranslator.FromOle(spec.UserColors(spec.CurrentIndex).X))   'display color # in color box
                    ColorPalettes.ResetPaletteState(spec, frm) 'reload the section based on the panel object

                    ' Palette filling and group building run only when this control property reads
                    ' 0. The palette state reset above always runs.
                    If CallByName(CObj(frm.Controls(StringTable.ReadString(565871)))(0), StringTable.ReadString(449252), CallType.Get) = 0 Then
                        ColorPalettes.FillPanelColors(spec, frm)  'if not controlled
                        BuildColorGroups(spec, frm)
                    End If
                Else
                    Beep()
                    CallByName(CObj(frm.Controls(StringTable.ReadString(565834)))(index), StringTable.ReadString(45512), CallType.Let, StringTable.ReadString(5922))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Allocates 11 user-color entries and 11 palette entries. Only entry 0 of each is built
    ''' explicitly. Entries 1 to 10 are clones of it, so any change to entry 0's layout carries over
    ''' to the rest.
    ''' </summary>
    Public Sub InitColorTables(ByRef spec As Reporting2.PlotSpec)
        'InitializeSegmentsColorMenu

        ReDim spec.UserColors(0 To 10) 'Resize UserColor to 11
        InitColorEntry(spec.UserColors(0))
        ReDim spec.Palette(0 To 10) 'Color
        ReDim spec.Palette(0).A(0 To 2)
        Dim Ind2 As Integer
        For Ind2 = 1 To 10
            spec.UserColors(Ind2) = CType(spec.UserColors(0).Clone, Reporting2.ColorType) 'a copy of the 1st, with arrays of its own
            spec.Palette(Ind2) = CType(spec.Palette(0).Clone, Reporting2.Color3Type)
        Next
    End Sub

    ''' <summary>
    ''' Gives a color entry six components, indexed 0 to 5, each with a three-slot array indexed 0
    ''' to 2. InterpolateColors also uses it for its scratch entry.
    ''' </summary>
    Public Sub InitColorEntry(ByRef userColor As Reporting2.ColorType)
        ReDim userColor.Components(0 To 5)
        For b As Integer = 0 To 5 'init user colors
            ReDim userColor.Components(b).A(0 To 2)
        Next
    End Sub

    Public Sub ClearPanelState(ByRef index As Integer, ByRef spec As Reporting2.PlotSpec, ByRef frm As ZENDEZO.PanelFrm)
    End Sub

    ''' <summary>
    ''' Non-numeric input returns 0, so callers cannot tell "abc" apart from "0".
    ''' </summary>
    Public Function ParseNumericText(ByRef valueText As String) As Double
        'NumericDatVB0
        If IsNumeric(valueText) Then ParseNumericText = SpecialFunctions.ToDouble2(valueText) Else ParseNumericText = 0
    End Function

    ''' <summary>
    ''' CInt rounds V(index), and FromArgb(Integer) reads the result as a 32-bit ARGB value, so 0
    ''' gives fully transparent black.
    ''' </summary>
    Public Function GetPanelColor(ByVal panelObj As Reporting2.PanelObjType, ByVal index As Integer) As Color
        'DubROriginalV0 - generate modified colors
        GetPanelColor = New System.Drawing.Color
        Dim OCol As Integer = CInt(panelObj.V(index))
        Select Case OCol
            Case 0 : GetPanelColor = Color.FromArgb(OCol)
            Case Else : GetPanelColor = Color.FromArgb(OCol)
        End Select
    End Function

    ''' <summary>
    ''' The text is parsed and rounded to an integer. Values up to 15 are replaced by the
    ''' CharacterWidths entry at that index, and larger values pass through unchanged: "20" returns
    ''' 20, while "3" returns CharacterWidths(3).
    ''' </summary>
    Public Function ParseColorIndex(ByRef valueText As String) As Integer
        'changes character to integer value
        Dim LValue As Integer = CInt(SpecialFunctions.ParseDouble(valueText)) 'text to double to char value
        If LValue <= 15 Then ParseColorIndex = GlobalSettings.CharacterWidths(LValue) Else ParseColorIndex = LValue 'return value as integer
    End Function

    ''' <summary>
    ''' Fills outColors(1..nColors) and leaves slot 0 unused. Method 0 gives all black and method 1
    ''' repeats userColors(1). Any other method is the number of key colors. Interpolation reads
    ''' each key's Components(1).A channels, which SplitColorChannels fills from BaseType.
    ''' </summary>
    Public Sub InterpolateColors(ByRef nColors As Integer, ByRef method As Integer, ByRef userColors() As Reporting2.ColorType, ByRef outColors() As Integer)
        'Computes the colors in a color palette
        Dim Ind2 As Integer
        Dim Start0 As Integer
        Dim Incr0 As Integer
        'nColors = max # of colors
        'method = Method for generating palette colors
        'userColors() = User colors corresponding to key intensities
        Dim OutRGB As Reporting2.ColorType
        InitColorEntry(OutRGB)
        ReDim outColors(0 To nColors) 'outColor(0 to N%)
        Dim Maxstep(0 To 2) As Double
        Dim SubIcol As Integer
        Dim iInc() As Integer
        Dim iCnt As Integer
        Dim Ic1 As Integer
        Dim Ic2 As Integer
        Dim Ic3 As Integer
        Dim L1 As Integer
        Dim L2 As Integer

        Select Case method
            Case 0    'Black monochrome
                For iCnt = 1 To nColors
                    outColors(iCnt) = RGB(0, 0, 0) 'set to black
                Next
            Case 1      'Modify
                For iCnt = 1 To nColors
                    outColors(iCnt) = userColors(1).BaseType
                Next

            Case Else       'interpolate between user colors
                ' With no more slots than keys, the first nColors keys are copied unchanged.
                If nColors <= method Then
                    For iCnt = 1 To nColors
                        outColors(iCnt) = userColors(iCnt).BaseType
                    Next
                Else
                    SubIcol = method - 1
                    ReDim iInc(0 To method)
                    ' Deals the nColors-1 inner slots round-robin over the segments 1..method-1.
                    ' For nColors=7 and method=3 (SubIcol=2), iCnt 1..6 maps to segments
                    ' 2,1,2,1,2,1, giving iInc(1)=3 and iInc(2)=3. Because nColors > method here,
                    ' each segment gets at least one slot, so the divisor below is never 0.
                    For iCnt = 1 To nColors - 1
                        Start0 = (iCnt Mod SubIcol) + 1
                        iInc(Start0) = iInc(Start0) + 1
                    Next iCnt
                    ' The last key gets exactly one slot, so the palette ends on that key's own
                    ' color: 3+3+1 = 7 slots in the example.
                    iInc(method) = 1

                    iCnt = 0
                    For Ic1 = 1 To method
                        Select Case iInc(Ic1)
                            Case 1   'for 1 entry only
                                iCnt = iCnt + 1
                                outColors(iCnt) = userColors(Ic1).BaseType
                            Case Else   'for more than one entry
                                For Ic2 = 0 To 2 'get increment
                                    L1 = userColors(Ic1).Components(1).A(Ic2)
                                    L2 = userColors(Ic1 + 1).Components(1).A(Ic2)
                                    ' The per-channel step is spread evenly over the segment's
                                    ' slots. A red channel going from 0 to 255 over 3 slots steps
                                    ' by 85, giving 0, 85 and 170, and the next key supplies 255.
                                    Maxstep(Ic2) = CDbl(L2 - L1) / iInc(Ic1)
                                Next Ic2

                                Incr0 = iInc(Ic1) - 1
                                For Ic3 = 0 To Incr0
                                    iCnt = iCnt + 1
                                    For Ind2 = 0 To 2
                                        OutRGB.Components(1).A(Ind2) = CInt(userColors(Ic1).Components(1).A(Ind2) + Maxstep(Ind2) * Ic3)
                                        ' Only negative results are clamped here. The three
                                        ' channels then go to ClampToRgb to be packed.
                                        If OutRGB.Components(1).A(Ind2) < 0 Then OutRGB.Components(1).A(Ind2) = 0
                                    Next Ind2

                                    outColors(iCnt) = ClampToRgb(OutRGB.Components(1).A(0), OutRGB.Components(1).A(1), OutRGB.Components(1).A(2))  'pass red green blue
                                Next
                        End Select
                    Next
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The returned Pen holds a GDI+ resource, so the caller owns it and should dispose it.
    ''' </summary>
    Public Function CreatePen(ByVal penColor As Color, ByVal width As Integer) As Pen
        'CreateNewPenByColor0(byval ColNum, Width)
        CreatePen = New Pen(penColor, width)
    End Function 'Returns Pen constructed from Color object

    Public Function CreatePen(colorNumber As Integer, width As Integer) As Pen  ' CreateNewPenByCol0(byval ColNum, Width)
    End Function

    ''' <summary>
    ''' Unpacks BaseType a byte at a time; \ binds tighter than Mod. For example, 660510 (hex
    ''' 0A141E) gives A(2)=10, A(1)=20 and A(0)=30. Since VB Mod keeps the sign of the dividend, a
    ''' negative BaseType yields negative channels.
    ''' </summary>
    Public Sub SplitColorChannels(ByRef userColor As Reporting2.ColorType)
        'REDCALC
        'Colors are integers, BBGGRR

        userColor.Components(1).A(2) = userColor.BaseType \ 65536 Mod 256 'x=the underlying color in color scale color or usercol
        userColor.Components(1).A(1) = userColor.BaseType \ 256 Mod 256
        userColor.Components(1).A(0) = userColor.BaseType Mod 256
    End Sub

    ''' <summary>
    ''' Sets the default border colors and sizes before InitializeColorTables runs. ColorCount must
    ''' be assigned before the ReDim because it sets the upper bound, which gives 31 slots. Slot 0
    ''' is left at 0, and slots 1 to 30 hold signed ARGB integers.
    ''' </summary>
    Public Sub SetDefaultStyles()
        'set program Char color, width, height
        GlobalSettings.DefaultBorder.BackColor = Drawing.Color.WhiteSmoke
        GlobalSettings.DefaultBorder.ForeColor = Color.White
        GlobalSettings.DefaultBorder.ColorCount = 30
        GlobalSettings.DefaultBorder.MaxHueIndex = 20
        GlobalSettings.DefaultBorder.MaxSaturationIndex = 20
        ReDim GlobalSettings.DefaultBorder.Colors(0 To GlobalSettings.DefaultBorder.ColorCount)
        GlobalSettings.DefaultBorder.Colors(1) = -1   'white
        GlobalSettings.DefaultBorder.Colors(2) = -10066330   'gray
        GlobalSettings.DefaultBorder.Colors(3) = -20047
        GlobalSettings.DefaultBorder.Colors(4) = -9807
        GlobalSettings.DefaultBorder.Colors(5) = -335
        GlobalSettings.DefaultBorder.Colors(6) = -4522063
        GlobalSettings.DefaultBorder.Colors(7) = -5113089
        GlobalSettings.DefaultBorder.Colors(8) = -4673025
        GlobalSettings.DefaultBorder.Colors(9) = -1986049
        GlobalSettings.DefaultBorder.Colors(10) = -19981
        GlobalSettings.DefaultBorder.Colors(11) = -3355444
        GlobalSettings.DefaultBorder.Colors(12) = -13421773
        GlobalSettings.DefaultBorder.Colors(13) = -131072
        GlobalSettings.DefaultBorder.Colors(14) = -97536
        GlobalSettings.DefaultBorder.Colors(15) = -66816
        GlobalSettings.DefaultBorder.Colors(16) = -14746112
        GlobalSettings.DefaultBorder.Colors(17) = -16715778
        GlobalSettings.DefaultBorder.Colors(18) = -15204098
        GlobalSettings.DefaultBorder.Colors(19) = -6618882
        GlobalSettings.DefaultBorder.Colors(20) = -130857
        GlobalSettings.DefaultBorder.Colors(21) = -6710887
        GlobalSettings.DefaultBorder.Colors(22) = -16777216
        GlobalSettings.DefaultBorder.Colors(23) = -7602176
        GlobalSettings.DefaultBorder.Colors(24) = -7583744
        GlobalSettings.DefaultBorder.Colors(25) = -4935168
        GlobalSettings.DefaultBorder.Colors(26) = -15692800
        GlobalSettings.DefaultBorder.Colors(27) = -16743284
        GlobalSettings.DefaultBorder.Colors(28) = -15925108
        GlobalSettings.DefaultBorder.Colors(29) = -11140980
        GlobalSettings.DefaultBorder.Colors(30) = -7602057
        InitializeColorTables()
    End Sub
End Module
End Namespace
