' Chooses, from the current Plot.PlotType, the set of localized captions this form shows, pulling
' each one from StringTable by numeric key into the form's text fields. A single Select Case maps
' each plot kind to its keys. Many kinds reuse the same keys, and several fields are copied from
' one another rather than read again. After the fields are set, the form caption and
' AboutMenuItem's caption are built by appending one more StringTable entry to _labelPrefix. The
' fields reflect Plot.PlotType only at the moment of the call, so the method has to run again
' whenever that value changes.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its whole effect is the fields it overwrites plus
    ''' the two captions, so anything that reads _labelPrefix, _baseLabel or the _text fields sees
    ''' the values for whichever plot kind was current at the last call.
    ''' </summary>
    Private Sub UpdatePlotLabels()

        'This sub sets the form title and the labels
        'to the appropriate settings for the current plot type.

        Select Case Plot.PlotType
            ' NoElement reads the same keys as XAxisLine, TopLabel and DataPoints except for
            ' _textI and _textJ. _textD is copied from _labelPrefix instead of being read a second
            ' time.
            Case KMPlotFileModule.PlotKind.NoElement
                _labelPrefix = StringTable.ReadString(225716)
                _baseLabel = _labelPrefix
                _textD = _labelPrefix
                _textF = StringTable.ReadString(225733)
                _textI = StringTable.ReadString(225776)
                _textJ = StringTable.ReadString(225948)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(226132)
                _textH = StringTable.ReadString(226324)

            ' HeaderText, YAxisLine, BottomLabel and CensorMarks read exactly the same keys, so an
            ' entry changed for one of them shows up in all four. A kind needs keys of its own
            ' before its captions can differ from the others.
            Case KMPlotFileModule.PlotKind.HeaderText
                _labelPrefix = StringTable.ReadString(226341)
                _baseLabel = StringTable.ReadString(226372)
                _textD = _labelPrefix
                ' _textF is chained through _textD, so both end up equal to _labelPrefix while
                ' _baseLabel comes from its own key. For example, the text read from key 226341
                ' lands in _labelPrefix, _textD and _textF alike, and _baseLabel holds the text of
                ' key 226372.
                _textF = _textD
                _textI = StringTable.ReadString(226399)
                _textJ = StringTable.ReadString(226651)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(226758)
                _textH = StringTable.ReadString(226324)

            ' FooterText and PlotArea share all their keys. Here _baseLabel, _textD and _textF all
            ' equal _labelPrefix, so four fields carry one string.
            Case KMPlotFileModule.PlotKind.FooterText
                _labelPrefix = StringTable.ReadString(226861)
                _baseLabel = _labelPrefix
                _textD = _labelPrefix
                _textF = _textD
                _textI = StringTable.ReadString(226884)
                _textJ = StringTable.ReadString(227014)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(227077)
                _textH = StringTable.ReadString(226324)

            ' _textF is copied from _labelPrefix directly rather than through _textD. The result
            ' is the same because _textD was set from _labelPrefix one step earlier.
            Case KMPlotFileModule.PlotKind.LeftLabel
                _labelPrefix = StringTable.ReadString(227184)
                _baseLabel = StringTable.ReadString(227225)
                _textD = _labelPrefix
                _textF = _labelPrefix
                _textI = StringTable.ReadString(227254)
                _textJ = StringTable.ReadString(227420)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(227501)
                _textH = StringTable.ReadString(226324)

            ' RightLabel differs from NoElement only in the keys for _textI and _textJ.
            Case KMPlotFileModule.PlotKind.RightLabel
                _labelPrefix = StringTable.ReadString(225716)
                _baseLabel = _labelPrefix
                _textD = _labelPrefix
                _textF = StringTable.ReadString(225733)
                _textI = StringTable.ReadString(227631)
                _textJ = StringTable.ReadString(227793)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(226132)
                _textH = StringTable.ReadString(226324)

            ' XAxisLine, TopLabel and DataPoints read identical keys.
            Case KMPlotFileModule.PlotKind.XAxisLine
                _labelPrefix = StringTable.ReadString(225716)
                _baseLabel = _labelPrefix
                _textD = _labelPrefix
                _textF = StringTable.ReadString(225733)
                _textI = StringTable.ReadString(227872)
                _textJ = StringTable.ReadString(227989)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(226132)
                _textH = StringTable.ReadString(226324)

            ' Same assignments as HeaderText.
            Case KMPlotFileModule.PlotKind.YAxisLine
                _labelPrefix = StringTable.ReadString(226341)
                _baseLabel = StringTable.ReadString(226372)
                _textD = _labelPrefix
                _textF = _textD
                _textI = StringTable.ReadString(226399)
                _textJ = StringTable.ReadString(226651)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(226758)
                _textH = StringTable.ReadString(226324)

            ' Same assignments as FooterText.
            Case KMPlotFileModule.PlotKind.PlotArea
                _labelPrefix = StringTable.ReadString(226861)
                _baseLabel = _labelPrefix
                _textD = _labelPrefix
                _textF = _textD
                _textI = StringTable.ReadString(226884)
                _textJ = StringTable.ReadString(227014)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(227077)
                _textH = StringTable.ReadString(226324)

            ' Same assignments as XAxisLine.
            Case KMPlotFileModule.PlotKind.TopLabel
                _labelPrefix = StringTable.ReadString(225716)
                _baseLabel = _labelPrefix
                _textD = _labelPrefix
                _textF = StringTable.ReadString(225733)
                _textI = StringTable.ReadString(227872)
                _textJ = StringTable.ReadString(227989)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(226132)
                _textH = StringTable.ReadString(226324)

            ' Same assignments as HeaderText.
            Case KMPlotFileModule.PlotKind.BottomLabel
                _labelPrefix = StringTable.ReadString(226341)
                _baseLabel = StringTable.ReadString(226372)
                _textD = _labelPrefix
                _textF = _textD
                _textI = StringTable.ReadString(226399)
                _textJ = StringTable.ReadString(226651)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(226758)
                _textH = StringTable.ReadString(226324)

            ' XTickMarks reads _textD from its own key instead of copying _labelPrefix, so the
            ' prefix and _textD can differ. Key 225716, used here for _textD, is the key several
            ' other branches use for _labelPrefix.
            Case KMPlotFileModule.PlotKind.XTickMarks
                _labelPrefix = StringTable.ReadString(228046)
                _baseLabel = _labelPrefix
                _textD = StringTable.ReadString(225716)
                _textF = StringTable.ReadString(225733)
                ' The markup is read once into _secondaryWrapperMarkup and then copied into
                ' _textG, so the two match after this branch.
                _secondaryWrapperMarkup = StringTable.ReadString(228055)
                _textG = _secondaryWrapperMarkup
                _textI = StringTable.ReadString(228072)
                _textJ = StringTable.ReadString(228264)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(228351)
                _textH = StringTable.ReadString(226324)

            ' YTickMarks, XGridLines and YGridLines read the same key for _secondaryWrapperMarkup.
            ' Their other keys match NoElement, HeaderText and FooterText respectively, apart from
            ' _textI and _textJ.
            Case KMPlotFileModule.PlotKind.YTickMarks
                _labelPrefix = StringTable.ReadString(225716)
                _baseLabel = _labelPrefix
                _textD = _labelPrefix
                _textF = StringTable.ReadString(225733)
                _secondaryWrapperMarkup = StringTable.ReadString(228563)
                _textG = _secondaryWrapperMarkup
                _textI = StringTable.ReadString(228596)
                _textJ = StringTable.ReadString(228701)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(226132)
                _textH = StringTable.ReadString(226324)

            Case KMPlotFileModule.PlotKind.XGridLines
                _labelPrefix = StringTable.ReadString(226341)
                _baseLabel = StringTable.ReadString(226372)
                _textD = _labelPrefix
                _textF = _textD
                _secondaryWrapperMarkup = StringTable.ReadString(228563)
                _textG = _secondaryWrapperMarkup
                _textI = StringTable.ReadString(228766)
                _textJ = StringTable.ReadString(229034)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(226758)
                _textH = StringTable.ReadString(226324)

            Case KMPlotFileModule.PlotKind.YGridLines
                _labelPrefix = StringTable.ReadString(226861)
                _baseLabel = _labelPrefix
                _textD = _labelPrefix
                _textF = _textD
                _secondaryWrapperMarkup = StringTable.ReadString(228563)
                _textG = _secondaryWrapperMarkup
                _textI = StringTable.ReadString(229149)
                _textJ = StringTable.ReadString(229295)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(227077)
                _textH = StringTable.ReadString(226324)

            ' Same assignments as XAxisLine.
            Case KMPlotFileModule.PlotKind.DataPoints
                _labelPrefix = StringTable.ReadString(225716)
                _baseLabel = _labelPrefix
                _textD = _labelPrefix
                _textF = StringTable.ReadString(225733)
                _textI = StringTable.ReadString(227872)
                _textJ = StringTable.ReadString(227989)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(226132)
                _textH = StringTable.ReadString(226324)

            ' Same assignments as HeaderText.
            Case KMPlotFileModule.PlotKind.CensorMarks
                _labelPrefix = StringTable.ReadString(226341)
                _baseLabel = StringTable.ReadString(226372)
                _textD = _labelPrefix
                _textF = _textD
                _textI = StringTable.ReadString(226399)
                _textJ = StringTable.ReadString(226651)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(226758)
                _textH = StringTable.ReadString(226324)

            ' SurvivalCurve follows the XTickMarks pattern: _textD comes from its own key and can
            ' differ from _labelPrefix, and _textG mirrors _secondaryWrapperMarkup.
            Case KMPlotFileModule.PlotKind.SurvivalCurve
                _labelPrefix = StringTable.ReadString(229366)
                _baseLabel = _labelPrefix
                _textD = StringTable.ReadString(225716)
                _textF = StringTable.ReadString(225733)
                _secondaryWrapperMarkup = StringTable.ReadString(229377)
                _textG = _secondaryWrapperMarkup
                _textI = StringTable.ReadString(229396)
                _textJ = StringTable.ReadString(229592)
                _textL = StringTable.ReadString(226031)
                _textK = StringTable.ReadString(229679)
                _textH = StringTable.ReadString(226324)

            ' One branch serves both ConfidenceBand and ShadingElement, so the two cannot get
            ' different captions without splitting this Case. It is the first branch whose _textL
            ' and _textH keys differ from keys 226031 and 226324, which all the branches above
            ' use.
            Case KMPlotFileModule.PlotKind.ConfidenceBand, _
                 KMPlotFileModule.PlotKind.ShadingElement
                _labelPrefix = StringTable.ReadString(229895)
                _baseLabel = _labelPrefix
                _textD = StringTable.ReadString(229902)
                _textF = _textD
                _secondaryWrapperMarkup = StringTable.ReadString(229929)
                _textG = _secondaryWrapperMarkup
                _textI = StringTable.ReadString(229954)
                _textJ = StringTable.ReadString(230202)
                _textL = StringTable.ReadString(230227)
                _textK = StringTable.ReadString(230391)
                _textH = StringTable.ReadString(230541)

            ' HighlightElement reads separate keys for _labelPrefix, _baseLabel and _textD, giving
            ' three independently sourced fields, with only _textF copied.
            Case KMPlotFileModule.PlotKind.HighlightElement
                _labelPrefix = StringTable.ReadString(230558)
                _baseLabel = StringTable.ReadString(230603)
                _textD = StringTable.ReadString(230634)
                _textF = _textD
                _textI = StringTable.ReadString(230655)
                _textJ = StringTable.ReadString(230843)
                _textL = StringTable.ReadString(230852)
                _textK = StringTable.ReadString(231038)
                _textH = StringTable.ReadString(55222)

            ' The _textL key 139122 and _textK key 139133 reappear in PValueText, ZoomElement and
            ' CaptionElement, so those entries are shared across kinds.
            Case KMPlotFileModule.PlotKind.ReferenceLine
                _labelPrefix = StringTable.ReadString(231059)
                _baseLabel = _labelPrefix
                _textD = _labelPrefix
                _textF = _textD
                _textI = StringTable.ReadString(231076)
                _textJ = StringTable.ReadString(231185)
                _textL = StringTable.ReadString(139122)
                _textK = StringTable.ReadString(139133)
                _textH = StringTable.ReadString(231202)

            ' StepLine and MedianMarker share the keys for _textJ, _textL and _textH. ZoomElement
            ' also reuses StepLine's _textL and _textH keys, while CaptionElement shares only the
            ' _textH key.
            Case KMPlotFileModule.PlotKind.StepLine
                _labelPrefix = StringTable.ReadString(231219)
                _baseLabel = _labelPrefix
                _textD = _labelPrefix
                _textF = _labelPrefix
                _textI = StringTable.ReadString(231250)
                _textJ = StringTable.ReadString(231478)
                _textL = StringTable.ReadString(231527)
                _textK = StringTable.ReadString(231564)
                _textH = StringTable.ReadString(231655)

            ' LegendBox and ScaleElement share one branch. Its _textJ key is the one ReferenceLine
            ' uses, and its _textK and _textH keys recur in AtRiskItems and AnnotationElement.
            Case KMPlotFileModule.PlotKind.LegendBox, _
                 KMPlotFileModule.PlotKind.ScaleElement
                _labelPrefix = StringTable.ReadString(231672)
                _baseLabel = _labelPrefix
                _textD = _labelPrefix
                _textF = _labelPrefix
                _textI = StringTable.ReadString(231689)
                _textJ = StringTable.ReadString(231185)
                _textL = StringTable.ReadString(231778)
                _textK = StringTable.ReadString(231807)
                _textH = StringTable.ReadString(231844)

            ' AtRiskItems and AnnotationElement read the same keys for _textD, _textL, _textK and
            ' _textH, and differ only in _labelPrefix, _textI and _textJ.
            Case KMPlotFileModule.PlotKind.AtRiskItems
                _labelPrefix = StringTable.ReadString(201744)
                _baseLabel = _labelPrefix
                _textD = StringTable.ReadString(231861)
                _textF = _textD
                _textI = StringTable.ReadString(231882)
                _textJ = StringTable.ReadString(231977)
                _textL = StringTable.ReadString(231996)
                _textK = StringTable.ReadString(231807)
                _textH = StringTable.ReadString(231844)

            ' PValueText reads _baseLabel from the key ReferenceLine uses for its prefix. Here
            ' _textD and _textF copy _baseLabel rather than _labelPrefix, so they carry the text
            ' of key 231059, not that of key 232033.
            Case KMPlotFileModule.PlotKind.PValueText
                _labelPrefix = StringTable.ReadString(232033)
                _baseLabel = StringTable.ReadString(231059)
                _textD = _baseLabel
                _textF = _textD
                _textI = StringTable.ReadString(232078)
                _textJ = StringTable.ReadString(232224)
                _textL = StringTable.ReadString(139122)
                _textK = StringTable.ReadString(232259)
                _textH = StringTable.ReadString(232332)

            ' MedianMarker reads its own _baseLabel key, while _textD and _textF take
            ' _labelPrefix.
            Case KMPlotFileModule.PlotKind.MedianMarker
                _labelPrefix = StringTable.ReadString(232349)
                _baseLabel = StringTable.ReadString(232384)
                _textD = _labelPrefix
                _textF = _labelPrefix
                _textI = StringTable.ReadString(232407)
                _textJ = StringTable.ReadString(231478)
                _textL = StringTable.ReadString(231527)
                _textK = StringTable.ReadString(232621)
                _textH = StringTable.ReadString(231655)

            ' ZoomElement has the same shape: a separately read _baseLabel, with _textD and _textF
            ' equal to _labelPrefix.
            Case KMPlotFileModule.PlotKind.ZoomElement
                _labelPrefix = StringTable.ReadString(232668)
                _baseLabel = StringTable.ReadString(232707)
                _textD = _labelPrefix
                _textF = _labelPrefix
                _textI = StringTable.ReadString(232722)
                _textJ = StringTable.ReadString(232797)
                _textL = StringTable.ReadString(231527)
                _textK = StringTable.ReadString(139133)
                _textH = StringTable.ReadString(231655)

            ' All four of _labelPrefix, _baseLabel, _textD and _textF end up holding the text of
            ' key 58383.
            Case KMPlotFileModule.PlotKind.CaptionElement
                _labelPrefix = StringTable.ReadString(58383)
                _baseLabel = _labelPrefix
                _textD = _labelPrefix
                _textF = _labelPrefix
                _textI = StringTable.ReadString(232854)
                _textJ = StringTable.ReadString(232981)
                _textL = StringTable.ReadString(231778)
                _textK = StringTable.ReadString(139133)
                _textH = StringTable.ReadString(231655)

            ' The same key is read twice, so _labelPrefix and _baseLabel hold equal text from two
            ' separate lookups. Copying one into the other would give the same values.
            Case KMPlotFileModule.PlotKind.BorderElement
                _labelPrefix = StringTable.ReadString(233018)
                _baseLabel = StringTable.ReadString(233018)
                _textD = _labelPrefix
                _textF = _labelPrefix
                _textI = StringTable.ReadString(233025)
                _textJ = StringTable.ReadString(233197)
                _textL = StringTable.ReadString(233308)
                _textK = StringTable.ReadString(233373)
                _textH = StringTable.ReadString(233496)

            Case KMPlotFileModule.PlotKind.AnnotationElement
                _labelPrefix = StringTable.ReadString(233513)
                _baseLabel = _labelPrefix
                _textD = StringTable.ReadString(231861)
                _textF = _textD
                _textI = StringTable.ReadString(233522)
                _textJ = StringTable.ReadString(233631)
                _textL = StringTable.ReadString(231996)
                _textK = StringTable.ReadString(231807)
                _textH = StringTable.ReadString(231844)
        End Select

        ' Every kind except AnnotationElement builds its captions from suffix keys 233662 and
        ' 233687, while AnnotationElement uses 233710 and 233737. Both paths put _labelPrefix
        ' first, so the branch above decides how the captions start. For HeaderText, for instance,
        ' the form caption is the text of key 226341 followed by the text of key 233662.
        If Plot.PlotType <> KMPlotFileModule.PlotKind.AnnotationElement Then
            ' Text is the form's own caption, inherited from Form. AboutMenuItem's caption is
            ' built the same way with a different suffix key.
            Text = _labelPrefix & StringTable.ReadString(233662)
            AboutMenuItem.Text = _labelPrefix & StringTable.ReadString(233687)
        Else
            Text = _labelPrefix & StringTable.ReadString(233710)
            AboutMenuItem.Text = _labelPrefix & StringTable.ReadString(233737)
        End If

    End Sub

End Class
End Namespace
