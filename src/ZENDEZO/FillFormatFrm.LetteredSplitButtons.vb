' Declares the control and timer fields for the sealed FillFormatFrm form, which its other partial
' declarations share: forty-nine split buttons, a Windows Forms timer, a heading underline, a tab
' control with two tab pages, and a panel. Every field is Friend WithEvents, so code anywhere in
' the assembly can reach these objects. Methods with a Handles clause naming one of these fields
' are attached to its events automatically. Assigning a new object to such a field moves those
' handlers from the old object to the new one.
Namespace ZENDEZO
Partial Public NotInheritable Class FillFormatFrm
    Inherits Form

    ''' <summary>
    ''' The forty-nine split button fields, from this one through SplitButtonAspen, share one type,
    ''' so one handler method can list several of them in its Handles clause.
    ''' </summary>
    Friend WithEvents SplitButtonAlpha As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonBravo As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonCharlie As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonDelta As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonEcho As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonFoxtrot As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonGolf As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonHotel As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonIndia As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonJuliet As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonKilo As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonLima As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonMike As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonNovember As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonOscar As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonPapa As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonQuebec As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonRomeo As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSierra As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonTango As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonUniform As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonVictor As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonWhiskey As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonXray As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonYankee As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonZulu As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonAmber As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonBirch As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonCedar As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonDune As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonEmber As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonFern As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonGale As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonHarbor As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonIris As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonJuniper As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonKestrel As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonLark As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonMaple As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonNectar As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonOak As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonPine As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonQuill As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonReed As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSage As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonThorn As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonWillow As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonYarrow As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonAspen As RenlevoControls.SplitButton
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the thread that runs the form's message loop, so its
    ''' handler can update these controls directly. It fires only while Enabled is true, every
    ''' Interval milliseconds.
    ''' </summary>
    Friend WithEvents UpdateTimer As System.Windows.Forms.Timer
    Friend WithEvents HeadingLine As RenlevoControls.HeadingUnderline
    Friend WithEvents MainTabs As RenlevoControls.TabControlNC
    ''' <summary>
    ''' Holding both tab pages as fields lets any part of the class reach a page directly instead of
    ''' looking it up by index or name.
    ''' </summary>
    Friend WithEvents FirstTab As System.Windows.Forms.TabPage
    Friend WithEvents SecondTab As System.Windows.Forms.TabPage
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
End Class
End Namespace
