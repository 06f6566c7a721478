' Declares, for one part of the partial form class, the controls the form holds as fields, each
' WithEvents so that Handles clauses anywhere in the class can bind to their events.
Imports System.ComponentModel

Namespace ZENDEZO

Partial Public NotInheritable Class RosePlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With WithEvents, assigning a new control to any of these fields moves Handles-bound handlers
    ''' from the old instance to the new one, and setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents checkExYIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents spinExNumPoints As RenlevoControls.SpinBoxNC
    Friend WithEvents comboExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents btnExNewData As RenlevoControls.ButtonNC
    Friend WithEvents checkBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents btnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents checkBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents checkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents panelPicBox As RenlevoControls.PanelNC
    Friend WithEvents checkExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents btnExDetach As RenlevoControls.ButtonOrange
    Friend WithEvents panelCurvedExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents btnExHide As RenlevoControls.ButtonNC
    Friend WithEvents btnDetach As RenlevoControls.ButtonNC
    Friend WithEvents dropDownShowLegend As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Unlike the other fields here, this is a standard Windows Forms RichTextBox rather than a
    ''' RenlevoControls type.
    ''' </summary>
    Friend WithEvents richTextBoxNotes As System.Windows.Forms.RichTextBox

End Class
End Namespace
