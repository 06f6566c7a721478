' Builds and edits line styles for reporting legends. InitLineStyle fills a LineType with a static
' one-width line. The ShowLineForm routines hand clones of the caller's line groups and line end
' extensions to a modal line format form, then write either the form's results or the saved
' originals back through the ByRef parameters. ShowLineDefaultStyle and its 3D twin edit a
' change-all template kept in GlobalSettings, store it back, push it into the caller's groups
' through ApplyFillAndLineChanges, and redraw one preview button per group. Every group loop runs
' from 1 to GlobalSettings.DefaultStartIndex, so group collections and button arrays must reach
' that index.
Namespace Reporting


Partial Module AxisHelper

   ''' <summary>
   ''' Resets the caller's LineType in place: it is switched on, gets a group line of width 1 in the
   ''' given colour and direction, has its end add-ons switched off and Option1 set to 1.
   ''' </summary>
   Friend Sub InitLineStyle(ByVal direction As ZENDEZO.Enums._LineDirection, ByVal lineColor As System.Drawing.Color, ByRef lineStyle As LegendStructures.LineType)

      With lineStyle
         .Active = 1
         .Line.Configure(ZENDEZO.Enums._ObjectNumType.Group, direction, 1, lineColor) 'general line color, width
         .LineAddEnds.SetActive(0) 'no arrows, ...
         .Option1 = 1 'line type static

      End With
   End Sub

   ''' <summary>
   ''' Same reset as the shorter overload, but it also passes a format source and uses
   ''' ConfigureDetailed with fixed numeric arguments in place of the plain width of 1.
   ''' </summary>
   Friend Sub InitLineStyle(ByVal direction As ZENDEZO.Enums._LineDirection, ByVal formatSource As ZENDEZO.Enums._ObjectFormatSource, ByVal lineColor As System.Drawing.Color, ByRef lineStyle As LegendStructures.LineType)

      With lineStyle
         .Active = 1
         .Line.ConfigureDetailed(ZENDEZO.Enums._ObjectNumType.Group, formatSource, direction, 0, 0, 1, 1, lineColor) 'general line color, width
         .LineAddEnds.SetActive(0) 'no arrows, ...
         .Option1 = 1 'line type static

      End With
   End Sub

   ''' <summary>
   ''' Core dialog routine that the other ShowLineFormDialog overloads and ShowLineForm call. The
   ''' form only ever gets clones, so nothing it does reaches the caller's structures until the
   ''' result is copied back after ShowDialog returns.
   ''' </summary>
   Friend Sub ShowLineFormDialog(ByVal title As String,
                                         ByRef lineGroups As LegendStructures.LineGroupsStructure,
                                             ByRef lineAddEnds As LegendStructures.LineAddEndsType,
                                         ByVal allowEditOnly As Boolean,
                                         ByVal buttonSuffix As String,
                                         ByVal sourceType As ZENDEZO.Enums._SourceType,
                                         ByVal fillGroups As LegendStructures.FillGroupsStructure,
                                         ByVal formType As Integer,
                                         Optional ByVal useAlternateMode As Boolean = False,
                                         Optional ByVal simpleMode As Integer = 0)

      'procedure to dispay and enter line, line add on end, line title ...

      Dim lineForm As ZENDEZO.LineFormatFrm1
      Dim savedEnds, clonedEnds As LegendStructures.LineAddEndsType
      Dim savedGroups, clonedGroups As LegendStructures.LineGroupsStructure

      ' The form instance comes from AppHost.Forms and is disposed at the end of this call, so
      ' each call relies on the host supplying a usable instance.
      lineForm = AppHost.Forms.GetLineFormatForm1

      ' Snapshots of the incoming values are taken before the form sees them, so the originals can
      ' be restored on the other branch below.
      clonedEnds = lineAddEnds.Clone
      savedEnds = clonedEnds
      clonedGroups = lineGroups.Clone
      savedGroups = clonedGroups

      With lineForm
         .SourceType = sourceType
         .AllowEditOnly = allowEditOnly
         .BaseTitle = title
         .ButtonSuffix = buttonSuffix
         .LineGroups = lineGroups.Clone
         .LineAddEnds = lineAddEnds.Clone
         .FillGroups = fillGroups.Clone
         .UseAlternateMode = useAlternateMode
         .FormType = formType
         ' The Integer simpleMode maps to a flag: 0 gives False and any other value gives True.
         .IsSimpleMode = (simpleMode <> 0)
         .ShowDialog()
         ' When DialogAccepted is False, the form's edited groups and ends are cloned back to the
         ' caller; otherwise the snapshots taken on entry are cloned back, leaving the caller's
         ' values as they were.
         If (.DialogAccepted = False) Then
            lineGroups = .LineGroups.Clone
            lineAddEnds = .LineAddEnds.Clone
         Else
            lineGroups = savedGroups.Clone
            lineAddEnds = savedEnds.Clone
         End If
         .Dispose()
      End With

      lineForm = Nothing

   End Sub

   ''' <summary>
   ''' Dispatcher: mode 0 opens the full dialog and converts the symbol groups to fill groups first;
   ''' any other mode opens the compact form, which ignores buttonSuffix, sourceType and
   ''' symbolGroups.
   ''' </summary>
   Friend Sub ShowLineForm(ByVal title As String, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef lineAddEnds As LegendStructures.LineAddEndsType, ByVal allowEditOnly As Boolean, ByVal buttonSuffix As String, ByVal sourceType As ZENDEZO.Enums._SourceType, ByVal symbolGroups As LegendStructures.SymbolGroupsStructure, ByVal formType As Integer, Optional ByVal mode As Integer = 0)

      'procedure to dispay and enter line, line add on end, line title ...

      Select Case mode
         Case 0
            ' Passing False selects the Integer-formType path with alternate mode off.
            ShowLineFormDialog(title, lineGroups, lineAddEnds, allowEditOnly, buttonSuffix, sourceType, ToFillGroups(symbolGroups), formType, False)
         Case Else
            ShowLineFormCompact(title, lineGroups, lineAddEnds, formType, allowEditOnly)
      End Select

   End Sub

   ''' <summary>
   ''' Shortcut for plain line sources: no button suffix, editing not restricted, alternate mode
   ''' off.
   ''' </summary>
   Friend Sub ShowLineFormDialog(ByVal title As String, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef lineAddEnds As LegendStructures.LineAddEndsType, ByVal formType As Integer)

      ' No fill groups are built here; the variable is passed on exactly as declared.
      Dim fillGroups As LegendStructures.FillGroupsStructure

      ShowLineFormDialog(title, lineGroups, lineAddEnds, False, "", ZENDEZO.Enums._SourceType.Lines, fillGroups, formType, False)

   End Sub

   ''' <summary>
   ''' Compact variant of the core dialog: the source type is fixed to Lines, the button suffix is
   ''' empty, no fill groups are supplied and simple mode is always on.
   ''' </summary>
   Friend Sub ShowLineFormCompact(ByVal title As String, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef lineAddEnds As LegendStructures.LineAddEndsType, ByVal formType As Integer, Optional ByVal allowEditOnly As Boolean = False)

      Dim savedEnds As LegendStructures.LineAddEndsType
      Dim savedGroups As LegendStructures.LineGroupsStructure
      Dim lineForm As ZENDEZO.LineFormatFrm1

      lineForm = AppHost.Forms.GetLineFormatForm1

      ' Snapshots used to restore the caller's values when the result is not taken from the form.
      savedEnds = lineAddEnds.Clone
      savedGroups = lineGroups.Clone

      With lineForm
         .SourceType = ZENDEZO.Enums._SourceType.Lines
         .AllowEditOnly = allowEditOnly
         .BaseTitle = title
         .ButtonSuffix = ""
         .LineGroups = lineGroups.Clone
         .LineAddEnds = lineAddEnds.Clone

         Dim emptyFill As LegendStructures.FillGroupsStructure
         .FillGroups = emptyFill
         .UseAlternateMode = False
         .IsSimpleMode = True
         .FormType = formType
         .ShowDialog()
         ' Same write-back rule as the core dialog: False takes the form's edited clones, anything
         ' else restores the snapshots.
         If (.DialogAccepted = False) Then
            lineGroups = .LineGroups.Clone
            lineAddEnds = .LineAddEnds.Clone
         Else
            lineGroups = savedGroups.Clone
            lineAddEnds = savedEnds.Clone
         End If
         .Dispose()
      End With

      lineForm = Nothing

   End Sub

   ''' <summary>
   ''' The enum formType widens to Integer, so this reaches the core routine with alternate mode
   ''' turned on; the Integer overloads turn it off.
   ''' </summary>
   Friend Sub ShowLineFormDialog(ByVal title As String, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef lineAddEnds As LegendStructures.LineAddEndsType, ByVal allowEditOnly As Boolean, ByVal buttonSuffix As String, ByVal sourceType As ZENDEZO.Enums._SourceType, ByVal fillGroups As LegendStructures.FillGroupsStructure, ByVal formType As ZENDEZO.Enums._FormType)

      'procedure to dispay and enter line, line add on end, line title ...

      ShowLineFormDialog(title, lineGroups, lineAddEnds, allowEditOnly, buttonSuffix, sourceType, fillGroups, formType, True)

   End Sub

   ''' <summary>
   ''' Like the enum overload above, but symbol groups are first converted with ToFillGroups;
   ''' alternate mode is on.
   ''' </summary>
   Friend Sub ShowLineFormDialog(ByVal title As String, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef lineAddEnds As LegendStructures.LineAddEndsType, ByVal allowEditOnly As Boolean, ByVal buttonSuffix As String, ByVal sourceType As ZENDEZO.Enums._SourceType, ByVal symbolGroups As LegendStructures.SymbolGroupsStructure, ByVal formType As ZENDEZO.Enums._FormType)

      'procedure to dispay and enter line, line add on end, line title ...

      ShowLineFormDialog(title, lineGroups, lineAddEnds, allowEditOnly, buttonSuffix, sourceType, ToFillGroups(symbolGroups), formType, True)

   End Sub

   ''' <summary>
   ''' Plain-line shortcut for an enum formType; unlike the Integer shortcut it turns alternate mode
   ''' on.
   ''' </summary>
   Friend Sub ShowLineFormDialog(ByVal title As String, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef lineAddEnds As LegendStructures.LineAddEndsType, ByVal formType As ZENDEZO.Enums._FormType)

      'procedure to dispay and enter line, line add on end, line title ...

      Dim fillGroups As LegendStructures.FillGroupsStructure

      ShowLineFormDialog(title, lineGroups, lineAddEnds, False, "", ZENDEZO.Enums._SourceType.Lines, fillGroups, formType, True)

   End Sub

   ''' <summary>
   ''' Edits the shared PrimaryLineChange template. buttons must hold an entry for each index from 1
   ''' to DefaultStartIndex, because each one is redrawn as a preview. The fillGroups argument is
   ''' only read; the form's own fill copy is what gets applied.
   ''' </summary>
   Friend Sub ShowLineDefaultStyle(ByVal title As String,
                                          ByRef buttons() As RenlevoControls.SplitButton,
                                          ByRef lineGroups As LegendStructures.LineGroupsStructure,
                                          ByRef lineAddEnds As LegendStructures.LineAddEndsType,
                                          ByVal selectedCountText As String,
                                          ByRef fillGroups As LegendStructures.FillGroupsStructure,
                                          ByVal isChangeAll As Boolean, 'one var demand new saves
                                          ByVal formType As Integer) 'max PVAR

      Dim grp As Integer

      Dim styleForm As ZENDEZO.LineDefaultStyleFrm

      styleForm = AppHost.Forms.GetLineDefaultStyleForm

      ' A fixed height is set before the host form is run through ImageFactory.SetupForm and
      ' registered back with AppHost.Forms.
      styleForm.Height = 750

      With AppHost.Forms
         Dim hostForm As Form = .GetLineDefaultStyleForm()
         ImageFactory.SetupForm(hostForm, True)
         .SetLineDefaultStyleForm(CType(hostForm, ZENDEZO.LineDefaultStyleFrm))
      End With

      styleForm.Text = title

      ' The template is reset only on first use, so settings from earlier calls carry over between
      ' calls.
      If (GlobalSettings.PrimaryLineChange.Initialized = False) Then
         GlobalSettings.PrimaryLineChange.ResetDefaults(isChangeAll) 'init for all grps
      End If

      ' The form edits clones of the template, so the global state changes only through the
      ' assignment after ShowDialog.
      styleForm._lineGroups = GlobalSettings.PrimaryLineChange.Line.Clone
      styleForm._lineAddEnds = GlobalSettings.PrimaryLineChange.LineAddEnds.Clone
      ' Only the Active flag of the ends comes from the caller; the other end settings come from
      ' the template.
      styleForm._lineAddEnds.Active = lineAddEnds.Active
      styleForm._changeAll = GlobalSettings.PrimaryLineChange.Clone
      styleForm._selectedCountText = selectedCountText
      styleForm._fillGroups = fillGroups.Clone
      styleForm._isChangeAll = isChangeAll
      styleForm._isMultiSelect = True
      styleForm._formType = formType
      styleForm.ShowDialog()
      ' When _applyChanges is False, the edited template replaces the global one and is applied to
      ' the caller's groups; otherwise the caller's groups and the global template stay untouched.
      If (styleForm._applyChanges = False) Then
         GlobalSettings.PrimaryLineChange = styleForm._changeAll.Clone
         ApplyFillAndLineChanges(lineGroups, lineAddEnds, GlobalSettings.PrimaryLineChange, styleForm._fillGroups)
         ' Each pass sets lineGroups.Grp so DrawLinePreview draws that group; when the loop ends,
         ' Grp is left at DefaultStartIndex.
         For grp = 1 To GlobalSettings.DefaultStartIndex
            lineGroups.Grp = grp
            DrawLinePreview(lineGroups, buttons(grp))
         Next grp
      End If

      styleForm.Dispose()
      styleForm = Nothing

   End Sub

   ''' <summary>
   ''' Mirror of ShowLineDefaultStyle that works on the 3D form and the SecondaryLineChange
   ''' template; the reset, clone, apply and preview steps are the same.
   ''' </summary>
   Friend Sub ShowLineDefaultStyle3D(ByVal title As String,
                                          ByRef buttons() As RenlevoControls.SplitButton,
                                          ByRef lineGroups As LegendStructures.LineGroupsStructure,
                                          ByRef lineAddEnds As LegendStructures.LineAddEndsType,
                                          ByVal selectedCountText As String,
                                          ByRef fillGroups As LegendStructures.FillGroupsStructure,
                                          ByVal isChangeAll As Boolean, 'one var demand new saves
                                          ByVal formType As Integer) 'max PVAR

      Dim grp As Integer

      Dim styleForm As ZENDEZO.LineDefaultStyle3DFrm

      styleForm = AppHost.Forms.GetLineDefaultStyle3DForm

      styleForm.Height = 750

      With AppHost.Forms
         Dim hostForm As Form = .GetLineDefaultStyle3DForm()
         ImageFactory.SetupForm(hostForm, True)
         .SetLineDefaultStyle3DForm(CType(hostForm, ZENDEZO.LineDefaultStyle3DFrm))
      End With

      styleForm.Text = title
      If (GlobalSettings.SecondaryLineChange.Initialized = False) Then
         GlobalSettings.SecondaryLineChange.ResetDefaults(isChangeAll) 'init for one grp
      End If

      styleForm._lineGroups = GlobalSettings.SecondaryLineChange.Line.Clone
      styleForm._lineAddEnds = GlobalSettings.SecondaryLineChange.LineAddEnds.Clone
      ' As in the 2D version, only the Active flag is taken from the caller's ends.
      styleForm._lineAddEnds.Active = lineAddEnds.Active
      styleForm._changeAll = GlobalSettings.SecondaryLineChange.Clone
      styleForm._selectedCountText = selectedCountText
      styleForm._fillGroups = fillGroups.Clone
      styleForm._isChangeAll = isChangeAll
      styleForm._isMultiSelect = True
      styleForm._formType = formType
      styleForm.ShowDialog()
      ' Same rule as the 2D version: False stores the edited template in SecondaryLineChange and
      ' applies it before the previews are redrawn.
      If (styleForm._applyChanges = False) Then
         GlobalSettings.SecondaryLineChange = styleForm._changeAll.Clone
         ApplyFillAndLineChanges(lineGroups, lineAddEnds, GlobalSettings.SecondaryLineChange, styleForm._fillGroups)
         For grp = 1 To GlobalSettings.DefaultStartIndex
            lineGroups.Grp = grp
            DrawLinePreview(lineGroups, buttons(grp))
         Next grp
      End If

      styleForm.Dispose()
      styleForm = Nothing

   End Sub

   ''' <summary>
   ''' Copies the enabled parts of a change-all template onto every group from 1 to
   ''' DefaultStartIndex. Each flag acts on its own. Source values come from the template's
   ''' currently selected group, changeAll.Line.Grp. For example, with DefaultStartIndex 3, Grp 2
   ''' and only WidthActive set, groups 1, 2 and 3 all get group 2's width.
   ''' </summary>
   Friend Sub ApplyFillAndLineChanges(ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef lineAddEnds As LegendStructures.LineAddEndsType, ByRef changeAll As AxisHelper.LineChangeAllStructure, ByRef fillGroups As LegendStructures.FillGroupsStructure)

      Dim fillGrp, customGrp, defaultGrp, transGrp, widthGrp, styleGrp As Integer
      Dim defaultFill As LegendStructures.FillGroupsStructure

      ' changeAll is ByRef, so an uninitialized template passed in is reset in the caller's own
      ' copy too.
      If (changeAll.Initialized = False) Then changeAll.ResetDefaults(False)

      If (changeAll.FillActive = True) Then
         'do for all  groups
         Select Case changeAll.FillChangeType
            ' Groups mode copies fills index by index from fillGroups, so fillGroups must hold
            ' every index in the range.
            Case ZENDEZO.Enums._ObjectFillChangeAllType.Groups
               For fillGrp = 1 To GlobalSettings.DefaultStartIndex
                  lineGroups.Group(fillGrp).Fill = fillGroups.Group(fillGrp).Fill.Clone
               Next
            ' SingleCustom gives every group the same fill, the one on the template's selected
            ' group.
            Case ZENDEZO.Enums._ObjectFillChangeAllType.SingleCustom
               For customGrp = 1 To GlobalSettings.DefaultStartIndex
                  lineGroups.Group(customGrp).Fill = changeAll.Line.Group(changeAll.Line.Grp).Fill.Clone
               Next
            ' Defaults builds a new default fill set in black for the whole range and copies it
            ' in, discarding the current fills.
            Case ZENDEZO.Enums._ObjectFillChangeAllType.Defaults
               defaultFill.InitGroups(GlobalSettings.DefaultStartIndex, System.Drawing.Color.Black, False)
               For defaultGrp = 1 To GlobalSettings.DefaultStartIndex
                  lineGroups.Group(defaultGrp).Fill = defaultFill.Group(defaultGrp).Fill.Clone
               Next
         End Select
      End If

      If (changeAll.TransparencyActive = True) Then
         For transGrp = 1 To GlobalSettings.DefaultStartIndex
               lineGroups.Group(transGrp).Transparency = changeAll.Line.Group(changeAll.Line.Grp).Transparency
         Next
      End If

      If (changeAll.WidthActive = True) Then
         For widthGrp = 1 To GlobalSettings.DefaultStartIndex
            lineGroups.Group(widthGrp).Style.Width = changeAll.Line.Group(changeAll.Line.Grp).Style.Width
         Next
      End If

      ' Style copies the pattern choice together with the begin and end arrows; the width is left
      ' to WidthActive.
      If (changeAll.StyleActive = True) Then
         For styleGrp = 1 To GlobalSettings.DefaultStartIndex
            lineGroups.Group(styleGrp).Style.Pattern.PatternChoice = changeAll.Line.Group(changeAll.Line.Grp).Style.Pattern.PatternChoice
            lineGroups.Group(styleGrp).Style.BeginArrow = changeAll.Line.Group(changeAll.Line.Grp).Style.BeginArrow
            lineGroups.Group(styleGrp).Style.EndArrow = changeAll.Line.Group(changeAll.Line.Grp).Style.EndArrow
         Next
      End If

      If (changeAll.ExtensionsActive = True) Then
         ' Extensions are copied only when the caller's ends are already active; inactive ends
         ' keep their start and end values.
         If (lineAddEnds.Active <> 0) Then
            lineAddEnds.AddToStart = changeAll.LineAddEnds.AddToStart
            lineAddEnds.AddToEnd = changeAll.LineAddEnds.AddToEnd
         End If
      End If

   End Sub

End Module
End Namespace
