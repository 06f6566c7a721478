Namespace ZENDEZO
''' <summary>
''' The histogram dialog's design window, which HistogramFrm closes through My.Forms when it closes
''' itself. It is not in the first commit, and no code shows it, so closing it does nothing; it is
''' the plainest form that lets that caller compile.
''' </summary>
Partial Public NotInheritable Class HistogramDesignFrm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Name = "HistogramDesignFrm"
    End Sub
End Class
End Namespace
