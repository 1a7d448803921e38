' Declares the controls and components of a Windows Forms form, as one part of a partial form
' class. They include a classic MainMenu with its menu items, a large set of picture boxes,
' panels, group boxes, labels, a tab control, tree and list views, a splitter, image lists, open,
' save and font dialogs, and a timer. Every field is Friend WithEvents, so other parts of the same
' class can attach handlers with Handles clauses, and code anywhere in the assembly can read or
' change the controls. Each field stays Nothing until it is assigned, so no property access or
' event can happen on it before that.
Partial Public Class hp4xdev2Form
	Inherits System.Windows.Forms.Form

#Region "hp4xdev2Form controls"
#Region " Designer Definitions "

	''' <summary>
	''' Because the field is WithEvents, assigning a new MenuItem to it detaches any Handles-bound
	''' handlers from the old instance and attaches them to the new one. Assigning Nothing leaves
	''' those handlers attached to nothing. The same holds for every WithEvents field below.
	''' </summary>
	Friend WithEvents menuItemViewProject As System.Windows.Forms.MenuItem
	''' <summary>
	''' The pictBoxSC fields form a numbered series declared out of numeric order. Declaration order
	''' has no effect on where the boxes appear or in what order they take focus. That comes from
	''' their Location, TabIndex and position in the parent's Controls collection.
	''' </summary>
	Friend WithEvents pictBoxSC136 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC137 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC135 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC157 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC159 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC134 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC138 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC133 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC171 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC176 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC139 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC132 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC181 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC187 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC131 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC130 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC129 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC215 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC128 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC140 As System.Windows.Forms.PictureBox
	''' <summary>
	''' As a container, this GroupBox carries its child controls with it. Hiding, moving or
	''' disabling it applies to every control in its Controls collection, and disposing it disposes
	''' them too.
	''' </summary>
	Friend WithEvents groupBoxSpecialCharacters As System.Windows.Forms.GroupBox
	Friend WithEvents pictBoxSC216 As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemSaveGrob As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxSC247 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC141 As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemOpenGrob As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemDrawLineBox As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemCenterGrob As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemMoveGrob As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemSelectRegion As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemSelectPoint As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemClearWorkSpace As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemPasteGrob As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemCopyGrob As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemCutGrob As System.Windows.Forms.MenuItem
	''' <summary>
	''' A Panel's Visible and Enabled settings cascade to its children, so one panel can show or
	''' hide a whole editor area in one step.
	''' </summary>
	Friend WithEvents panelGrobEditor As System.Windows.Forms.Panel
	Friend WithEvents pictBoxChangeColor As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxPixelColor As System.Windows.Forms.PictureBox
	Friend WithEvents lblDeltaxy As System.Windows.Forms.Label
	Friend WithEvents lblCoordinates As System.Windows.Forms.Label
	''' <summary>
	''' Tabs live in its TabPages collection. SelectedIndex is -1 and SelectedTab is Nothing while
	''' no page exists, so code reading the current tab must allow for an empty control.
	''' </summary>
	Friend WithEvents tabVarEditor As System.Windows.Forms.TabControl
	Friend WithEvents menuItemNewVar As System.Windows.Forms.MenuItem
	''' <summary>
	''' Controls that take images from an ImageList by index keep that index, not the image.
	''' Removing or inserting an image shifts every later index, so such controls would then show a
	''' different picture.
	''' </summary>
	Friend WithEvents imgLstGrobToolBox As System.Windows.Forms.ImageList
	Friend WithEvents pictBoxSC142 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxGrobWorkSpace As System.Windows.Forms.PictureBox
	Friend WithEvents groupBoxGrobToolBox As System.Windows.Forms.GroupBox
	Friend WithEvents menuItemOpenVar As System.Windows.Forms.MenuItem
	Friend WithEvents panelVarEditor As System.Windows.Forms.Panel
	Friend WithEvents pictBoxPickUpGrob As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC143 As System.Windows.Forms.PictureBox
	Friend WithEvents groupBoxVarEditorTool As System.Windows.Forms.GroupBox
	Friend WithEvents pictBoxMoveGrob As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxNewVar As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC144 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxCenterGrob As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxOpenVar As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemRemoveItem As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxDrawLineBox As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC145 As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemAddItem As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxSelectPoint As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxCloseAllVars As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC146 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxCloseVar As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxCharSize As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSaveVar As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxVarEditorPaste As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxGrobPenWidth As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC147 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxVarEditorCopy As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemCloseAllVars As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxGrobCenterMode As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemSaveProject As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxSC148 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxMergeMode As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemCloseVariable As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxOpenAllVar As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxGrobPen As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxVarEditorCut As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC149 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSelectedRegion As System.Windows.Forms.PictureBox
	''' <summary>
	''' Menu items named only by a number are told apart at run time by their Text and by the
	''' handlers bound to them, not by the field name.
	''' </summary>
	Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxPenPosition As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemVarEditorCut As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxPasteGrob As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemVarEditorCopy As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxSC150 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxRemoveVar As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxCopyGrob As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemVarEditorPaste As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxCutGrob As System.Windows.Forms.PictureBox
	''' <summary>
	''' Tabs of a TabControl pick their icons from an assigned ImageList through ImageIndex or
	''' ImageKey. The same index-shift rule applies when this list's contents change.
	''' </summary>
	Friend WithEvents imgLstTabVarEditor As System.Windows.Forms.ImageList
	Friend WithEvents pictBoxSC151 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxClearGrobWS As System.Windows.Forms.PictureBox
	''' <summary>
	''' ShowDialog returns DialogResult.OK only when the user confirms a choice. After Cancel,
	''' FileName keeps whatever value it held before, so callers should act on FileName only after
	''' an OK result.
	''' </summary>
	Friend WithEvents OpenFileDialogHP4XVar As System.Windows.Forms.OpenFileDialog
	Friend WithEvents pictBoxSaveAllVars As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxOpenGrob As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxVarEditorSelPoint As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC152 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxVarEditorDrawLineBox As System.Windows.Forms.PictureBox
	Friend WithEvents lblGrobPreview As System.Windows.Forms.Label
	Friend WithEvents pictBoxVarEditorPaintBlankBox As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemVarEditorInsertSelPoint As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxGrobPreview As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSC153 As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemVarEditorDrawLineBox As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxSaveGrob As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemVarEditorPaintBlankBox As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemVarEditorInsertTimeDate As System.Windows.Forms.MenuItem
	''' <summary>
	''' A MainMenu appears only once it is assigned to the form's Menu property, and a form shows
	''' one MainMenu at a time. Its MenuItems nest, so submenus are items added to another item's
	''' MenuItems collection.
	''' </summary>
	Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents pictBoxSC154 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxVarEditorUndo As System.Windows.Forms.PictureBox
	Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemVarEditorUndo As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemVarEditorRedo As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxSC155 As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxVarEditorRedo As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemFind As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemFindNext As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxSC156 As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemWWW As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemAbout As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemHelp As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemExit As System.Windows.Forms.MenuItem
	Friend WithEvents panelProject As System.Windows.Forms.Panel
	Friend WithEvents menuItemVarEditorFont As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxVarFont As System.Windows.Forms.PictureBox
	''' <summary>
	''' After an OK result the chosen typeface is in the Font property. After Cancel, Font keeps its
	''' previous value.
	''' </summary>
	Friend WithEvents FontDialogHP4XVar As System.Windows.Forms.FontDialog
	Friend WithEvents pictBoxRegister As System.Windows.Forms.PictureBox
	Friend WithEvents menuClearRecentProjectsHistory As System.Windows.Forms.MenuItem
	Friend WithEvents imgLstRecentProjects As System.Windows.Forms.ImageList
	Friend WithEvents lblRecentProjects As System.Windows.Forms.Label
	Friend WithEvents panelRecentProjects As System.Windows.Forms.Panel
	Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxAddVar As System.Windows.Forms.PictureBox
	Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
	Friend WithEvents lblPrjLastSent As System.Windows.Forms.Label
	Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
	Friend WithEvents groupBoxProject As System.Windows.Forms.GroupBox
	Friend WithEvents lblProjectName As System.Windows.Forms.Label
	''' <summary>
	''' Tree nodes form a hierarchy through each node's Nodes collection. SelectedNode is Nothing
	''' when nothing is selected, which is the case on an empty tree.
	''' </summary>
	Friend WithEvents treeViewProject As System.Windows.Forms.TreeView
	Friend WithEvents menuItemReadOnly As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxReadOnly As System.Windows.Forms.PictureBox
	Friend WithEvents lblListView As System.Windows.Forms.Label
	Friend WithEvents pictBoxFind As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemSaveProjectAs As System.Windows.Forms.MenuItem
	''' <summary>
	''' As with the open dialog, FileName is meaningful only after ShowDialog returns OK. With
	''' OverwritePrompt set, the user must confirm before an existing file name is accepted.
	''' </summary>
	Friend WithEvents SaveFileDialogHP4XVar As System.Windows.Forms.SaveFileDialog
	Friend WithEvents menuItemSaveVar As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemSaveVarAs As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemInsertFile As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemNewProject As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemViewDownloadProject As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemOpenProject As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemInsertGrob As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemDisplaySelectedGrob As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxInsertFile As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxVarEditorInsertGrob As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxVarEditorDisplaySelectedGrob As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxPrjGrobsPort As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxProjectView As System.Windows.Forms.PictureBox
	Friend WithEvents panelView As System.Windows.Forms.Panel
	''' <summary>
	''' This tree view, the list view and the splitter can share one container. How they split the
	''' space depends on each control's Dock setting and on their order in the container's Controls
	''' collection.
	''' </summary>
	Friend WithEvents treeViewHP4XDEV2 As System.Windows.Forms.TreeView
	Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
	''' <summary>
	''' Depending on View, a ListView shows its items as icons, a list or detail rows. SelectedItems
	''' is empty, not Nothing, when nothing is selected.
	''' </summary>
	Friend WithEvents listViewHP4XDEV2 As System.Windows.Forms.ListView
	''' <summary>
	''' A Splitter resizes the control docked immediately before it in docking order, on the same
	''' edge. Reordering the container's Controls collection makes the splitter resize a different
	''' control, or none.
	''' </summary>
	Friend WithEvents splitterHP4XDEV2 As System.Windows.Forms.Splitter
	Friend WithEvents imgLstView As System.Windows.Forms.ImageList
	Friend WithEvents menuItemViewDownloadFile As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxDownloadProjView As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxDownloadFileView As System.Windows.Forms.PictureBox
	''' <summary>
	''' A ListView takes large-icon images from LargeImageList and small-icon or detail images from
	''' SmallImageList. Two image lists let one view switch modes without reloading images.
	''' </summary>
	Friend WithEvents imgLstView0 As System.Windows.Forms.ImageList
	Friend WithEvents pictBoxFromToCalcView As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxVarEditorEditGrob As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxSaveProject As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemEditGrob As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxHideSCBar As System.Windows.Forms.PictureBox
	Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxShowSCBar As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxViewVarEditor As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxViewGrobEditor As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxCloseAllPrjVars As System.Windows.Forms.PictureBox
	Friend WithEvents pictBoxChangeSize As System.Windows.Forms.PictureBox
	Friend WithEvents menuItemViewVarEditor As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemViewDownload As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemViewGrobEditor As System.Windows.Forms.MenuItem
	''' <summary>
	''' Image lists are components, not controls. They take part in disposal through the components
	''' container rather than through any parent's Controls collection.
	''' </summary>
	Friend WithEvents imgLstSaveProject As System.Windows.Forms.ImageList
	Friend WithEvents menuItemViewDownloadFromCalculator As System.Windows.Forms.MenuItem
	Friend WithEvents pictBoxSetSendVarOption As System.Windows.Forms.PictureBox
	Friend WithEvents lblViewType As System.Windows.Forms.Label
	Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
	''' <summary>
	''' A Windows Forms Timer raises Tick on the UI thread through the message loop, and only while
	''' Enabled is True. A handler can therefore touch the controls directly. A long-running handler
	''' blocks the form, and ticks are not raised while it runs.
	''' </summary>
	Friend WithEvents timerhp4xdev2 As System.Windows.Forms.Timer
	Friend WithEvents menuItemWebSite As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemCommandList As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemRegister As System.Windows.Forms.MenuItem
	Friend WithEvents menuItemRecentProjects As System.Windows.Forms.MenuItem
	''' <summary>
	''' Components created with this container, such as the timer and image lists when constructed
	''' with it, are disposed when the container is disposed. The field stays Nothing until
	''' assigned, so any Dispose logic that uses it must test for Nothing first.
	''' </summary>
	Private components As System.ComponentModel.IContainer

#End Region
#End Region

End Class
