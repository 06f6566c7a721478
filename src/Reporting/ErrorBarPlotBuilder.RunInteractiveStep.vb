' Registers and draws one prepared error-bar plot from _boxPlotInput. RunInteractiveStep numbers
' the plot with Limit, stores its metafile path in the list chosen by plotKind and logs a note
' line. It may let the user edit the first plot in a modal BoxPlotFrm. It then passes the panel's
' input string to StartBackgroundPlot, which sets up a BoxPlotStructure and calls
' LegendDrawing.RenderBoxPlot.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class ErrorBarPlotBuilder

    Private Sub RunInteractiveStep(ByVal plotKind As Integer)
        Dim metaFileName As String
        Dim plotName As String
        Dim frm As ZENDEZO.BoxPlotFrm

        ' With no rows nothing happens: Limit, the path lists and the notes are left untouched.
        If _boxPlotInput.SPL.NumRows > 0 Then
            Limit = Limit + 1
            ' Each kind grows its own list by one and keeps the earlier paths; a plotKind outside
            ' 0 to 2 matches no case, leaving plotName and metaFileName as Nothing.
            Select Case plotKind
                Case 0
                    plotName = StringTable.ReadString(580492)
                    Stride = Stride + 1
                    ReDim Preserve Keys(Stride)
                    Keys(Stride) = PathHelper.CombinePath(Replace(plotName, StringTable.ReadString(50523), ""), StringTable.ReadString(565155))
                    metaFileName = Keys(Stride)
                Case 1
                    plotName = StringTable.ReadString(932346)
                    Mode = Mode + 1
                    ReDim Preserve Aliases(Mode)
                    Aliases(Mode) = PathHelper.CombinePath(Replace(plotName, StringTable.ReadString(50523), ""), StringTable.ReadString(565155))
                    metaFileName = Aliases(Mode)
                Case 2
                    plotName = StringTable.ReadString(932399)
                    Level = Level + 1
                    ReDim Preserve Groups(Level)
                    Groups(Level) = PathHelper.CombinePath(Replace(plotName, StringTable.ReadString(50523), ""), StringTable.ReadString(565155))
                    metaFileName = Groups(Level)
            End Select

            ' The note line pairs the plot name with its running number Limit.
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(569322) & plotName & StringTable.ReadString(50523) & CStr(Limit))

            _boxPlotInput.SPL.MetaFileName = metaFileName
            _boxPlotInput.SPL.GraphicsInitType = 2

            ' The dialog opens only for the first plot of the pass, when EditInteractive is
            ' nonzero and GlobalSettings.IsSaved is False.
            If Limit = 1 AndAlso (_boxPlotInput.SPL.EditInteractive <> 0 And Not GlobalSettings.IsSaved) Then
                frm = My.Forms.BoxPlotFrm
                My.Forms.BoxPlotFrm.CurrentDataInputType = CType(_boxPlotInput.SPL.ProcDataInputType, _ProcDataInputType)
                My.Forms.BoxPlotFrm.CurrentFormType = _boxPlotInput.SPL.Formtype
                ' The form gets Clone results rather than the live SPL and XYData; only InString
                ' comes back, through _panelObjects(Ordinal).
                frm.InputData.SPL = CType(_boxPlotInput.SPL.Clone(), LegendStructures.SpInParmsType)
                frm.InputData.InString = CStr(_panelObjects(Ordinal).V(0))
                frm.InputData.XYData = CType(_boxPlotInput.XYData.Clone(), LegendStructures.PlotArrayType())
                My.Forms.BoxPlotFrm.ShowDialog()
                ' The form's InString is written back only when _confirmed is False.
                If Not My.Forms.BoxPlotFrm._confirmed Then
                    _panelObjects(Ordinal).V(0) = frm.InputData.InString
                End If
                ' After the default instance is disposed, the next My.Forms.BoxPlotFrm access
                ' creates a fresh form.
                My.Forms.BoxPlotFrm.Dispose()
            End If

            ' The input string is reread from the panel object before drawing, whether or not the
            ' dialog ran.
            _boxPlotInput.InString = CStr(_panelObjects(Ordinal).V(0))
            StartBackgroundPlot()
        End If
    End Sub

    Private Sub StartBackgroundPlot()
        Dim plot As LegendDrawing.BoxPlotStructure
        ' A new BackgroundWorker is created for every plot and handed to RenderBoxPlot.
        Dim worker As New System.ComponentModel.BackgroundWorker

        plot.Initialize(CInt(_boxPlotInput.SPL.Formtype), CType(_boxPlotInput.SPL.ProcDataInputType, _ProcDataInputType), _boxPlotInput.InString)
        LegendDrawing.RenderBoxPlot(_boxPlotInput, plot, worker)
    End Sub
End Class
End Namespace
