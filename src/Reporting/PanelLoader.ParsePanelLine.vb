Namespace Reporting
Partial Module PanelLoader

    ''' <summary>
    ''' Builds the panel of procedure procId through LayoutBuilder.BuildLayout and reads its rows
    ''' back into objects(1 To count). The title the builders give is the tab captions, which the
    ''' caller splits. Rows are split with the separators the Build... functions join them with.
    ''' Fields 1 to 9 stand in the same places in every row: sequence, type, page, top, left and
    ''' label width, height, width, item and value. Plot buttons (the Radio kind) go on with the
    ''' number of their edit checkbox, the plot subtype and three show flags. Other rows go on with
    ''' the list link where they carry one (text boxes, of the Footer kind, and rows shorter than 12
    ''' fields do not), then the label text and the tag. A slot no builder fills gets Type -1. For an
    ''' id no builder holds, count, objects and tabCaptions keep what they held.
    ''' </summary>
    Public Sub ParsePanelLine(ByVal procId As Integer, ByRef count As Integer, ByRef objects() As Reporting2.PanelObjType, ByRef tabCaptions As String, ByRef layout As LayoutState)
        Dim rows() As String
        Dim fields() As String
        Dim edges() As String
        Dim fieldCount As Integer
        Dim edgeCount As Integer
        Dim textField As Integer
        Dim kind As FieldKind
        Dim n As Integer

        ' Each build starts from an empty layout, so pages count from 0 again.
        layout = New LayoutState
        LayoutBuilder.BuildLayout(procId, tabCaptions, count, rows, layout)
        If rows Is Nothing Then Exit Sub

        ReDim objects(count)
        For n = 1 To count
            With objects(n)
                .Type = -1
                If n <= rows.GetUpperBound(0) AndAlso rows(n) IsNot Nothing Then
                    fieldCount = SeriesModule.SplitByAnyChar(rows(n), StringTable.ReadString(78222), fields)
                    .Type = FieldNumber(fields, fieldCount, 2)
                    .Page = FieldNumber(fields, fieldCount, 3)
                    .Top = FieldNumber(fields, fieldCount, 4)
                    edgeCount = SeriesModule.SplitByAnyChar(FieldText(fields, fieldCount, 5), StringTable.ReadString(50523), edges)
                    .LeftEdge = FieldNumber(edges, edgeCount, 1)
                    .LeftEdge2 = FieldNumber(edges, edgeCount, 2)
                    .Height = FieldNumber(fields, fieldCount, 6)
                    .Width = FieldNumber(fields, fieldCount, 7)
                    .Nd = 0
                    ReDim .V(0), .D(0)
                    .V(0) = FieldText(fields, fieldCount, 9)
                    .D(0) = .V(0)
                    kind = layout.StateFromButtonType(CType(.Type, ZENDEZO.Enums._ButtonType))
                    If kind = FieldKind.Radio Then
                        .EditPlotDuringRunIndex = FieldNumber(fields, fieldCount, 10)
                        .PlotSubType = FieldNumber(fields, fieldCount, 11)
                        .ShowRadiusPct = FieldNumber(fields, fieldCount, 12)
                        .ShowAlpha = FieldNumber(fields, fieldCount, 13)
                        .ShowNoInt = FieldNumber(fields, fieldCount, 14)
                    Else
                        textField = 10
                        If fieldCount >= 12 AndAlso kind <> FieldKind.Footer Then
                            .ComboList = FieldNumber(fields, fieldCount, 10)
                            textField = 11
                        End If
                        .LblCaption = FieldText(fields, fieldCount, textField)
                        ' A row without a tag leaves Tag as Nothing, which readers test for.
                        If FieldText(fields, fieldCount, textField + 1) <> "" Then .Tag = FieldText(fields, fieldCount, textField + 1)
                    End If
                End If
            End With
        Next n
    End Sub

    ''' <summary>
    ''' The field at index of a row split into fieldCount parts, or an empty string past them.
    ''' </summary>
    Private Function FieldText(ByRef fields() As String, ByVal fieldCount As Integer, ByVal index As Integer) As String
        Return If(index <= fieldCount, fields(index), "")
    End Function

    Private Function FieldNumber(ByRef fields() As String, ByVal fieldCount As Integer, ByVal index As Integer) As Integer
        Return CInt(Val(FieldText(fields, fieldCount, index)))
    End Function

End Module
End Namespace
