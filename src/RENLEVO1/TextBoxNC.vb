Namespace RENLEVO1
    ''' <summary>A plain text box of the dialogs.</summary>
    Public Class TextBoxNC
        Inherits TextBox

        ''' <summary>
        ''' A text box keeps one level of undo, and undoing again restores what was undone, so a
        ''' redo is there exactly when an undo is.
        ''' </summary>
        Public ReadOnly Property CanRedo As Boolean
            Get
                Return CanUndo
            End Get
        End Property
    End Class
End Namespace
