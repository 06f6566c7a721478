' Holds form-level references to tool and help menu items, separators, a purchase button and a
' search-button panel. Every field is Friend WithEvents, so any method of the class with a
' matching Handles clause is attached to whichever object the field currently holds.
Namespace ZENDEZO
Partial Public NotInheritable Class PasswordForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning a new item to this field moves Handles-bound methods from the old item to the new
    ''' one, and assigning Nothing leaves them attached to no item.
    ''' </summary>
    Friend WithEvents _helpVideosGettingStartedMenu As ToolStripMenuItem
    Friend WithEvents _separator49 As ToolStripSeparator
    Friend WithEvents _helpVideosAllMenu As ToolStripMenuItem
    Friend WithEvents _helpGettingStartedWindowMenu As ToolStripMenuItem

    ''' <summary>
    ''' These two come from RenlevoControls rather than Windows Forms, and Friend access lets any
    ''' code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents _purchaseButton As RenlevoControls.ButtonOrange
    Friend WithEvents _searchButtonPanel As RenlevoControls.PanelNC
    ''' <summary>
    ''' Separators are WithEvents too, so they can be handled or replaced the same way.
    ''' </summary>
    Friend WithEvents _separator71 As ToolStripSeparator
    Friend WithEvents _survParmConvToolMenuItem As ToolStripMenuItem
    Friend WithEvents _boxCoxTransformationMenu As ToolStripMenuItem
    Friend WithEvents _boxCoxSingleMenuItem As ToolStripMenuItem
    Friend WithEvents _boxCoxMultiGroupMenuItem As ToolStripMenuItem
    Friend WithEvents _boxCoxLinRegMenuItem As ToolStripMenuItem
    Friend WithEvents _separator163 As ToolStripSeparator
    Friend WithEvents _grubbsTestMenuItem As ToolStripMenuItem
    Friend WithEvents _separator72 As ToolStripSeparator
    Friend WithEvents _separator74 As ToolStripSeparator
    Friend WithEvents _toolsDataMatchingMenu As ToolStripMenuItem
    Friend WithEvents _separator157 As ToolStripSeparator
    Friend WithEvents _separator77 As ToolStripSeparator
    Friend WithEvents _descStatSumList2MenuItem As ToolStripMenuItem
    Friend WithEvents _toolsClustRandMenu As ToolStripMenuItem
    Friend WithEvents _clustMeans2MenuItem As ToolStripMenuItem
    Friend WithEvents _clustProps2MenuItem As ToolStripMenuItem
    Friend WithEvents _clustRates2MenuItem As ToolStripMenuItem
    Friend WithEvents _separator76 As ToolStripSeparator
    Friend WithEvents _separator153 As ToolStripSeparator
    Friend WithEvents _randomSamplingMenu As ToolStripMenuItem
    Friend WithEvents _srs2MenuItem As ToolStripMenuItem
    Friend WithEvents _stratRs2MenuItem As ToolStripMenuItem
    Friend WithEvents _separator164 As ToolStripSeparator
    Friend WithEvents _srsGroup2MenuItem As ToolStripMenuItem
    Friend WithEvents _stratRsGroup2MenuItem As ToolStripMenuItem
    Friend WithEvents _separator23 As ToolStripSeparator
End Class
End Namespace
