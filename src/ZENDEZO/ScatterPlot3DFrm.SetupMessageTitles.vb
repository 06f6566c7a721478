' Loads the 3D scatter plot form's message texts from the reporting string table into _text3 and
' _text4, choosing them by the current plot subtype.
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits Form

#Region "Windows Form Designer generated code "
#End Region

  'Input options

  Private Sub SetupMessageTitles()

    ' Every case assigns both _text3 and _text4, so earlier values are always replaced.
    Select Case _plotSettings.Params.PlotSubType

      Case ScatterPlot3DSubTypeCode.Matrix
        _text3 = Reporting.StringTable.ReadString(46208)
        _text4 = Reporting.StringTable.ReadString(46311)

      Case ScatterPlot3DSubTypeCode.Profile
        _text3 = Reporting.StringTable.ReadString(46441)
        _text4 = Reporting.StringTable.ReadString(46530)

      ' These three subtypes share one message pair, taking Matrix's first text and Profile's
      ' second.
      Case ScatterPlot3DSubTypeCode.IndividualGroupAxes, _
           ScatterPlot3DSubTypeCode.IndividualSameAxes, _
           ScatterPlot3DSubTypeCode.Versus

        _text3 = Reporting.StringTable.ReadString(46208)
        _text4 = Reporting.StringTable.ReadString(46530)

      Case ScatterPlot3DSubTypeCode.Graphs
        _text3 = Reporting.StringTable.ReadString(46208)
        _text4 = Reporting.StringTable.ReadString(46657)

      Case ScatterPlot3DSubTypeCode.Classified
        _text3 = Reporting.StringTable.ReadString(46778)
        _text4 = Reporting.StringTable.ReadString(46530)

      Case ScatterPlot3DSubTypeCode.Sequence
        _text3 = Reporting.StringTable.ReadString(46948)
        _text4 = Reporting.StringTable.ReadString(46981)

      Case Else
        ' Default messages
        _text3 = Reporting.StringTable.ReadString(344272)
        _text4 = Reporting.StringTable.ReadString(47146)
        ' Only this fallback sets _text5, so named subtypes leave whatever it already held.
        _text5 = Reporting.StringTable.ReadString(344408)

    End Select

  End Sub

End Class
End Namespace
