' Declares the form's child controls as Friend WithEvents fields, each typed with a control class
' from the imported RenlevoControls library; the file holds no logic, and its Events region is
' empty.
#Region "Imports"

Imports RenlevoControls

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class NumberFormatFrm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets any method of this class whose Handles clause names one of these fields
    ''' receive that control's events. Assigning a new instance to a field detaches those handlers
    ''' from the old control and attaches them to the new one. Friend makes every field reachable
    ''' from anywhere in the assembly.
    ''' </summary>
    Friend WithEvents listboxNumCustomFormat As ListBoxNC
    Friend WithEvents checkUseThousandsSep As CheckBoxNC
    Friend WithEvents listboxNumCategory As ListBoxNC
    Friend WithEvents rbNegMinus As RadioButtonNC
    Friend WithEvents rbNegParenth As RadioButtonNC
    Friend WithEvents panelNegNumFormat As PanelNC
    Friend WithEvents panelDecPlaces As PanelNC
    Friend WithEvents panelCurrencySymFormat As PanelNC
    Friend WithEvents dropDownCurrencySym As ComboBoxNC
    Friend WithEvents rbCurrencySymAfter As RadioButtonNC
    Friend WithEvents rbCurrencySymBefore As RadioButtonNC
    Friend WithEvents checkCurrencySymAddSpace As CheckBoxNC
    Friend WithEvents labelFormattedPos As LabelNC
    Friend WithEvents labelFormattedNeg As LabelNC
    Friend WithEvents labelArrowPos As LabelNC
    Friend WithEvents labelArrowNeg As LabelNC
    Friend WithEvents labelTitlePos As LabelNC
    Friend WithEvents labelSamplePos As LabelNC
    Friend WithEvents checkSpaceBeforePercent As CheckBoxNC
    Friend WithEvents checkLowerCaseE As CheckBoxNC
    Friend WithEvents panelSpecialFormat As PanelNC
    Friend WithEvents panelNumCustomFormat As PanelNC
    Friend WithEvents textBoxNumCustomFormat As TextBoxNC
    Friend WithEvents labelFormattedZero As LabelNC
    Friend WithEvents labelNewNumFormat As LabelNC
    Friend WithEvents labelArrowZero As LabelNC
    Friend WithEvents labelOldNumFormat As LabelNC
    Friend WithEvents btnCancel As ButtonNC
    Friend WithEvents btnOK As ButtonNC

#Region "Events"


#End Region
End Class

End Namespace
