Namespace Reporting
Partial Friend Module LegendDrawing

    Partial Public Structure PTileStructure

        ''' <summary>
        ''' The outline is cloned and the segment array copied, so the copy's segments can be
        ''' replaced without touching this one.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim copy As PTileStructure = Me
            copy.OutLine = CType(OutLine.Clone(), LegendStructures.LineType)
            If Seg IsNot Nothing Then copy.Seg = Seg.Clone()
            Return copy
        End Function

        ' The violin plot starts its percentile plot and colours its segments under these names.
        Friend Sub Initialize(ByVal DefDropOnCustom As ZENDEZO.Enums._ObjectFormatSource)
            ResetDefaults(DefDropOnCustom)
        End Sub
        Friend Sub Assign(ByVal ColorRandomize As Integer, ByVal Saturation As Integer)
            ApplyColorScheme(ColorRandomize, Saturation)
        End Sub

    End Structure

End Module
End Namespace
