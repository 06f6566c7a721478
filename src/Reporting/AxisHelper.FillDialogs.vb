' Helpers for drawing plot symbols and error bars, for opening the modal fill editors, and for
' working out which fill a group uses. The symbol routines scale a symbol, swap X and Y for
' rotated plots and skip points outside the axis box before drawing. Each dialog routine fills a
' form instance from My.Forms with clones, shows it modally, copies either the form's result or a
' saved snapshot back into the ByRef argument, then disposes the form. ApplyFillChangeAll and the
' default-fill dialog share GlobalSettings.FillChange and update groups 1 to
' GlobalSettings.DefaultStartIndex. The GetFillFormat overloads choose a fill by following
' FormatSource from the fill groups into one or two line-group objects.
#Region "Imports Statements"
Imports ZENDEZO
Imports ZENDEZO.Enums
Imports RenlevoControls
Imports Reporting.LegendStructures
#End Region

Namespace Reporting
Partial Module AxisHelper
   'Symbol Drawing Routines

   Friend Sub DrawSymbol(ByVal Symbol As SymbolStructure, ByVal X As Single, ByVal Y As Single, ByVal PcntSymbol As Integer, ByRef g As Graphics)

      'Sets the points for a symbol

      If PcntSymbol <> 100 Then Symbol.PcntSize = Symbol.PcntSize * PcntSymbol / 100

      ' PcntSize is scaled before drawing unless PcntSymbol is exactly 100, so a PcntSize of 80
      ' drawn at 50 percent becomes 80*50/100 = 40.
      DrawSymbol(Symbol, X, Y, g)

   End Sub

   '------------------------------------------------------------------------

   Friend Sub DrawErrorBars(ByVal Data As SymbolGroupsStructure, ByVal SE As LegendDrawing.ErrorBarStructure, ByVal Type As Integer, ByVal Xctr As Single, ByVal Yctr As Single, ByRef g As Graphics)

      'Draws the error bar lines above and below the center point

      DrawDirectedLine(_LineDirection.Horizontal, CInt(Xctr), CInt(Yctr), CInt(Xctr), CInt(Yctr + 25), Type, SE.Line.Line, Data, g)
      ' Together with the call above, this draws two 25-unit segments from the centre at the same
      ' X, one ending at Yctr+25 and one at Yctr-25. CInt rounds the coordinates, with halves
      ' going to the even integer.
      DrawDirectedLine(_LineDirection.Horizontal, CInt(Xctr), CInt(Yctr), CInt(Xctr), CInt(Yctr - 25), Type, SE.Line.Line, Data, g)

   End Sub

   '----------------------------------------------------------------------------

   Friend Sub DrawSymbolIfInBounds(ByVal Symbol As SymbolStructure, ByVal X As Single, ByVal Y As Single, ByRef MT As MetaType, ByRef g As Graphics)

      'This routine draws a single symbol at the specified X,Y coordinates

      Dim XUse, YUse As Single
      Dim LoVert, HiVert, LoHort, HiHort As Integer

      ' MT.LoVert, MT.HiVert, MT.LoHort and MT.HiHort are used as indexes into MT.AxisLoc to get
      ' the pixel positions of the four axis limits.
      LoVert = MT.AxisLoc(MT.LoVert)
      HiVert = MT.AxisLoc(MT.HiVert)
      LoHort = MT.AxisLoc(MT.LoHort)
      HiHort = MT.AxisLoc(MT.HiHort)

      ' On a rotated plot the incoming X and Y are swapped, and both the bounds test and the
      ' drawing use the swapped pair.
      If MT.Rotated Then
         XUse = Y
         YUse = X
      Else
         XUse = X
         YUse = Y
      End If
      ' The test is inclusive on all four edges, and points outside it are skipped without any
      ' message. For example, with HiHort 50 and LoHort 400, a YUse of 400 is drawn and 401 is
      ' not.
      If (YUse >= HiHort And YUse <= LoHort) AndAlso (XUse >= LoVert And XUse <= HiVert) Then
         DrawSymbol(Symbol, XUse, YUse, g)
      End If

   End Sub

   '-------------------------

   Friend Sub DrawSymbolGroup(ByVal Grp As Integer, ByVal Data As SymbolGroupsStructure, ByVal ColorData As FillGroupsStructure, ByVal SymFillData As FillGroupsStructure, ByVal X As Single, ByVal Y As Single, ByRef MT As MetaType, ByRef g As Graphics)
      ' FormatSymbol builds the symbol for group Grp from the symbol, colour and symbol-fill data,
      ' and the result is then drawn only if it lies inside the axis box.
      DrawSymbolIfInBounds(FormatSymbol(Grp, Data, ColorData, SymFillData), X, Y, MT, g)
   End Sub

   '-------------------------

   Friend Sub DrawSymbolGroup(ByVal Grp As Integer, ByVal Data As SymbolGroupsStructure, ByVal ColorData As FillGroupsStructure, ByVal X As Single, ByVal Y As Single, ByRef MT As MetaType, ByRef g As Graphics)
      ' Same as the overload above, but without a separate symbol-fill source passed to
      ' FormatSymbol.
      DrawSymbolIfInBounds(FormatSymbol(Grp, Data, ColorData), X, Y, MT, g)
   End Sub

   '------------------------------------------------------------------------

   Friend Sub ShowFillDialog(ByVal Title As String, ByRef FillData As FillGroupsStructure, ByVal RestoreGroupError As Boolean, ByVal RestoreError As String, ByVal DefSource As _SourceType, ByVal DefaultFillGroups As FillGroupsStructure, ByVal Form As Integer, Optional ByVal NoTextureOrGradientAllowed As Boolean = False)

      'This routine brings up the fill data form; this includes texture, gradient, and hatch
      'The form type is passed in Form

      Dim InitialFillData As FillGroupsStructure
      ' This is the My.Forms default instance; disposing it at the end lets the next access start
      ' from a fresh form.
      Dim Frm As FillFormatFrm = My.Forms.FillFormatFrm

      ' The snapshot is taken before the dialog runs so the second branch below can put back
      ' exactly what the caller passed in.
      InitialFillData = FillData.Clone

      With Frm
         ' The arguments reach the form under different names: DefSource becomes _sourceType,
         ' RestoreGroupError becomes _isSaved, Title becomes _sourcePath, RestoreError becomes
         ' _outputPath and NoTextureOrGradientAllowed becomes IsBulkMode.
         ._sourceType = DefSource
         ._isSaved = RestoreGroupError
         ._sourcePath = Title
         ._outputPath = RestoreError
         ' The form edits a clone, so the caller's FillData changes only through the assignment
         ' after ShowDialog.
         .FillGroups = FillData.Clone
         ._editedFillGroups = DefaultFillGroups.Clone
         .IsBulkMode = NoTextureOrGradientAllowed
         ._formType = CType(Form, _FormType)
      End With

      Frm.ShowDialog()
      ' When IsAccepted is False, the form's groups are copied back; when it is True, the snapshot
      ' from before the dialog is restored.
      If Not Frm.IsAccepted Then
         FillData = Frm.FillGroups.Clone
      Else
         FillData = InitialFillData.Clone
      End If

      Frm.Dispose() ' Release form memory
      Frm = Nothing ' Release form memory

   End Sub

   '-------------------------------------------------------------

   Friend Sub ShowFillDialog3(ByVal Title As String, ByRef FillData As FillGroupsStructure, ByVal Form As Integer)

      ' NoDefaults is never assigned and is passed on as the default fill groups, which the called
      ' routine clones.
      Dim NoDefaults As FillGroupsStructure

      ' This differs from the three-argument ShowFillDialog only in passing False for
      ' NoTextureOrGradientAllowed, so IsBulkMode stays False.
      ShowFillDialog(Title, FillData, False, "", _SourceType.Fills, NoDefaults, Form, False)

   End Sub

   '-------------------------------------------------------------

   Friend Sub ShowFillDialog2(ByVal Title As String, ByRef FillData As FillGroupsStructure, ByVal FillFormType As Integer)

      'This routine brings up the fill format form for the fills passed in

      Dim InitialFillData As FillGroupsStructure
      Dim Frm As FillFormatFrm = My.Forms.FillFormatFrm

      ' The pattern matches ShowFillDialog, but the source is fixed to Fills, no default groups
      ' are given and _isReadOnly is set, which happens only in this routine.
      InitialFillData = FillData.Clone

      With Frm
         ._sourceType = _SourceType.Fills
         ._isSaved = False
         ._sourcePath = Title
         ._outputPath = ""
         .FillGroups = FillData.Clone
         ._editedFillGroups = Nothing
         .IsBulkMode = False
         ._isReadOnly = True
         ._formType = CType(FillFormType, _FormType)
      End With

      Frm.ShowDialog()
      ' The result follows the same IsAccepted rule as ShowFillDialog: False copies the form's
      ' groups back and True restores the snapshot.
      If Not Frm.IsAccepted Then
         FillData = Frm.FillGroups.Clone
      Else
         FillData = InitialFillData.Clone
      End If

      Frm.Dispose() ' Release form memory
      Frm = Nothing ' Release form memory

   End Sub

   '-------------------------------------------------------------

   Friend Sub ShowFillDialog(ByVal Title As String, ByRef FillData As FillGroupsStructure, ByVal RestoreGroupError As Boolean, ByVal RestoreError As String, ByVal DefSource As _SourceType, ByVal DefaultFillGroups As FillGroupsStructure, ByVal Form As Integer)

      'This routine brings up the fill data form

      ShowFillDialog(Title, FillData, RestoreGroupError, RestoreError, DefSource, DefaultFillGroups, Form, True)

   End Sub

   '-------------------------------------------------------------

   Friend Sub ShowFillDialog(ByVal Title As String, ByRef FillData As FillGroupsStructure, ByVal Form As Integer)

      Dim NoDefaults As FillGroupsStructure

      ' Passes True for NoTextureOrGradientAllowed, which is the only difference from
      ' ShowFillDialog3.
      ShowFillDialog(Title, FillData, False, "", _SourceType.Fills, NoDefaults, Form, True)

   End Sub

   '----------------------------------------------------------

   Friend Sub ShowFillDefaultsDialog(ByVal Title As String, ByRef SBsb() As SplitButton, ByRef TransNud() As NumericUpDown, ByRef BaseFmt As FillGroupsStructure, ByVal DisplayName As String, ByVal DefGrpFmts As FillGroupsStructure, ByVal IncludeDefault As Boolean, ByVal ThemeColor As Integer, Optional ByVal IsPrintMode As Boolean = False)

      'Shows the Default change form for fills and loads up the data

      Dim Frm As FillDefaultFrm = My.Forms.FillDefaultFrm

      With Frm
         .Text = Title
         ' GlobalSettings.FillChange is initialised once, on first use, before its FillFmt is
         ' read.
         If Not GlobalSettings.FillChange.Initialized Then GlobalSettings.FillChange.ResetDefaults(IncludeDefault)
         .FillFormat = GlobalSettings.FillChange.FillFmt.Clone
         .FillGroups = DefGrpFmts.Clone
         .GroupsEnabled = IncludeDefault
         .FillLabelText = DisplayName
         .DefaultsEnabled = True
         .ChangeAllEnabled = IsPrintMode
         ' The form receives clones of the global settings, so GlobalSettings.FillChange changes
         ' only in the branch below.
         .FillChangeAll = GlobalSettings.FillChange.Clone
         .SelectedIndex = BaseFmt.GroupIndex
         .FillCount = ThemeColor
      End With

      Frm.ShowDialog()
      ' When FillEnabled is False, the form's change-all settings replace the global ones, are
      ' applied to BaseFmt, and the caller's controls are then refreshed.
      If Not Frm.FillEnabled Then
         GlobalSettings.FillChange = Frm.FillChangeAll.Clone
         ApplyFillChangeAll(BaseFmt, GlobalSettings.FillChange, Frm.FillGroups, IsPrintMode) 'Copy the color specs to the groups
         ' SBsb and TransNud must have at least DefaultStartIndex+1 elements, and element 0 is not
         ' touched. After the loop BaseFmt.GroupIndex is left at DefaultStartIndex.
         For i As Integer = 1 To GlobalSettings.DefaultStartIndex
            BaseFmt.GroupIndex = i
            ' In print mode only the solid colour is rendered onto the button; otherwise the image
            ' is built from the full fill.
            If IsPrintMode Then
               PlotRenderer3.RenderColorButton(0, SBsb(i), BaseFmt.Group(i).Fill.SolidColor)
            Else
               PlotRenderer3.UpdateSplitButtonImage(1, 0, SBsb(i), BaseFmt.Group(i).Fill)
            End If
            ' NumericUpDown.Value throws if the transparency lies outside the control's Minimum to
            ' Maximum range.
            TransNud(i).Value = BaseFmt.Group(i).Transparency
         Next i
      End If

      Frm.Dispose() ' Release form memory
      Frm = Nothing ' Release form memory

   End Sub

   '------------------------------------------------------------------

   Friend Sub ApplyFillChangeAll(ByRef Base As FillGroupsStructure, ByRef Defaults As FillChangeAllStructure, ByRef GrpDef As FillGroupsStructure, Optional ByVal IsPrintMode As Boolean = False)

      ' Defaults is ByRef, so resetting it here also initialises the caller's structure.
      If Not Defaults.Initialized Then Defaults.ResetDefaults(False)
      ' The fill and transparency changes are independent, and either one can apply without the
      ' other. A FillChangeType not listed below leaves the fills unchanged.
      If Defaults.FillActive Then
         Select Case Defaults.FillChangeType
            ' Each group takes its own fill from the matching index of GrpDef.
            Case _ObjectFillChangeAllType.Groups
               For i As Integer = 1 To GlobalSettings.DefaultStartIndex
                  Base.Group(i).Fill = GrpDef.Group(i).Fill.Clone
               Next i
            ' Every group from 1 to DefaultStartIndex gets a clone of the same custom fill.
            Case _ObjectFillChangeAllType.SingleCustom 'Copy current base fill
               For i As Integer = 1 To GlobalSettings.DefaultStartIndex
                  Base.Group(i).Fill = Defaults.FillFmt.Fill.Clone
               Next
            Case _ObjectFillChangeAllType.Defaults 'Copy initial defaults
               Dim Temp As FillGroupsStructure
               ' A fresh set of groups is built with a black base and the print-mode setting, and
               ' only its fills are copied. Group 0 of Base is never changed; for example, with
               ' DefaultStartIndex 6 only groups 1 to 6 are updated.
               Temp.InitGroups(GlobalSettings.DefaultStartIndex, Color.Black, IsPrintMode)
               For i As Integer = 1 To GlobalSettings.DefaultStartIndex
                  Base.Group(i).Fill = Temp.Group(i).Fill.Clone
               Next i
         End Select
      End If

      If Defaults.TransparencyActive Then
         For i As Integer = 1 To GlobalSettings.DefaultStartIndex
            Base.Group(i).Transparency = Defaults.FillFmt.Transparency
         Next i
      End If

   End Sub

   '--------------------------------------------------------------

   Friend Sub ShowFillFormatDialog(ByVal Title As String, ByRef BaseFmt As FillFormatStructure, ByVal Form As Integer)

      'Shows the Default change form for a fill format and loads up the data

      Dim InitialFmt As FillFormatStructure
      Dim Frm As FillDefaultFrm = My.Forms.FillDefaultFrm

      ' The same snapshot-and-restore pattern as the fill dialogs, using FillDefaultFrm; Form is
      ' passed through as FillCount.
      InitialFmt = BaseFmt.Clone

      With Frm
         .Text = Title
         .FillFormat = BaseFmt.Clone
         .FillCount = Form
      End With

      Frm.ShowDialog()
      ' A FillEnabled of False takes the edited format; otherwise the snapshot is restored.
      If Not Frm.FillEnabled Then
         BaseFmt = Frm.FillFormat.Clone
      Else
         BaseFmt = InitialFmt.Clone
      End If

      Frm.Dispose() ' Release form memory
      Frm = Nothing ' Release form memory

   End Sub

   '---------------------------------------------------------------

   Friend Sub ShowFillColorDialog(ByVal Title As String, ByRef ButnObject As System.Windows.Forms.Button, ByRef ColorVals As FillStructure, ByVal Form As Integer)

      'This Subroutine allows the user to change the fill color for a button

      Dim InitialVals As FillStructure
      Dim Frm As FillColorFrm = My.Forms.FillColorFrm

      InitialVals = ColorVals.Clone

      With Frm
         .Text = Title
         .CurrentColorVals = ColorVals.Clone
         .FormType = Form
      End With

      Frm.ShowDialog()
      ' The button image is redrawn only when the dialog is not cancelled; on cancel the values
      ' are restored and the button is left as it was.
      If Not Frm.IsCancelled Then
         ColorVals = Frm.CurrentColorVals.Clone
         PlotRenderer3.UpdateSplitButtonImage(1, 0, ButnObject, ColorVals)
      Else 'Restore the initial values
         ColorVals = InitialVals.Clone
      End If

      Frm.Dispose() ' Release form memory
      Frm = Nothing ' Release form memory

   End Sub

   '-----------------------------------------------------------------------

   Friend Function GetFillFormat(ByVal GrpObj As FillGroupsStructure, ByVal LineObj As LineGroupsStructure) As FillFormatStructure

      'Returns the proper fill format structure taking into account the format sources

      Dim FillObj As FillFormatStructure
      Dim Value As Integer

      ' GroupNum turns the current group index and group count into the index used for per-group
      ' lookups.
      Value = GroupNum(GrpObj.GroupIndex, GrpObj.NumGroups)
      ' Group source starts from group DefaultEndIndex and takes only its Fill from the line
      ' groups. SingleBase uses group 0, and Multiple uses group Value. Any other source returns
      ' FillObj unassigned.
      Select Case GrpObj.FormatSource
         Case _ObjectFormatSource.Group
            FillObj = GrpObj.Group(GlobalSettings.DefaultEndIndex).Clone
            If LineObj.FormatSource = _ObjectFormatSource.Multiple Then
               FillObj.Fill = LineObj.Group(Value).Fill
            Else
               FillObj.Fill = LineObj.Group(0).Fill
            End If
         Case _ObjectFormatSource.SingleBase : FillObj = GrpObj.Group(0).Clone
         Case _ObjectFormatSource.Multiple : FillObj = GrpObj.Group(Value)
      End Select
      GetFillFormat = FillObj

   End Function

   '-------------------------------------------------------

   Friend Function GetFillFormat(ByVal Grp As Integer, ByVal GrpObj As FillGroupsStructure, ByVal LineObj As LineGroupsStructure) As FillFormatStructure
      ' Sets the group index on the GrpObj parameter and then does the same lookup as the
      ' two-argument overload.
      GrpObj.GroupIndex = Grp
      Return GetFillFormat(GrpObj, LineObj)
   End Function

   '---------------------------------------------

   Friend Function GetFillFormat(ByVal GrpObj As FillGroupsStructure, ByVal LineObj As LineGroupsStructure, ByVal LineObjInner As LineGroupsStructure) As FillFormatStructure

      'Returns the proper fill format structure taking into account the format sources

      Dim FillObj As FillFormatStructure
      Dim Value As Integer

      Value = GroupNum(GrpObj.GroupIndex, GrpObj.NumGroups)
      Select Case GrpObj.FormatSource
         Case _ObjectFormatSource.Group
            FillObj = GrpObj.Group(GlobalSettings.DefaultEndIndex).Clone
            ' With a Group source the fill comes from one line level down. If LineObj is also
            ' Group, LineObjInner decides: for example, with LineObjInner set to Multiple and
            ' Value 3, the fill is LineObjInner.Group(3).Fill. Any other LineObj source keeps the
            ' fill cloned from group DefaultEndIndex.
            Select Case LineObj.FormatSource
               Case _ObjectFormatSource.Group
                  If LineObjInner.FormatSource = _ObjectFormatSource.Multiple Then
                     FillObj.Fill = LineObjInner.Group(Value).Fill
                  Else
                     FillObj.Fill = LineObjInner.Group(0).Fill
                  End If
               Case _ObjectFormatSource.SingleBase
                  FillObj.Fill = LineObj.Group(0).Fill
               Case _ObjectFormatSource.Multiple
                  FillObj.Fill = LineObj.Group(Value).Fill
            End Select
         Case _ObjectFormatSource.SingleBase : FillObj = GrpObj.Group(0).Clone
         Case _ObjectFormatSource.Multiple : FillObj = GrpObj.Group(Value)
      End Select
      GetFillFormat = FillObj

   End Function

   '-------------------------------------------------------

   Friend Function GetFillFormat(ByVal Grp As Integer, ByVal GrpObj As FillGroupsStructure, ByVal LineObj As LineGroupsStructure, ByVal LineObjInner As LineGroupsStructure) As FillFormatStructure
      ' Sets the group index on the GrpObj parameter and then does the same lookup as the
      ' three-argument overload.
      GrpObj.GroupIndex = Grp
      Return GetFillFormat(GrpObj, LineObj, LineObjInner)
   End Function

   '---------------------------------------------

End Module
End Namespace
