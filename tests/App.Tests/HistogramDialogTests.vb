''' <summary>
''' The histogram dialog (HistogramFrm): the left axis's major tick button opens the tick mark
''' dialog (AxisHelper.EditTickmarks); while the user edits, each change is previewed on the
''' histogram (PlotFormFactory.ApplyTickmarks, then HistogramFrm.GhostReset for the element the
''' button named, TICKMAH1); Cancel puts the histogram's tick back as it was.
''' </summary>
Public Class HistogramDialogTests

    <Fact>
    Public Sub TickEditPreviewsOnTheHistogramAndCancelPutsTheTickBack()
        ' What the start sets before any plot: the number format.
        Values.NumberFormat = Globalization.CultureInfo.CurrentCulture.NumberFormat
        Dim frm As ZENDEZO.HistogramFrm = AppHost.Forms.GetHistogramFrm()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim histoField As FieldInfo = GetType(ZENDEZO.HistogramFrm).GetField("_histogram", flags)
        Try
            ' What Load sets for a new histogram (GraphicsInitType 0: ApplyDefaults). Under the blank
            ' string store the defaults stop at the axes' number format (StrDup of an empty store
            ' string), after the axes' lines and ticks. The user's left major ticks are 5 long.
            Dim histo As HistogramAxis.HistogramType = CType(histoField.GetValue(frm), HistogramAxis.HistogramType)
            Try
                histo.ApplyDefaults(frm.PlotMode, 0)
            Catch ex As ArgumentException
            End Try
            histo.Axis(0).TickMajor.Length = 5
            histoField.SetValue(frm, histo)
            ' Load ends by marking the dialog set up (_initialized, private, reached by name); its
            ' redraw flag stays at its loading value, so the preview's background render (which stops
            ' at the same number format) is only recorded.
            GetType(ZENDEZO.HistogramFrm).GetField("_initialized", flags).SetValue(frm, True)

            ' In the tick dialog the user sets the length to 12, sees it on the histogram, and cancels.
            Dim previewed As Integer = -1
            Dim dialog As ZENDEZO.TickmarksFrm = AppHost.Forms.GetTickmarksFrm()
            AddHandler dialog.Shown,
                Sub()
                    CType(GetType(ZENDEZO.TickmarksFrm).GetField("_length", flags).GetValue(dialog), Windows.Forms.NumericUpDown).Value = 12
                    previewed = CType(histoField.GetValue(frm), HistogramAxis.HistogramType).Axis(0).TickMajor.Length
                    dialog.CancelButton.PerformClick()
                End Sub
            ' The click on the left axis's major tick button, as the dialog's button handler takes it.
            GetType(ZENDEZO.HistogramFrm).GetMethod("HandleLabelButtonClick", flags).Invoke(frm, {frm.GetButton01(), EventArgs.Empty})

            Assert.Equal(12, previewed)
            Assert.Equal(5, CType(histoField.GetValue(frm), HistogramAxis.HistogramType).Axis(0).TickMajor.Length)
        Finally
            frm.Dispose()
        End Try
    End Sub

End Class
