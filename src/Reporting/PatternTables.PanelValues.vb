Namespace Reporting
    Partial Module PatternTables

        ''' <summary>
        ''' The position (1 to count) of value among the distinct values listed in row row of
        ''' distinct, compared as dataType; 0 when it is not listed yet.
        ''' </summary>
        Public Function ComputeGroupStatistic(ByVal value As Object, ByVal count As Integer, ByVal row As Integer, ByVal dataType As Values.DataKind, ByVal distinct As Array) As Integer
            Dim i As Integer
            Dim listed As Object
            If distinct Is Nothing Then Return 0
            For i = 1 To SpecialFunctions.Min(count, distinct.GetUpperBound(1))
                listed = distinct.GetValue(row, i)
                If DuplicateChecker.ValuesEqual(dataType, value, listed) Then Return i
            Next i
            Return 0
        End Function

        ''' <summary>
        ''' Shows a panel object's new value in its text box: the callers store the value in the
        ''' panel object first and then hand it to the control of the same index.
        ''' </summary>
        Public Sub SetPanelText(ByVal index As Integer, ByVal value As Object, ByVal panel As ZENDEZO.PanelFrm)
            If panel Is Nothing OrElse panel.Textbox1 Is Nothing Then Exit Sub
            If index < 0 OrElse index > panel.Textbox1.GetUpperBound(0) Then Exit Sub
            If panel.Textbox1(index) IsNot Nothing Then panel.Textbox1(index).Text = CStr(value)
        End Sub

        Public Sub SetPanelValue(ByVal index As Integer, ByVal value As Object, ByVal panel As ZENDEZO.PanelFrm)
            SetPanelText(index, value, panel)
        End Sub

        Public Sub UpdatePanelText(ByVal index As Integer, ByVal value As Object, ByVal panel As ZENDEZO.PanelFrm)
            SetPanelText(index, value, panel)
        End Sub

        Public Sub UpdatePanelValue(ByVal index As Integer, ByVal value As Object, ByVal panel As ZENDEZO.PanelFrm)
            SetPanelText(index, value, panel)
        End Sub

    End Module
End Namespace
