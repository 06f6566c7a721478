' Sets the Ptt title of the current document from a string-table entry, after calling
' ChartHelpers.PollForCancel first.
Imports System.Math
Imports RENLEVO
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports Nevron.Chart

Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder10

#Region " Initialization Engine "

    Private Sub SetTitle(ByRef CancelFlag As Integer)

        ChartHelpers.PollForCancel()

        ' The title text is read from StringTable by its numeric key rather than written inline
        ' here.
        _currentDocument.Ptt.Title = StringTable.ReadString(1400779)


    End Sub
#End Region

End Class
    
End Namespace
