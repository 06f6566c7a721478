Namespace RENLEVO
Public Module GlobalModule

    ''' <summary>
    ''' Codes that a plot dialog stores in its setting field when it opens an element editor, so
    ''' that GhostReset can put back the saved original of that one element when the edit is
    ''' cancelled. The values are the numbers the histogram dialog's editor handlers store:
    ''' 1 to 17 the text buttons, 22 to 42 the legend labels and titles, 43 to 56 the fills and
    ''' lines of the graph, 101 to 118 the text-line editors, 201 to 208 the tick marks, 217 to 220
    ''' the axis and graph panels, 230 to 233 the number formats and 301 to 329 the line styles.
    ''' </summary>
    Public Enum GhostActions_Enum As Integer
        LAB1 = 1
        LAB2 = 2
        LAB1S = 3
        LAB2S = 4
        LAB1G = 5
        LAB2G = 6
        LAB1GS = 7
        LAB2GS = 8
        LEGLAB = 9
        LABR1 = 10
        LABR2 = 11
        LABR3 = 12
        LABR4 = 13
        LABA1 = 14
        LABA2 = 15
        LABA3 = 16
        LABA4 = 17
        ' Legend labels: plain codes edit through the text button, O codes through the text-line
        ' editor, S codes the label picked in the list.
        LEGHLAB = 22
        LEGHSLAB = 23
        LEGHOLAB = 24
        LEGHOSLAB = 25
        LEGVLAB = 26
        LEGVSLAB = 27
        LEGVOLAB = 28
        LEGVOSLAB = 29
        LEGHCLAB = 30
        LEGHCSLAB = 31
        LEGHOCLAB = 32
        LEGHOCSLAB = 33
        LEGLAB2 = 34
        LEGHTIT = 37
        LEGHOTIT = 38
        LEGVTIT = 39
        LEGVOTIT = 40
        LEGHCTIT = 41
        LEGHOCTIT = 42
        LEGFRAME = 43
        PDFlLFRAME = 44
        PDFlLGRAPH = 45
        GRFIL1 = 48
        GRLIN1 = 49
        GRLINTR = 50
        GRLINFR = 51
        GRLINNO = 52
        GRMEAN = 53
        GRFIL1S = 54
        GRTRNFILL = 55
        GRNORFILL = 56
        ' Text-line editor codes; they restore the same targets as the plain codes.
        LAB1_C = 101
        LAB2_C = 102
        LAB1S_C = 103
        LAB2S_C = 104
        LAB1G_C = 105
        LAB2G_C = 106
        LAB1GS_C = 107
        LAB2GS_C = 108
        LABA1_C = 109
        LABA2_C = 110
        LABA3_C = 111
        LABA4_C = 112
        LABR1_C = 113
        LABR2_C = 114
        LABR3_C = 115
        LABR4_C = 116
        LEGLAB_C = 117
        LEGLAB2_C = 118
        TICKMAH1 = 201
        TICKMIH1 = 202
        TICKMAH2 = 203
        TICKMIH2 = 204
        TICKMAH3 = 205
        TICKMIH3 = 206
        TICKMAH4 = 207
        TICKMIH4 = 208
        BINLIMITSPANEL = 217
        AXISPANEL1 = 218
        GRAPHPANEL = 219
        META = 220
        NUMFORMAT1 = 230
        NUMFORMAT2 = 231
        NUMFORMAT3 = 232
        NUMFORMAT4 = 233
        LNA1 = 301
        LNA2 = 302
        LNA3 = 303
        LNA4 = 304
        LNGMH = 305
        LNGMIH = 306
        LNGMH2 = 307
        LNGMIH2 = 308
        LNGMV = 309
        LNGMIV = 310
        LNGMV0 = 311
        LNGMIV0 = 312
        GRBOXPLOTBORDER = 314
        GRDOTPLOTBORDER = 316
        LEGBORDER = 319
        LNCOM1 = 320
        LABCOM1 = 321
        PDFlLFRAME1 = 329
        ' No editor of the histogram dialog stores these yet; they only need codes of their own.
        GRBORDERTR = 330
        GRBORDERFR = 331
        GRBORDERNO = 332
        GRMEANCOLOR = 333
    End Enum

End Module
End Namespace
