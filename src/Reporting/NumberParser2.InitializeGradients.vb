' Fills the shared default legend item with its preset colour gradient tables and then builds the
' saturation tables. InitializeGradients sets the array limits, re-dimensions four arrays, and
' fills Gradients and ScaleGradients entries 1 through 30 with two to six colour stops each.
' Colours are given either as integer values or as Color values. PopulateSaturationTables runs
' last, after both tables are filled.
Imports System.Drawing.Drawing2D
Imports System.Reflection
Imports Extreme.Statistics
Imports Extreme
Imports TXTextControl
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic
Imports RENLEVO.ExoticTableControl


Namespace Reporting
Partial Module NumberParser2

#Region "Public Subs"

    ' Initialize the Gradient array
    Public Sub InitializeGradients()
        ' Everything in the With block writes to the single shared
        ' GlobalSettings.DefaultLegendItem, so each call overwrites the presets for every user of
        ' that object.
        With GlobalSettings.DefaultLegendItem
            ' Define gradient array limits
            .MaxGradientIndex = 30
            ' ReDim uses these limits as upper bounds, so a limit of 20 gives 21 elements, indexed
            ' 0 to 20.
            .MaxSecondaryIndex = 20
            .MaxTertiaryIndex = 20

            ' Dimension arrays
            ReDim .Gradients(.MaxGradientIndex)
            ' ReDim without Preserve discards earlier contents, so repeated calls start from fresh
            ' arrays. Index 0 of Gradients and ScaleGradients is never filled here; the presets
            ' start at 1.
            ReDim .ScaleGradients(.MaxGradientIndex)
            ReDim .SecondaryGradients(.MaxSecondaryIndex)
            ReDim .TertiaryGradients(.MaxTertiaryIndex)

            '-----------------2 colors---------------------------------------------------
            .Gradients(1).Initialize(-8421505, -1)
            ' Entries 1 to 10 pair a distinct first value with the same second value, -1.
            .Gradients(2).Initialize(-16777216, -1)
            .Gradients(3).Initialize(-131072, -1)
            .Gradients(4).Initialize(-97536, -1)
            .Gradients(5).Initialize(-66816, -1)
            .Gradients(6).Initialize(-14746112, -1)
            .Gradients(7).Initialize(-16715778, -1)
            .Gradients(8).Initialize(-15204098, -1)
            .Gradients(9).Initialize(-6618882, -1)
            .Gradients(10).Initialize(-130857, -1)
            '-----------------3 colors---------------------------------------------------
            .Gradients(11).Initialize(-8421505, -1, -8421505)
            ' Entries 11 to 20 reuse the first values of entries 1 to 10 and repeat that value as
            ' the third stop, so each runs out to -1 and back. For example, entry 11 is -8421505,
            ' -1, -8421505.
            .Gradients(12).Initialize(-16777216, -1, -16777216)
            .Gradients(13).Initialize(-131072, -1, -131072)
            .Gradients(14).Initialize(-97536, -1, -97536)
            .Gradients(15).Initialize(-66816, -1, -66816)
            .Gradients(16).Initialize(-14746112, -1, -14746112)
            .Gradients(17).Initialize(-16715778, -1, -16715778)
            .Gradients(18).Initialize(-15204098, -1, -15204098)
            .Gradients(19).Initialize(-6618882, -1, -6618882)
            .Gradients(20).Initialize(-130857, -1, -130857)
            '-----------------6 colors---------------------------------------------------
            .Gradients(21).Initialize(-20047, -9807, -335, -4522063, -4673025, -1986049)
            '-----------------6 colors---------------------------------------------------
            .Gradients(22).Initialize(-131072, -97536, -66816, -14746112, -15204098, -6618882)

            ' Entry 24 lists the six stops of entry 22 in reverse order.
            .Gradients(23).Initialize(-7602176, -7583744, -4935168, -15692800, -15925108, -11140980)

            .Gradients(24).Initialize(-6618882, -15204098, -14746112, -66816, -97536, -131072)
            '-----------------2 colors list---------------------------------------------------
            .Gradients(25).Initialize(-131072, -66816, -131072, -66816, -131072, -66816)
            ' Entries 25 and 26 alternate two values across six stops rather than blending through
            ' distinct colours.
            .Gradients(26).Initialize(-15204098, -66816, -15204098, -66816, -15204098, -66816)
            ' This entry uses the Color overload of Initialize instead of integer values.
            .Gradients(27).Initialize(Color.White, Color.Black)


            ' Entries 28 and 29 share their end values; only entry 28 has -1 between them.
            .Gradients(28).Initialize(-15204098, -1, -131072)
            .Gradients(29).Initialize(-15204098, -131072)

            ' Entry 30 holds the three values of ScaleGradients 19 in reverse order.
            .Gradients(30).Initialize(-66816, -97536, -131072)

            '-----------------2 colors---------------------------------------------------
            .ScaleGradients(1).Initialize(-1, -8421505)
            ' Scale entries 1 to 10 are entries 1 to 10 of Gradients with the two stops swapped,
            ' so each starts at -1.
            .ScaleGradients(2).Initialize(-1, -16777216)
            .ScaleGradients(3).Initialize(-1, -131072)
            .ScaleGradients(4).Initialize(-1, -97536)
            .ScaleGradients(5).Initialize(-1, -66816)
            .ScaleGradients(6).Initialize(-1, -14746112)
            .ScaleGradients(7).Initialize(-1, -16715778)
            .ScaleGradients(8).Initialize(-1, -15204098)
            .ScaleGradients(9).Initialize(-1, -6618882)
            .ScaleGradients(10).Initialize(-1, -130857)
            '-----------------6 colors---------------------------------------------------
            .ScaleGradients(11).Initialize(-6618882, -15204098, -14746112, -66816, -97536, -131072)
            ' Scale entries 11 and 12 repeat the stops of Gradients 24 and 22.
            .ScaleGradients(12).Initialize(-131072, -97536, -66816, -14746112, -15204098, -6618882)
            '-----------------5 colors---------------------------------------------------
            .ScaleGradients(13).Initialize(Color.Blue, Color.Green, Color.Yellow, Color.Orange, Color.Red)
            ' Each scale entry from 13 to 30 is paired with a neighbour holding the same stops in
            ' reverse, such as 13 and 14. Entries 16 to 18 are not paired this way.
            .ScaleGradients(14).Initialize(Color.Red, Color.Orange, Color.Yellow, Color.Green, Color.Blue)
            '-----------------diverging colors------------------------------------------
            .ScaleGradients(15).Initialize(-15204098, -1, -131072)
            ' Color.FromArgb with three arguments takes red, green and blue and sets alpha to 255.
            .ScaleGradients(16).Initialize(Color.FromArgb(57, 73, 186), Color.FromArgb(140, 175, 254), Color.FromArgb(220, 220, 220), Color.FromArgb(245, 158, 127), Color.FromArgb(181, 7, 39))
            .ScaleGradients(17).Initialize(Color.FromArgb(12, 51, 95), Color.FromArgb(90, 161, 202), Color.FromArgb(220, 220, 220), Color.FromArgb(216, 101, 81), Color.FromArgb(104, 0, 31))
            .ScaleGradients(18).Initialize(Color.FromArgb(68, 117, 180), Color.FromArgb(180, 214, 232), Color.FromArgb(250, 253, 199), Color.FromArgb(253, 191, 122), Color.FromArgb(215, 48, 39))
            .ScaleGradients(19).Initialize(-131072, -97536, -66816)
            .ScaleGradients(20).Initialize(-66816, -97536, -131072)
            ' Entries 21 to 30 come in mirrored pairs, each running through -16777216 as the
            ' middle stop.
            .ScaleGradients(21).Initialize(-14746112, -16777216, -131072)
            .ScaleGradients(22).Initialize(-131072, -16777216, -14746112)
            .ScaleGradients(23).Initialize(Color.Green, Color.Black, Color.Red)
            .ScaleGradients(24).Initialize(Color.Red, Color.Black, Color.Green)
            .ScaleGradients(25).Initialize(-16715778, -16777216, -131072)
            .ScaleGradients(26).Initialize(-131072, -16777216, -16715778)
            .ScaleGradients(27).Initialize(-15204098, -16777216, -66816)
            .ScaleGradients(28).Initialize(-66816, -16777216, -15204098)
            .ScaleGradients(29).Initialize(-6618882, -16777216, -66816)
            .ScaleGradients(30).Initialize(-66816, -16777216, -6618882)

        End With
        ' This call comes after the With block, so both gradient tables are fully assigned before
        ' it runs.
        PopulateSaturationTables()
    End Sub

#End Region

End Module
End Namespace
