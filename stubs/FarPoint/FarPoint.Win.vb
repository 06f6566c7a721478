' Stand-in for FarPoint Spread's shared FarPoint.Win namespace (the commercial grid control is not served by
' any registry): the small enumerations and the check-box editor the program names. Written from its callers.

Namespace FarPoint.Win

    Public Enum TextOrientation
        TextHorizontal = 0
        TextVertical = 1
        TextTopDown = 2
        TextRotateRight = 3
        TextRotateLeft = 4
    End Enum

    Public Enum FocusRectangle
        None = 0
        Cultural = 1
        Always = 2
    End Enum

    Public Enum ButtonTextAlign
        TextBottomPictureTop = 0
        TextTopPictureBottom = 1
        TextLeftPictureRight = 2
        TextRightPictureLeft = 3
    End Enum

    ''' <summary>The editor of a check box cell.</summary>
    Public Class FpCheckBox
        Inherits CheckBox
    End Class

End Namespace

Namespace FarPoint.Win.SuperEdit

    Public Enum AcceptsArrowKeys
        None = 0
        AllArrows = 1
        LeftRight = 2
        UpDown = 3
    End Enum

End Namespace
