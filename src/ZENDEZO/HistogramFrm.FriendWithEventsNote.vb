Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field is Friend WithEvents, so any method with a Handles clause can bind to the
    ''' control's events, and code anywhere in the same assembly can reach the control. Assigning
    ''' another control to a field moves those handlers onto the new instance. Setting a field to
    ''' Nothing detaches them, and the handlers stop firing.
    ''' </summary>
End Class
End Namespace
