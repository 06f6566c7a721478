' Declares WithEvents control fields on the form for axis ticks and extension, the Y scale
' drop-downs, legend entry order and draw order; because they are WithEvents, any method with a
' Handles clause naming one is attached when a control is assigned to that field and detached when
' the field is reassigned.
Namespace ZENDEZO

    Partial Public NotInheritable Class ParetoFrm
        Inherits System.Windows.Forms.Form

        Friend WithEvents tabPage1Alt As System.Windows.Forms.TabPage
        Friend WithEvents tabPage2Alt As System.Windows.Forms.TabPage
        Friend WithEvents tabPage7Alt As System.Windows.Forms.TabPage
        ''' <summary>
        ''' Each field is Nothing until a control is assigned, so no Handles binding fires before
        ''' then.
        ''' </summary>
        Friend WithEvents btnNumberMajorTicksY As RenlevoControls.ButtonNC
        Friend WithEvents btnExtendYAxis As RenlevoControls.ButtonNC
        Friend WithEvents btnExtendXAxis As RenlevoControls.ButtonNC
        ''' <summary>
        ''' dropDownScaleY, dropDownLogBaseY and dropDownLogFormatY are separate fields, and each
        ''' one binds its own handlers.
        ''' </summary>
        Friend WithEvents dropDownScaleY As RenlevoControls.ComboBoxNC
        Friend WithEvents dropDownLogBaseY As RenlevoControls.ComboBoxNC
        Friend WithEvents dropDownLogFormatY As RenlevoControls.ComboBoxNC
        Friend WithEvents btnNumberMinorTicksY As RenlevoControls.ButtonNC
        ''' <summary>
        ''' Friend access lets code anywhere in the same assembly reach these controls, not only
        ''' this form.
        ''' </summary>
        Friend WithEvents btnLegendEntryOrderDown As RenlevoControls.ButtonNC
        Friend WithEvents btnLegendEntryOrderUp As RenlevoControls.ButtonNC
        Friend WithEvents listBoxLegendEntryOrder As RenlevoControls.ListBoxNC
        Friend WithEvents btnDeleteLine As RenlevoControls.ButtonNC
        Friend WithEvents btnDeleteSymbol As RenlevoControls.ButtonNC
        Friend WithEvents btnDeleteComment As RenlevoControls.ButtonNC
        Friend WithEvents listBoxDrawOrder As RenlevoControls.ListBoxNC
    End Class
End Namespace
