' Declares the PowerPacks shape fields of the DendroFrm form: one rectangle shape, four shape
' containers and eighteen line shapes. Each is declared WithEvents, so any method with a Handles
' clause naming one of these fields is bound to whatever instance the field holds.
Imports Microsoft.VisualBasic.PowerPacks
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports RenlevoControls

Namespace ZENDEZO
Partial Public Class DendroFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Because of WithEvents, assigning a new instance to this field moves Handles-clause handlers
    ''' to the new shape, and setting it to Nothing detaches them.
    ''' </summary>
    Private WithEvents rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    ''' <summary>
    ''' A ShapeContainer is the control that hosts shapes: a LineShape or RectangleShape is drawn
    ''' only when a ShapeContainer is its Parent.
    ''' </summary>
    Private WithEvents shapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Private WithEvents shapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Private WithEvents lineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape4 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape7 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape6 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape5 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents shapeContainer4 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Private WithEvents lineShape8 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape9 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape10 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape11 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape12 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape13 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape14 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents shapeContainer5 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    ''' <summary>
    ''' Line shape names are not contiguous, so code must refer to these exact field names.
    ''' </summary>
    Private WithEvents lineShape22 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape23 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape24 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents lineShape25 As Microsoft.VisualBasic.PowerPacks.LineShape

#End Region

End Class
End Namespace
