Namespace Reporting
Partial Module ErrorCodes

    Partial Public Structure UsageLog

        ''' <summary>
        ''' Records a page of the home form by its number (the node key without its prefix), as
        ''' an opened panel under the load type set last. Text that is not a number records 0.
        ''' </summary>
        Public Sub Record(ByVal pageNumber As String)
            Add(ErrorCategory.PanelOpened, CInt(Val(pageNumber)))
        End Sub

        ''' <summary>Writes one request to the help program (its text) to the trace listeners.</summary>
        Public Sub WriteEntry(ByVal text As String)
            System.Diagnostics.Trace.WriteLine(text)
        End Sub

    End Structure

End Module
End Namespace
