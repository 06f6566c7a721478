' Holds the form's controls for the legend title, axis extension, Y scale and log settings, and
' legend and draw ordering as WithEvents fields, so Handles clauses can attach to their events.
Imports RenlevoControls

Namespace ZENDEZO
    Partial Public NotInheritable Class MosaicPlotFrm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Assigning a new control to any WithEvents field detaches Handles-bound handlers from the
        ''' old control and attaches them to the new one.
        ''' </summary>
        Friend WithEvents textBoxLegendTitleGroup As TextBoxNC
        Friend WithEvents checkLegendTitleGroup As CheckBoxNC
        Friend WithEvents btnLegendTitleLayoutGroup As ButtonNC
        Friend WithEvents btnLegendTitleFontGroup As ButtonNC
        Friend WithEvents btnExtendYAxis As ButtonNC
        Friend WithEvents btnExtendXAxis As ButtonNC
        Friend WithEvents dropDownScaleY As ComboBoxNC
        Friend WithEvents dropDownLogBaseY As ComboBoxNC
        Friend WithEvents dropDownLogFormatY As ComboBoxNC
        Friend WithEvents listBoxLegendEntryOrder As ListBoxNC
        Friend WithEvents btnDeleteLine As ButtonNC
        Friend WithEvents btnDeleteSymbol As ButtonNC
        Friend WithEvents btnDeleteComment As ButtonNC
        Friend WithEvents listBoxDrawOrder As ListBoxNC

    End Class
End Namespace
