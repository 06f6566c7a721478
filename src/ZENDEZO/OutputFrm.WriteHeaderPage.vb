' Sets up the page header of the report's text control by adding a header, writing a fixed title
' into it and attaching a page number field that starts at 1. It also declares the page view, page
' fit and output level enumerations.
Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm
    Inherits Form


    Sub WriteHeaderPage()
        Dim ret As Boolean
        Dim field As TXTextControl.PageNumberField

        ' The header is added first because the following lines fetch it with GetItem.
        Me.textControl1.HeadersAndFooters.Add(TXTextControl.HeaderFooterType.Header)

        ' The field is configured before it is added to the header's PageNumberFields.
        field = New TXTextControl.PageNumberField
        field.NumberFormat = CType(6, TXTextControl.NumberFormat)
        field.StartNumber = 1

        Me.textControl1.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Header).Selection.Text = ">>> Batch Analysis Results"
        ret = Me.textControl1.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Header).PageNumberFields.Add(field)

    End Sub


#Region " Enumerations "
    Enum _PageView
        PageLayout
        Continuous
    End Enum

    Enum _PageFit
        Normal
        FitToWidth
        FitToWindow
    End Enum

    Private Enum OutputLevel
        Low = 10
        High = 20
    End Enum
#End Region

End Class
End Namespace
