' Opens modal 2D and 3D symbol editor dialogs and writes the accepted result back into a symbol
' group set, then redraws the related button images. The "ForImages" routines seed the dialog from
' change-all settings held in GlobalSettings (Primary for 2D, Secondary for 3D). On accept they
' store those settings back and apply the active properties to groups 1 through DefaultStartIndex
' through ApplyChangeAllSettings. The "ForButton" routines edit only the currently selected group,
' and on cancel they restore a clone taken before the dialog opened. Each dialog is the default
' My.Forms instance and is disposed after one use. LoadSymbolStructureByIndex maps a numeric code
' onto one of three symbol tables.
Imports ZENDEZO
Imports RenlevoControls

Namespace Reporting
    Partial Module AxisHelper

        ''' <summary>
        ''' The buttons array is indexed from 1, so it needs at least DefaultStartIndex + 1
        ''' elements. Because symbolGroups is ByRef, the caller sees its Grp changed by the redraw
        ''' loop. Example: with DefaultStartIndex 5, buttons 1 to 5 are redrawn and Grp is left at
        ''' 5.
        ''' </summary>
        Friend Sub ShowSymbolFormForImages(ByVal title As String, ByRef buttons As SplitButton(), ByRef symbolGroups As LegendStructures.SymbolGroupsStructure, ByVal groupName As String, ByVal fillGroups As LegendStructures.FillGroupsStructure, ByVal hasFill As Boolean, ByVal formType As Integer)
            'show symbol editor
            Dim frm As SymbolFrm = My.Forms.SymbolFrm
            frm.Height = 750

            ' This styles the same instance already held in frm, because My.Forms returns the
            ' existing default form until it is disposed.
            Call ImageFactory.ApplyFormStyle(My.Forms.SymbolFrm, True)

            frm.Text = title
            ' The change-all settings are created lazily, and hasFill only matters on the first
            ' call. Later calls with a different hasFill do not reset them.
            If GlobalSettings.PrimarySymbolChange.Initialized = False Then GlobalSettings.PrimarySymbolChange.ResetDefaults(hasFill)
            ' The dialog gets clones, so its edits reach GlobalSettings only through the copy made
            ' after acceptance.
            frm.Symbol = GlobalSettings.PrimarySymbolChange.Symbol.Clone
            frm.FillGroups = fillGroups.Clone
            frm.HasFill = hasFill
            frm.GroupName = groupName
            frm.ApplyToAll = True
            frm.ChangeAll = GlobalSettings.PrimarySymbolChange.Clone
            frm.ChangeIndex = CType(symbolGroups.Grp, Integer)
            frm.FormType = formType
            Dim result As DialogResult = frm.ShowDialog()
            ' Acceptance is judged by the form's Cancelled flag, not by the DialogResult.
            If frm.Cancelled = False Then
                GlobalSettings.PrimarySymbolChange = frm.ChangeAll.Clone
                ' The fill groups edited inside the dialog are used here, not the fillGroups
                ' argument, so fill changes made in the editor take effect.
                Call ApplyChangeAllSettings(symbolGroups, GlobalSettings.PrimarySymbolChange, frm.FillGroups)
                ' Grp is set to each index in turn so that GetHighlightedSymbol picks that group's
                ' symbol for the matching button.
                For index As Integer = 1 To GlobalSettings.DefaultStartIndex
                    symbolGroups.Grp = index
                    Call PlotFormFactory.DrawSymbolImage(3, GetHighlightedSymbol(symbolGroups), buttons(index).Image)
                Next
            End If
            ' Once it is disposed, the next My.Forms access creates a fresh form, so no state
            ' carries over between calls.
            frm.Dispose()
            frm = Nothing
        End Sub

        ''' <summary>
        ''' This follows the same flow as the 2D version, but it sets the 3D form's fields directly
        ''' and keeps its settings in SecondarySymbolChange. It stores formType in _fillTransparency
        ''' and redraws with DrawClonedSymbol.
        ''' </summary>
        Friend Sub ShowSymbol3DFormForImages(ByVal title As String, ByRef buttons As SplitButton(), ByRef symbolGroups As LegendStructures.SymbolGroupsStructure, ByVal groupName As String, ByVal fillGroups As LegendStructures.FillGroupsStructure, ByVal hasFill As Boolean, ByVal formType As Integer)
            'show symbol editor
            Dim frm As Symbol3DFrm = My.Forms.Symbol3DFrm
            frm.Height = 750

            Call ImageFactory.ApplyFormStyle(My.Forms.Symbol3DFrm, True)

            frm.Text = title
            If GlobalSettings.SecondarySymbolChange.Initialized = False Then GlobalSettings.SecondarySymbolChange.ResetDefaults(hasFill)
            frm._symbol = GlobalSettings.SecondarySymbolChange.Symbol.Clone
            frm._fillGroups = fillGroups.Clone
            frm._isFillEnabled = hasFill
            frm._presetName = groupName
            frm.UseChangeAll = True
            frm._changeAllSettings = GlobalSettings.SecondarySymbolChange.Clone
            frm._presetIndex = CType(symbolGroups.Grp, Integer)
            frm._fillTransparency = formType
            Dim result As DialogResult = frm.ShowDialog()
            If frm.Cancelled = False Then
                GlobalSettings.SecondarySymbolChange = frm._changeAllSettings.Clone
                Call ApplyChangeAllSettings(symbolGroups, GlobalSettings.SecondarySymbolChange, frm._fillGroups)
                For index As Integer = 1 To GlobalSettings.DefaultStartIndex
                    symbolGroups.Grp = index
                    Call PlotFormFactory.DrawClonedSymbol(3, GetHighlightedSymbol(symbolGroups), buttons(index).Image)
                Next
            End If
            frm.Dispose()
            frm = Nothing
        End Sub

        ''' <summary>
        ''' Each active flag copies one property group from changeAll.Symbol onto groups 1 to
        ''' DefaultStartIndex. Properties whose flag is off are left as they were in each group.
        ''' </summary>
        Friend Sub ApplyChangeAllSettings(ByRef groups As LegendStructures.SymbolGroupsStructure, ByRef changeAll As SymbolChangeAllStructure, ByRef fillGroups As LegendStructures.FillGroupsStructure)
            'copy properties from defaults to groups that are active
            Dim defaultFills As New LegendStructures.FillGroupsStructure

            ' An uninitialized structure is reset with fill disabled, and because it is passed
            ' ByRef the caller also receives the reset values.
            If changeAll.Initialized = False Then changeAll.ResetDefaults(False)

            'shape
            If changeAll.SymbolShapeActive = True Then
                ' Font size and shape move together, and the shape is cloned so that groups do not
                ' share one shape object.
                For index As Integer = 1 To GlobalSettings.DefaultStartIndex
                    groups.Group(index).FontSize = changeAll.Symbol.FontSize
                    groups.Group(index).Shape = changeAll.Symbol.Shape.Clone
                Next
            End If

            'fills
            If changeAll.SymbolFillActive = True Then
                ' The fill source depends on FillChangeType. Groups copies each index's fill from
                ' fillGroups, which must therefore hold entries 1 to DefaultStartIndex.
                ' SingleCustom gives every group the same custom fill, and any other value leaves
                ' fills unchanged.
                Select Case changeAll.FillChangeType
                    Case Enums._ObjectFillChangeAllType.Groups
                        For index As Integer = 1 To GlobalSettings.DefaultStartIndex
                            groups.Group(index).Fill = fillGroups.Group(index).Fill.Clone
                        Next
                    Case Enums._ObjectFillChangeAllType.SingleCustom
                        For index As Integer = 1 To GlobalSettings.DefaultStartIndex
                            groups.Group(index).Fill = changeAll.Symbol.Fill.Clone
                        Next
                    ' Default fills are built only in this branch, using black with the final flag
                    ' off, and each group then gets a clone of the default at its index.
                    Case Enums._ObjectFillChangeAllType.Defaults
                        'assign defaults to groups
                        defaultFills.InitGroups(GlobalSettings.DefaultStartIndex, Color.Black, False)
                        For index As Integer = 1 To GlobalSettings.DefaultStartIndex
                            groups.Group(index).Fill = defaultFills.Group(index).Fill.Clone
                        Next
                    Case Else
                        'do nothing
                End Select
            End If

            'symbol transparency
            If changeAll.SymbolTransparencyActive = True Then
                For index As Integer = 1 To GlobalSettings.DefaultStartIndex
                    groups.Group(index).FillTransparency = changeAll.Symbol.FillTransparency
                Next
            End If

            'size
            If changeAll.SymbolSizeActive = True Then
                ' Radius and percentage size are copied together, so a size change-all sets both.
                For index As Integer = 1 To GlobalSettings.DefaultStartIndex
                    groups.Group(index).Radius = changeAll.Symbol.Radius
                    groups.Group(index).PcntSize = changeAll.Symbol.PcntSize
                Next
            End If

            'border width
            If changeAll.BorderWidthActive = True Then
                ' Border width, color and color transparency each have their own flag, so one can
                ' change while the others are kept.
                For index As Integer = 1 To GlobalSettings.DefaultStartIndex
                    groups.Group(index).BorderWidth = changeAll.Symbol.BorderWidth
                Next
            End If

            'border color
            If changeAll.BorderColorActive = True Then
                For index As Integer = 1 To GlobalSettings.DefaultStartIndex
                    groups.Group(index).BorderColor = changeAll.Symbol.BorderColor
                Next
            End If

            'border color transparency
            If changeAll.BorderTransparencyActive = True Then
                For index As Integer = 1 To GlobalSettings.DefaultStartIndex
                    groups.Group(index).BorderColorTransparency = changeAll.Symbol.BorderColorTransparency
                Next
            End If

        End Sub

        ''' <summary>
        ''' show symbol editor
        ''' </summary>
        Friend Sub ShowSymbolFormForButton(ByVal title As String, ByRef button As Button, ByRef symbolGroups As LegendStructures.SymbolGroupsStructure, ByVal groupName As String, ByVal fillGroups As LegendStructures.FillGroupsStructure, ByVal hasFill As Boolean, ByVal formType As Integer)
            ' The backup is assigned back on cancel, so the caller's ByRef groups end up as they
            ' were before the call.
            Dim backup As LegendStructures.SymbolGroupsStructure = symbolGroups.Clone

            Dim frm As SymbolFrm = My.Forms.SymbolFrm
            ' This editor is opened smaller than the 750-high change-all editor because it edits
            ' only one symbol.
            frm.Height = 600
            frm.Width = 450

            Call ImageFactory.ApplyFormStyle(My.Forms.SymbolFrm, True)

            frm.Text = title
            frm.GroupName = groupName

            ' Only the selected group's symbol is edited, and it is passed as a clone so that
            ' cancelling leaves the group untouched.
            frm.Symbol = CType(symbolGroups.Group(symbolGroups.Grp).Clone, LegendStructures.SymbolStructure)
            frm.FillGroups = fillGroups.Clone
            frm.HasFill = hasFill
            frm.FormType = formType
            frm.ChangeIndex = CType(symbolGroups.Grp, Integer)
            Dim result As DialogResult = frm.ShowDialog()
            If frm.Cancelled = False Then
                ' Only slot Grp is replaced, and the button image is redrawn from the highlighted
                ' symbol of the updated groups.
                symbolGroups.Group(symbolGroups.Grp) = CType(frm.Symbol.Clone, LegendStructures.SymbolStructure)
                'set the button image
                PlotFormFactory.DrawSymbolImage(3, GetHighlightedSymbol(symbolGroups), button.Image)
            Else
                symbolGroups = backup.Clone
            End If

            frm.Dispose()
            frm = Nothing
        End Sub

        ''' <summary>
        ''' show symbol editor
        ''' </summary>
        Friend Sub ShowSymbol3DFormForButton(ByVal title As String, ByRef button As Button, ByRef symbolGroups As LegendStructures.SymbolGroupsStructure, ByVal groupName As String, ByVal fillGroups As LegendStructures.FillGroupsStructure, ByVal hasFill As Boolean, ByVal formType As Integer)
            ' This is the 3D counterpart of ShowSymbolFormForButton, writing the same inputs into
            ' the 3D form's fields.
            Dim backup As LegendStructures.SymbolGroupsStructure = symbolGroups.Clone

            Dim frm As Symbol3DFrm = My.Forms.Symbol3DFrm
            frm.Height = 600
            frm.Width = 450

            Call ImageFactory.ApplyFormStyle(My.Forms.Symbol3DFrm, True)

            frm.Text = title
            frm._presetName = groupName

            frm._symbol = CType(symbolGroups.Group(symbolGroups.Grp).Clone, LegendStructures.SymbolStructure)
            frm._fillGroups = fillGroups.Clone
            frm._isFillEnabled = hasFill
            frm._fillTransparency = formType
            frm._presetIndex = CType(symbolGroups.Grp, Integer)
            Dim result As DialogResult = frm.ShowDialog()
            If frm.Cancelled = False Then
                symbolGroups.Group(symbolGroups.Grp) = CType(frm._symbol.Clone, LegendStructures.SymbolStructure)
                'set the button image
                PlotFormFactory.DrawClonedSymbol(3, GetHighlightedSymbol(symbolGroups), button.Image)
            Else
                symbolGroups = backup.Clone
            End If

            frm.Dispose()
            frm = Nothing
        End Sub


        ''' <summary>
        ''' show symbol editor
        ''' </summary>
        Friend Sub ShowSymbol3DFormForButtonIndex(ByVal title As String, ByRef button As Button, ByRef symbolGroups As LegendStructures.SymbolGroupsStructure, ByVal formType As Integer)
            ' Unlike ShowSymbol3DFormForButton, this passes no group name, fill groups or fill
            ' flag, and sets only the symbol, formType and index.
            Dim backup As LegendStructures.SymbolGroupsStructure = symbolGroups.Clone

            Dim frm As Symbol3DFrm = My.Forms.Symbol3DFrm
            frm.Height = 600
            frm.Width = 450

            Call ImageFactory.ApplyFormStyle(My.Forms.Symbol3DFrm, True)

            frm.Text = title
            frm._symbol = CType(symbolGroups.Group(symbolGroups.Grp).Clone, LegendStructures.SymbolStructure)
            frm._fillTransparency = formType
            frm._presetIndex = CType(symbolGroups.Grp, Integer)
            Dim result As DialogResult = frm.ShowDialog()
            If frm.Cancelled = False Then
                symbolGroups.Group(symbolGroups.Grp) = CType(frm._symbol.Clone, LegendStructures.SymbolStructure)
                'set the button image
                PlotFormFactory.DrawClonedSymbol(3, GetHighlightedSymbol(symbolGroups), button.Image)
            Else
                ' Cancelling restores the pre-dialog clone, matching the other button editors.
                symbolGroups = backup.Clone
            End If

            frm.Dispose()
            frm = Nothing
        End Sub


        ''' <summary>
        ''' Codes 1 to 70 index StandardSymbols directly. Codes 71 to 90 index ExtraSymbols after
        ''' subtracting StandardSymbolCount, and codes 91 to 110 index SizedSymbols after also
        ''' subtracting ExtraSymbolCount. Example: with counts of 70 and 20, code 75 reads
        ''' ExtraSymbols(5) and code 95 reads SizedSymbols(5). Any code outside 1 to 110 leaves
        ''' symbol unchanged.
        ''' </summary>
        Friend Sub LoadSymbolStructureByIndex(ByVal code As Integer, ByRef symbol As LegendStructures.SymbolStructure)
            'returns a symbol based on a symbol code
            Const lastStandard As Integer = 70

            Select Case code
                Case 1 To lastStandard
                    '1-70 70 symbols
                    symbol = GlobalSettings.DefaultPrintOptions.StandardSymbols(code).Clone
                    ' The table entry is cloned before MoveSymbolToFront is called, so the shared
                    ' table in DefaultPrintOptions is not altered.
                    Call NumberParser2.MoveSymbolToFront(symbol)

                Case lastStandard + 1 To 90
                    '71-90 20 symbols
                    symbol = GlobalSettings.DefaultPrintOptions.ExtraSymbols(code - GlobalSettings.DefaultPrintOptions.StandardSymbolCount).Clone
                    Call NumberParser2.MoveSymbolToFront(symbol)

                Case 91 To 110
                    '91-110 20 symbols
                    symbol = GlobalSettings.DefaultPrintOptions.SizedSymbols(code - GlobalSettings.DefaultPrintOptions.StandardSymbolCount - GlobalSettings.DefaultPrintOptions.ExtraSymbolCount).Clone
                    Call NumberParser2.MoveSymbolToFront(symbol)

            End Select
        End Sub
    End Module

End Namespace
