' Declares one part of a partial form class: the fields for its combo boxes, spin boxes, check
' box, radio buttons, buttons, a tab page, a panel and two drawn shapes, all of them WithEvents so
' event handlers can bind to them. Nothing is created or laid out here, so each field holds
' Nothing until it is assigned.
Namespace ZENDEZO
Partial Public Class ScatterPlot3DFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend access exposes these controls to any code in the same assembly, not only to this
    ''' form. Assigning a new control to a WithEvents field detaches its Handles-bound handlers from
    ''' the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents ComboZFrontCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboXBackCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboXFrontCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboYFrontCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboYBackCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin3DElevation As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin3DViewerRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin3DPerspectiveAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin3DRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckAutofit As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin3DZoom As RenlevoControls.SpinBoxNC
    Friend WithEvents BtnReset3DOrientation As RenlevoControls.ButtonNC
    Friend WithEvents TabButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents BtnRemoveWallsCenterAxes As RenlevoControls.ButtonNC
    Friend WithEvents BtnAddWallsAxesToSides As RenlevoControls.ButtonNC
    Friend WithEvents SpinDimWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinDimDepth As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinDimHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents Radio2D As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio3D As RenlevoControls.RadioButtonNC
    Friend WithEvents BtnLoadInteractiveWindow As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Unlike the other fields, these two are Private, so only code in this class can reach them. A
    ''' PowerPacks RectangleShape is drawn only while it sits inside a ShapeContainer.
    ''' </summary>
    Private WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents BtnMultRegLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents BtnMultRegFillFmt As RenlevoControls.ButtonNC
End Class
End Namespace
