Partial Public Class hp4xdev2Form
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(hp4xdev2Form))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.menuItemNewProject = New System.Windows.Forms.MenuItem
        Me.menuItemOpenProject = New System.Windows.Forms.MenuItem
        Me.menuItemSaveProject = New System.Windows.Forms.MenuItem
        Me.menuItemSaveProjectAs = New System.Windows.Forms.MenuItem
        Me.menuItemRecentProjects = New System.Windows.Forms.MenuItem
        Me.menuClearRecentProjectsHistory = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.menuItemNewVar = New System.Windows.Forms.MenuItem
        Me.menuItemOpenVar = New System.Windows.Forms.MenuItem
        Me.menuItemSaveVar = New System.Windows.Forms.MenuItem
        Me.menuItemSaveVarAs = New System.Windows.Forms.MenuItem
        Me.menuItemCloseVariable = New System.Windows.Forms.MenuItem
        Me.menuItemCloseAllVars = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.menuItemAddItem = New System.Windows.Forms.MenuItem
        Me.menuItemRemoveItem = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.menuItemExit = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.menuItemReadOnly = New System.Windows.Forms.MenuItem
        Me.menuItemInsertFile = New System.Windows.Forms.MenuItem
        Me.menuItemVarEditorInsertTimeDate = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.menuItemVarEditorCut = New System.Windows.Forms.MenuItem
        Me.menuItemVarEditorCopy = New System.Windows.Forms.MenuItem
        Me.menuItemVarEditorPaste = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.menuItemVarEditorUndo = New System.Windows.Forms.MenuItem
        Me.menuItemVarEditorRedo = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.menuItemFind = New System.Windows.Forms.MenuItem
        Me.menuItemFindNext = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.menuItemVarEditorInsertSelPoint = New System.Windows.Forms.MenuItem
        Me.menuItemVarEditorDrawLineBox = New System.Windows.Forms.MenuItem
        Me.menuItemVarEditorPaintBlankBox = New System.Windows.Forms.MenuItem
        Me.menuItemInsertGrob = New System.Windows.Forms.MenuItem
        Me.menuItemDisplaySelectedGrob = New System.Windows.Forms.MenuItem
        Me.menuItemEditGrob = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.menuItemCommandList = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.menuItemViewProject = New System.Windows.Forms.MenuItem
        Me.menuItemViewDownload = New System.Windows.Forms.MenuItem
        Me.menuItemViewDownloadFile = New System.Windows.Forms.MenuItem
        Me.menuItemViewDownloadProject = New System.Windows.Forms.MenuItem
        Me.menuItemViewDownloadFromCalculator = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.menuItemViewVarEditor = New System.Windows.Forms.MenuItem
        Me.menuItemViewGrobEditor = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.menuItemCutGrob = New System.Windows.Forms.MenuItem
        Me.menuItemCopyGrob = New System.Windows.Forms.MenuItem
        Me.menuItemPasteGrob = New System.Windows.Forms.MenuItem
        Me.menuItemClearWorkSpace = New System.Windows.Forms.MenuItem
        Me.menuItemSelectPoint = New System.Windows.Forms.MenuItem
        Me.menuItemSelectRegion = New System.Windows.Forms.MenuItem
        Me.menuItemMoveGrob = New System.Windows.Forms.MenuItem
        Me.menuItemCenterGrob = New System.Windows.Forms.MenuItem
        Me.menuItemDrawLineBox = New System.Windows.Forms.MenuItem
        Me.menuItemOpenGrob = New System.Windows.Forms.MenuItem
        Me.menuItemSaveGrob = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.menuItemHelp = New System.Windows.Forms.MenuItem
        Me.menuItemRegister = New System.Windows.Forms.MenuItem
        Me.menuItemAbout = New System.Windows.Forms.MenuItem
        Me.menuItemWWW = New System.Windows.Forms.MenuItem
        Me.menuItemWebSite = New System.Windows.Forms.MenuItem
        Me.pictBoxSaveGrob = New System.Windows.Forms.PictureBox
        Me.pictBoxGrobPreview = New System.Windows.Forms.PictureBox
        Me.lblGrobPreview = New System.Windows.Forms.Label
        Me.pictBoxOpenGrob = New System.Windows.Forms.PictureBox
        Me.pictBoxClearGrobWS = New System.Windows.Forms.PictureBox
        Me.pictBoxCutGrob = New System.Windows.Forms.PictureBox
        Me.pictBoxCopyGrob = New System.Windows.Forms.PictureBox
        Me.pictBoxPasteGrob = New System.Windows.Forms.PictureBox
        Me.pictBoxPenPosition = New System.Windows.Forms.PictureBox
        Me.pictBoxSelectedRegion = New System.Windows.Forms.PictureBox
        Me.pictBoxGrobPen = New System.Windows.Forms.PictureBox
        Me.pictBoxMergeMode = New System.Windows.Forms.PictureBox
        Me.pictBoxGrobCenterMode = New System.Windows.Forms.PictureBox
        Me.pictBoxGrobPenWidth = New System.Windows.Forms.PictureBox
        Me.pictBoxCharSize = New System.Windows.Forms.PictureBox
        Me.pictBoxSelectPoint = New System.Windows.Forms.PictureBox
        Me.pictBoxDrawLineBox = New System.Windows.Forms.PictureBox
        Me.pictBoxCenterGrob = New System.Windows.Forms.PictureBox
        Me.pictBoxMoveGrob = New System.Windows.Forms.PictureBox
        Me.pictBoxPickUpGrob = New System.Windows.Forms.PictureBox
        Me.groupBoxGrobToolBox = New System.Windows.Forms.GroupBox
        Me.pictBoxChangeSize = New System.Windows.Forms.PictureBox
        Me.pictBoxPixelColor = New System.Windows.Forms.PictureBox
        Me.pictBoxChangeColor = New System.Windows.Forms.PictureBox
        Me.pictBoxGrobWorkSpace = New System.Windows.Forms.PictureBox
        Me.imgLstGrobToolBox = New System.Windows.Forms.ImageList(Me.components)
        Me.lblCoordinates = New System.Windows.Forms.Label
        Me.lblDeltaxy = New System.Windows.Forms.Label
        Me.panelGrobEditor = New System.Windows.Forms.Panel
        Me.panelVarEditor = New System.Windows.Forms.Panel
        Me.groupBoxVarEditorTool = New System.Windows.Forms.GroupBox
        Me.pictBoxVarFont = New System.Windows.Forms.PictureBox
        Me.pictBoxCloseAllVars = New System.Windows.Forms.PictureBox
        Me.pictBoxCloseVar = New System.Windows.Forms.PictureBox
        Me.pictBoxReadOnly = New System.Windows.Forms.PictureBox
        Me.pictBoxVarEditorEditGrob = New System.Windows.Forms.PictureBox
        Me.pictBoxVarEditorDisplaySelectedGrob = New System.Windows.Forms.PictureBox
        Me.pictBoxVarEditorInsertGrob = New System.Windows.Forms.PictureBox
        Me.pictBoxInsertFile = New System.Windows.Forms.PictureBox
        Me.pictBoxFind = New System.Windows.Forms.PictureBox
        Me.pictBoxNewVar = New System.Windows.Forms.PictureBox
        Me.pictBoxOpenVar = New System.Windows.Forms.PictureBox
        Me.pictBoxSaveVar = New System.Windows.Forms.PictureBox
        Me.pictBoxVarEditorPaste = New System.Windows.Forms.PictureBox
        Me.pictBoxVarEditorCopy = New System.Windows.Forms.PictureBox
        Me.pictBoxVarEditorCut = New System.Windows.Forms.PictureBox
        Me.pictBoxSaveAllVars = New System.Windows.Forms.PictureBox
        Me.pictBoxVarEditorSelPoint = New System.Windows.Forms.PictureBox
        Me.pictBoxVarEditorDrawLineBox = New System.Windows.Forms.PictureBox
        Me.pictBoxVarEditorPaintBlankBox = New System.Windows.Forms.PictureBox
        Me.pictBoxVarEditorUndo = New System.Windows.Forms.PictureBox
        Me.pictBoxVarEditorRedo = New System.Windows.Forms.PictureBox
        Me.pictBoxShowSCBar = New System.Windows.Forms.PictureBox
        Me.tabVarEditor = New System.Windows.Forms.TabControl
        Me.groupBoxSpecialCharacters = New System.Windows.Forms.GroupBox
        Me.pictBoxHideSCBar = New System.Windows.Forms.PictureBox
        Me.pictBoxSC247 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC216 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC215 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC187 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC181 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC176 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC171 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC159 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC157 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC156 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC155 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC154 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC153 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC152 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC151 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC150 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC149 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC148 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC147 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC146 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC145 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC144 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC143 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC142 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC141 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC140 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC139 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC138 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC137 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC136 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC135 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC134 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC133 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC132 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC131 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC130 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC129 = New System.Windows.Forms.PictureBox
        Me.pictBoxSC128 = New System.Windows.Forms.PictureBox
        Me.imgLstTabVarEditor = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialogHP4XVar = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialogHP4XVar = New System.Windows.Forms.SaveFileDialog
        Me.pictBoxProjectView = New System.Windows.Forms.PictureBox
        Me.panelView = New System.Windows.Forms.Panel
        Me.listViewHP4XDEV2 = New System.Windows.Forms.ListView
        Me.imgLstView0 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgLstView = New System.Windows.Forms.ImageList(Me.components)
        Me.splitterHP4XDEV2 = New System.Windows.Forms.Splitter
        Me.treeViewHP4XDEV2 = New System.Windows.Forms.TreeView
        Me.lblListView = New System.Windows.Forms.Label
        Me.pictBoxDownloadProjView = New System.Windows.Forms.PictureBox
        Me.pictBoxDownloadFileView = New System.Windows.Forms.PictureBox
        Me.pictBoxFromToCalcView = New System.Windows.Forms.PictureBox
        Me.pictBoxViewVarEditor = New System.Windows.Forms.PictureBox
        Me.pictBoxViewGrobEditor = New System.Windows.Forms.PictureBox
        Me.panelProject = New System.Windows.Forms.Panel
        Me.panelRecentProjects = New System.Windows.Forms.Panel
        Me.groupBoxProject = New System.Windows.Forms.GroupBox
        Me.pictBoxSetSendVarOption = New System.Windows.Forms.PictureBox
        Me.pictBoxSaveProject = New System.Windows.Forms.PictureBox
        Me.pictBoxPrjGrobsPort = New System.Windows.Forms.PictureBox
        Me.pictBoxCloseAllPrjVars = New System.Windows.Forms.PictureBox
        Me.pictBoxOpenAllVar = New System.Windows.Forms.PictureBox
        Me.pictBoxRemoveVar = New System.Windows.Forms.PictureBox
        Me.pictBoxAddVar = New System.Windows.Forms.PictureBox
        Me.lblPrjLastSent = New System.Windows.Forms.Label
        Me.lblProjectName = New System.Windows.Forms.Label
        Me.treeViewProject = New System.Windows.Forms.TreeView
        Me.imgLstSaveProject = New System.Windows.Forms.ImageList(Me.components)
        Me.lblViewType = New System.Windows.Forms.Label
        Me.timerhp4xdev2 = New System.Windows.Forms.Timer(Me.components)
        Me.lblRecentProjects = New System.Windows.Forms.Label
        Me.imgLstRecentProjects = New System.Windows.Forms.ImageList(Me.components)
        Me.pictBoxRegister = New System.Windows.Forms.PictureBox
        Me.FontDialogHP4XVar = New System.Windows.Forms.FontDialog
        Me.menuItemVarEditorFont = New System.Windows.Forms.MenuItem
        Me.groupBoxGrobToolBox.SuspendLayout()
        Me.panelGrobEditor.SuspendLayout()
        Me.panelVarEditor.SuspendLayout()
        Me.groupBoxVarEditorTool.SuspendLayout()
        Me.groupBoxSpecialCharacters.SuspendLayout()
        Me.panelView.SuspendLayout()
        Me.panelProject.SuspendLayout()
        Me.groupBoxProject.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem8, Me.MenuItem15, Me.MenuItem2, Me.MenuItem3})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuItemNewProject, Me.menuItemOpenProject, Me.menuItemSaveProject, Me.menuItemSaveProjectAs, Me.menuItemRecentProjects, Me.menuClearRecentProjectsHistory, Me.MenuItem4, Me.menuItemNewVar, Me.menuItemOpenVar, Me.menuItemSaveVar, Me.menuItemSaveVarAs, Me.menuItemCloseVariable, Me.menuItemCloseAllVars, Me.MenuItem5, Me.menuItemAddItem, Me.menuItemRemoveItem, Me.MenuItem6, Me.menuItemExit})
        Me.MenuItem1.Text = "&File"
        '
        'menuItemNewProject
        '
        Me.menuItemNewProject.Index = 0
        Me.menuItemNewProject.Text = "&New Project"
        '
        'menuItemOpenProject
        '
        Me.menuItemOpenProject.Index = 1
        Me.menuItemOpenProject.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.menuItemOpenProject.Text = "&Open Project..."
        '
        'menuItemSaveProject
        '
        Me.menuItemSaveProject.Index = 2
        Me.menuItemSaveProject.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.menuItemSaveProject.Text = "&Save Project"
        '
        'menuItemSaveProjectAs
        '
        Me.menuItemSaveProjectAs.Index = 3
        Me.menuItemSaveProjectAs.Text = "Save Project &As..."
        '
        'menuItemRecentProjects
        '
        Me.menuItemRecentProjects.Index = 4
        Me.menuItemRecentProjects.Text = "Recent &Projects"
        '
        'menuClearRecentProjectsHistory
        '
        Me.menuClearRecentProjectsHistory.Index = 5
        Me.menuClearRecentProjectsHistory.Text = "&Clear Recent Projects History..."
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 6
        Me.MenuItem4.Text = "-"
        '
        'menuItemNewVar
        '
        Me.menuItemNewVar.Index = 7
        Me.menuItemNewVar.Text = "New &Variable"
        '
        'menuItemOpenVar
        '
        Me.menuItemOpenVar.Index = 8
        Me.menuItemOpenVar.Text = "Op&en Variable..."
        '
        'menuItemSaveVar
        '
        Me.menuItemSaveVar.Index = 9
        Me.menuItemSaveVar.Text = "Save Var&iable"
        '
        'menuItemSaveVarAs
        '
        Me.menuItemSaveVarAs.Index = 10
        Me.menuItemSaveVarAs.Text = "Save Variab&le As..."
        '
        'menuItemCloseVariable
        '
        Me.menuItemCloseVariable.Index = 11
        Me.menuItemCloseVariable.Text = "&Close Variable"
        '
        'menuItemCloseAllVars
        '
        Me.menuItemCloseAllVars.Index = 12
        Me.menuItemCloseAllVars.Text = "Close &All Variables"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 13
        Me.MenuItem5.Text = "-"
        '
        'menuItemAddItem
        '
        Me.menuItemAddItem.Index = 14
        Me.menuItemAddItem.Text = "&Add Item..."
        '
        'menuItemRemoveItem
        '
        Me.menuItemRemoveItem.Index = 15
        Me.menuItemRemoveItem.Text = "Re&move Item"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 16
        Me.MenuItem6.Text = "-"
        '
        'menuItemExit
        '
        Me.menuItemExit.Index = 17
        Me.menuItemExit.Text = "E&xit"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 1
        Me.MenuItem8.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuItemReadOnly, Me.menuItemInsertFile, Me.menuItemVarEditorInsertTimeDate, Me.MenuItem7, Me.menuItemVarEditorCut, Me.menuItemVarEditorCopy, Me.menuItemVarEditorPaste, Me.MenuItem9, Me.menuItemVarEditorUndo, Me.menuItemVarEditorRedo, Me.MenuItem10, Me.menuItemFind, Me.menuItemFindNext, Me.MenuItem11, Me.menuItemVarEditorInsertSelPoint, Me.menuItemVarEditorDrawLineBox, Me.menuItemVarEditorPaintBlankBox, Me.menuItemInsertGrob, Me.menuItemDisplaySelectedGrob, Me.menuItemEditGrob, Me.MenuItem12, Me.menuItemCommandList})
        Me.MenuItem8.Text = "&Edit"
        '
        'menuItemReadOnly
        '
        Me.menuItemReadOnly.Index = 0
        Me.menuItemReadOnly.Text = "&Read Only"
        '
        'menuItemInsertFile
        '
        Me.menuItemInsertFile.Index = 1
        Me.menuItemInsertFile.Text = "Insert &File"
        '
        'menuItemVarEditorInsertTimeDate
        '
        Me.menuItemVarEditorInsertTimeDate.Index = 2
        Me.menuItemVarEditorInsertTimeDate.Shortcut = System.Windows.Forms.Shortcut.CtrlT
        Me.menuItemVarEditorInsertTimeDate.Text = "Insert &Time/Date"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 3
        Me.MenuItem7.Text = "-"
        '
        'menuItemVarEditorCut
        '
        Me.menuItemVarEditorCut.Index = 4
        Me.menuItemVarEditorCut.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.menuItemVarEditorCut.Text = "Cu&t"
        '
        'menuItemVarEditorCopy
        '
        Me.menuItemVarEditorCopy.Index = 5
        Me.menuItemVarEditorCopy.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.menuItemVarEditorCopy.Text = "&Copy"
        '
        'menuItemVarEditorPaste
        '
        Me.menuItemVarEditorPaste.Index = 6
        Me.menuItemVarEditorPaste.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.menuItemVarEditorPaste.Text = "&Paste"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 7
        Me.MenuItem9.Text = "-"
        '
        'menuItemVarEditorUndo
        '
        Me.menuItemVarEditorUndo.Index = 8
        Me.menuItemVarEditorUndo.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        Me.menuItemVarEditorUndo.Text = "&Undo"
        '
        'menuItemVarEditorRedo
        '
        Me.menuItemVarEditorRedo.Index = 9
        Me.menuItemVarEditorRedo.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftZ
        Me.menuItemVarEditorRedo.Text = "&Redo"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 10
        Me.MenuItem10.Text = "-"
        '
        'menuItemFind
        '
        Me.menuItemFind.Index = 11
        Me.menuItemFind.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Me.menuItemFind.Text = "&Find..."
        '
        'menuItemFindNext
        '
        Me.menuItemFindNext.Index = 12
        Me.menuItemFindNext.Shortcut = System.Windows.Forms.Shortcut.F3
        Me.menuItemFindNext.Text = "Find &Next"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 13
        Me.MenuItem11.Text = "-"
        '
        'menuItemVarEditorInsertSelPoint
        '
        Me.menuItemVarEditorInsertSelPoint.Index = 14
        Me.menuItemVarEditorInsertSelPoint.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Me.menuItemVarEditorInsertSelPoint.Text = "Insert &Select Point"
        '
        'menuItemVarEditorDrawLineBox
        '
        Me.menuItemVarEditorDrawLineBox.Index = 15
        Me.menuItemVarEditorDrawLineBox.Shortcut = System.Windows.Forms.Shortcut.CtrlD
        Me.menuItemVarEditorDrawLineBox.Text = "&Draw Line/Box"
        '
        'menuItemVarEditorPaintBlankBox
        '
        Me.menuItemVarEditorPaintBlankBox.Index = 16
        Me.menuItemVarEditorPaintBlankBox.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Me.menuItemVarEditorPaintBlankBox.Text = "Paint &Blank Box"
        '
        'menuItemInsertGrob
        '
        Me.menuItemInsertGrob.Index = 17
        Me.menuItemInsertGrob.Text = "Insert &Grob"
        '
        'menuItemDisplaySelectedGrob
        '
        Me.menuItemDisplaySelectedGrob.Index = 18
        Me.menuItemDisplaySelectedGrob.Text = "&Display Selected Grob"
        '
        'menuItemEditGrob
        '
        Me.menuItemEditGrob.Index = 19
        Me.menuItemEditGrob.Text = "&Edit Grob"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 20
        Me.MenuItem12.Text = "-"
        '
        'menuItemCommandList
        '
        Me.menuItemCommandList.Index = 21
        Me.menuItemCommandList.Text = "Command/Function &List..."
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 2
        Me.MenuItem15.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuItemViewProject, Me.menuItemViewDownload, Me.menuItemViewDownloadFromCalculator, Me.MenuItem13, Me.menuItemViewVarEditor, Me.menuItemViewGrobEditor, Me.menuItemVarEditorFont})
        Me.MenuItem15.Text = "&View"
        '
        'menuItemViewProject
        '
        Me.menuItemViewProject.Index = 0
        Me.menuItemViewProject.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.menuItemViewProject.Text = "&Project"
        '
        'menuItemViewDownload
        '
        Me.menuItemViewDownload.Index = 1
        Me.menuItemViewDownload.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuItemViewDownloadFile, Me.menuItemViewDownloadProject})
        Me.menuItemViewDownload.Text = "&Download"
        '
        'menuItemViewDownloadFile
        '
        Me.menuItemViewDownloadFile.Index = 0
        Me.menuItemViewDownloadFile.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftF
        Me.menuItemViewDownloadFile.Text = "&File"
        '
        'menuItemViewDownloadProject
        '
        Me.menuItemViewDownloadProject.Index = 1
        Me.menuItemViewDownloadProject.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftP
        Me.menuItemViewDownloadProject.Text = "&Project"
        '
        'menuItemViewDownloadFromCalculator
        '
        Me.menuItemViewDownloadFromCalculator.Index = 2
        Me.menuItemViewDownloadFromCalculator.Text = "&Calculator"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 3
        Me.MenuItem13.Text = "-"
        '
        'menuItemViewVarEditor
        '
        Me.menuItemViewVarEditor.Index = 4
        Me.menuItemViewVarEditor.Text = "&Variable Editor"
        '
        'menuItemViewGrobEditor
        '
        Me.menuItemViewGrobEditor.Index = 5
        Me.menuItemViewGrobEditor.Text = "&Grob Editor"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 3
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuItemCutGrob, Me.menuItemCopyGrob, Me.menuItemPasteGrob, Me.menuItemClearWorkSpace, Me.menuItemSelectPoint, Me.menuItemSelectRegion, Me.menuItemMoveGrob, Me.menuItemCenterGrob, Me.menuItemDrawLineBox, Me.menuItemOpenGrob, Me.menuItemSaveGrob})
        Me.MenuItem2.Text = "&GROB Editor"
        '
        'menuItemCutGrob
        '
        Me.menuItemCutGrob.Index = 0
        Me.menuItemCutGrob.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.menuItemCutGrob.Text = "Cu&t GROB"
        '
        'menuItemCopyGrob
        '
        Me.menuItemCopyGrob.Index = 1
        Me.menuItemCopyGrob.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.menuItemCopyGrob.Text = "&Copy GROB"
        '
        'menuItemPasteGrob
        '
        Me.menuItemPasteGrob.Index = 2
        Me.menuItemPasteGrob.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.menuItemPasteGrob.Text = "&Paste GROB"
        '
        'menuItemClearWorkSpace
        '
        Me.menuItemClearWorkSpace.Index = 3
        Me.menuItemClearWorkSpace.Text = "Clear &Work Space"
        '
        'menuItemSelectPoint
        '
        Me.menuItemSelectPoint.Index = 4
        Me.menuItemSelectPoint.Text = "Select &Point"
        '
        'menuItemSelectRegion
        '
        Me.menuItemSelectRegion.Index = 5
        Me.menuItemSelectRegion.Text = "Select &Region"
        '
        'menuItemMoveGrob
        '
        Me.menuItemMoveGrob.Index = 6
        Me.menuItemMoveGrob.Text = "&Move GROB"
        '
        'menuItemCenterGrob
        '
        Me.menuItemCenterGrob.Index = 7
        Me.menuItemCenterGrob.Text = "&Center GROB"
        '
        'menuItemDrawLineBox
        '
        Me.menuItemDrawLineBox.Index = 8
        Me.menuItemDrawLineBox.Text = "&Draw Line/Box"
        '
        'menuItemOpenGrob
        '
        Me.menuItemOpenGrob.Index = 9
        Me.menuItemOpenGrob.Text = "&Open GROB"
        '
        'menuItemSaveGrob
        '
        Me.menuItemSaveGrob.Index = 10
        Me.menuItemSaveGrob.Text = "&Save GROB"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuItemHelp, Me.menuItemRegister, Me.menuItemAbout, Me.menuItemWWW})
        Me.MenuItem3.Text = "&Help"
        '
        'menuItemHelp
        '
        Me.menuItemHelp.Index = 0
        Me.menuItemHelp.Text = "HP4XDEV2 &Help..."
        '
        'menuItemRegister
        '
        Me.menuItemRegister.Index = 1
        Me.menuItemRegister.Text = "&Register HP4XDEV2..."
        '
        'menuItemAbout
        '
        Me.menuItemAbout.Index = 2
        Me.menuItemAbout.Text = "About"
        '
        'menuItemWWW
        '
        Me.menuItemWWW.Index = 3
        Me.menuItemWWW.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuItemWebSite})
        Me.menuItemWWW.Text = "World Wide Web"
        '
        'menuItemWebSite
        '
        Me.menuItemWebSite.Index = 0
        Me.menuItemWebSite.Text = "HP4X User-RPL Program Source Site"
        '
        'pictBoxSaveGrob
        '
        Me.pictBoxSaveGrob.Image = CType(resources.GetObject("pictBoxSaveGrob.Image"), System.Drawing.Image)
        Me.pictBoxSaveGrob.Location = New System.Drawing.Point(8, 24)
        Me.pictBoxSaveGrob.Name = "pictBoxSaveGrob"
        Me.pictBoxSaveGrob.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxSaveGrob.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxSaveGrob.TabIndex = 0
        Me.pictBoxSaveGrob.TabStop = False
        Me.pictBoxSaveGrob.Tag = ""
        '
        'pictBoxGrobPreview
        '
        Me.pictBoxGrobPreview.BackColor = System.Drawing.Color.White
        Me.pictBoxGrobPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pictBoxGrobPreview.Location = New System.Drawing.Point(112, 40)
        Me.pictBoxGrobPreview.Name = "pictBoxGrobPreview"
        Me.pictBoxGrobPreview.Size = New System.Drawing.Size(135, 68)
        Me.pictBoxGrobPreview.TabIndex = 1
        Me.pictBoxGrobPreview.TabStop = False
        '
        'lblGrobPreview
        '
        Me.lblGrobPreview.Location = New System.Drawing.Point(112, 16)
        Me.lblGrobPreview.Name = "lblGrobPreview"
        Me.lblGrobPreview.Size = New System.Drawing.Size(112, 16)
        Me.lblGrobPreview.TabIndex = 2
        Me.lblGrobPreview.Text = "GROB Preview"
        '
        'pictBoxOpenGrob
        '
        Me.pictBoxOpenGrob.Image = CType(resources.GetObject("pictBoxOpenGrob.Image"), System.Drawing.Image)
        Me.pictBoxOpenGrob.Location = New System.Drawing.Point(40, 24)
        Me.pictBoxOpenGrob.Name = "pictBoxOpenGrob"
        Me.pictBoxOpenGrob.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxOpenGrob.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxOpenGrob.TabIndex = 3
        Me.pictBoxOpenGrob.TabStop = False
        '
        'pictBoxClearGrobWS
        '
        Me.pictBoxClearGrobWS.Image = CType(resources.GetObject("pictBoxClearGrobWS.Image"), System.Drawing.Image)
        Me.pictBoxClearGrobWS.Location = New System.Drawing.Point(72, 24)
        Me.pictBoxClearGrobWS.Name = "pictBoxClearGrobWS"
        Me.pictBoxClearGrobWS.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxClearGrobWS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxClearGrobWS.TabIndex = 4
        Me.pictBoxClearGrobWS.TabStop = False
        '
        'pictBoxCutGrob
        '
        Me.pictBoxCutGrob.Image = CType(resources.GetObject("pictBoxCutGrob.Image"), System.Drawing.Image)
        Me.pictBoxCutGrob.Location = New System.Drawing.Point(104, 24)
        Me.pictBoxCutGrob.Name = "pictBoxCutGrob"
        Me.pictBoxCutGrob.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxCutGrob.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxCutGrob.TabIndex = 5
        Me.pictBoxCutGrob.TabStop = False
        '
        'pictBoxCopyGrob
        '
        Me.pictBoxCopyGrob.Image = CType(resources.GetObject("pictBoxCopyGrob.Image"), System.Drawing.Image)
        Me.pictBoxCopyGrob.Location = New System.Drawing.Point(136, 24)
        Me.pictBoxCopyGrob.Name = "pictBoxCopyGrob"
        Me.pictBoxCopyGrob.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxCopyGrob.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxCopyGrob.TabIndex = 6
        Me.pictBoxCopyGrob.TabStop = False
        '
        'pictBoxPasteGrob
        '
        Me.pictBoxPasteGrob.Image = CType(resources.GetObject("pictBoxPasteGrob.Image"), System.Drawing.Image)
        Me.pictBoxPasteGrob.Location = New System.Drawing.Point(168, 24)
        Me.pictBoxPasteGrob.Name = "pictBoxPasteGrob"
        Me.pictBoxPasteGrob.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxPasteGrob.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxPasteGrob.TabIndex = 7
        Me.pictBoxPasteGrob.TabStop = False
        '
        'pictBoxPenPosition
        '
        Me.pictBoxPenPosition.Image = CType(resources.GetObject("pictBoxPenPosition.Image"), System.Drawing.Image)
        Me.pictBoxPenPosition.Location = New System.Drawing.Point(296, 184)
        Me.pictBoxPenPosition.Name = "pictBoxPenPosition"
        Me.pictBoxPenPosition.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxPenPosition.TabIndex = 8
        Me.pictBoxPenPosition.TabStop = False
        '
        'pictBoxSelectedRegion
        '
        Me.pictBoxSelectedRegion.Image = CType(resources.GetObject("pictBoxSelectedRegion.Image"), System.Drawing.Image)
        Me.pictBoxSelectedRegion.Location = New System.Drawing.Point(480, 184)
        Me.pictBoxSelectedRegion.Name = "pictBoxSelectedRegion"
        Me.pictBoxSelectedRegion.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSelectedRegion.TabIndex = 9
        Me.pictBoxSelectedRegion.TabStop = False
        '
        'pictBoxGrobPen
        '
        Me.pictBoxGrobPen.Image = CType(resources.GetObject("pictBoxGrobPen.Image"), System.Drawing.Image)
        Me.pictBoxGrobPen.Location = New System.Drawing.Point(168, 56)
        Me.pictBoxGrobPen.Name = "pictBoxGrobPen"
        Me.pictBoxGrobPen.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxGrobPen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxGrobPen.TabIndex = 10
        Me.pictBoxGrobPen.TabStop = False
        Me.pictBoxGrobPen.Tag = ""
        '
        'pictBoxMergeMode
        '
        Me.pictBoxMergeMode.Image = CType(resources.GetObject("pictBoxMergeMode.Image"), System.Drawing.Image)
        Me.pictBoxMergeMode.Location = New System.Drawing.Point(40, 56)
        Me.pictBoxMergeMode.Name = "pictBoxMergeMode"
        Me.pictBoxMergeMode.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxMergeMode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxMergeMode.TabIndex = 11
        Me.pictBoxMergeMode.TabStop = False
        Me.pictBoxMergeMode.Tag = ""
        '
        'pictBoxGrobCenterMode
        '
        Me.pictBoxGrobCenterMode.Image = CType(resources.GetObject("pictBoxGrobCenterMode.Image"), System.Drawing.Image)
        Me.pictBoxGrobCenterMode.Location = New System.Drawing.Point(72, 56)
        Me.pictBoxGrobCenterMode.Name = "pictBoxGrobCenterMode"
        Me.pictBoxGrobCenterMode.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxGrobCenterMode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxGrobCenterMode.TabIndex = 12
        Me.pictBoxGrobCenterMode.TabStop = False
        Me.pictBoxGrobCenterMode.Tag = ""
        '
        'pictBoxGrobPenWidth
        '
        Me.pictBoxGrobPenWidth.Image = CType(resources.GetObject("pictBoxGrobPenWidth.Image"), System.Drawing.Image)
        Me.pictBoxGrobPenWidth.Location = New System.Drawing.Point(8, 56)
        Me.pictBoxGrobPenWidth.Name = "pictBoxGrobPenWidth"
        Me.pictBoxGrobPenWidth.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxGrobPenWidth.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxGrobPenWidth.TabIndex = 13
        Me.pictBoxGrobPenWidth.TabStop = False
        Me.pictBoxGrobPenWidth.Tag = ""
        '
        'pictBoxCharSize
        '
        Me.pictBoxCharSize.Image = CType(resources.GetObject("pictBoxCharSize.Image"), System.Drawing.Image)
        Me.pictBoxCharSize.Location = New System.Drawing.Point(104, 56)
        Me.pictBoxCharSize.Name = "pictBoxCharSize"
        Me.pictBoxCharSize.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxCharSize.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxCharSize.TabIndex = 14
        Me.pictBoxCharSize.TabStop = False
        Me.pictBoxCharSize.Tag = ""
        '
        'pictBoxSelectPoint
        '
        Me.pictBoxSelectPoint.Image = CType(resources.GetObject("pictBoxSelectPoint.Image"), System.Drawing.Image)
        Me.pictBoxSelectPoint.Location = New System.Drawing.Point(136, 56)
        Me.pictBoxSelectPoint.Name = "pictBoxSelectPoint"
        Me.pictBoxSelectPoint.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxSelectPoint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxSelectPoint.TabIndex = 15
        Me.pictBoxSelectPoint.TabStop = False
        Me.pictBoxSelectPoint.Tag = ""
        '
        'pictBoxDrawLineBox
        '
        Me.pictBoxDrawLineBox.Image = CType(resources.GetObject("pictBoxDrawLineBox.Image"), System.Drawing.Image)
        Me.pictBoxDrawLineBox.Location = New System.Drawing.Point(72, 88)
        Me.pictBoxDrawLineBox.Name = "pictBoxDrawLineBox"
        Me.pictBoxDrawLineBox.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxDrawLineBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxDrawLineBox.TabIndex = 16
        Me.pictBoxDrawLineBox.TabStop = False
        Me.pictBoxDrawLineBox.Tag = ""
        '
        'pictBoxCenterGrob
        '
        Me.pictBoxCenterGrob.Image = CType(resources.GetObject("pictBoxCenterGrob.Image"), System.Drawing.Image)
        Me.pictBoxCenterGrob.Location = New System.Drawing.Point(104, 88)
        Me.pictBoxCenterGrob.Name = "pictBoxCenterGrob"
        Me.pictBoxCenterGrob.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxCenterGrob.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxCenterGrob.TabIndex = 17
        Me.pictBoxCenterGrob.TabStop = False
        Me.pictBoxCenterGrob.Tag = ""
        '
        'pictBoxMoveGrob
        '
        Me.pictBoxMoveGrob.Image = CType(resources.GetObject("pictBoxMoveGrob.Image"), System.Drawing.Image)
        Me.pictBoxMoveGrob.Location = New System.Drawing.Point(136, 88)
        Me.pictBoxMoveGrob.Name = "pictBoxMoveGrob"
        Me.pictBoxMoveGrob.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxMoveGrob.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxMoveGrob.TabIndex = 18
        Me.pictBoxMoveGrob.TabStop = False
        Me.pictBoxMoveGrob.Tag = ""
        '
        'pictBoxPickUpGrob
        '
        Me.pictBoxPickUpGrob.Image = CType(resources.GetObject("pictBoxPickUpGrob.Image"), System.Drawing.Image)
        Me.pictBoxPickUpGrob.Location = New System.Drawing.Point(168, 88)
        Me.pictBoxPickUpGrob.Name = "pictBoxPickUpGrob"
        Me.pictBoxPickUpGrob.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxPickUpGrob.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxPickUpGrob.TabIndex = 19
        Me.pictBoxPickUpGrob.TabStop = False
        Me.pictBoxPickUpGrob.Tag = ""
        '
        'groupBoxGrobToolBox
        '
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxChangeSize)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxPixelColor)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxDrawLineBox)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxOpenGrob)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxMergeMode)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxGrobCenterMode)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxCenterGrob)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxGrobPenWidth)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxSelectPoint)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxPickUpGrob)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxCutGrob)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxMoveGrob)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxGrobPen)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxSaveGrob)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxPasteGrob)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxCopyGrob)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxClearGrobWS)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxChangeColor)
        Me.groupBoxGrobToolBox.Controls.Add(Me.pictBoxCharSize)
        Me.groupBoxGrobToolBox.Location = New System.Drawing.Point(440, 16)
        Me.groupBoxGrobToolBox.Name = "groupBoxGrobToolBox"
        Me.groupBoxGrobToolBox.Size = New System.Drawing.Size(200, 152)
        Me.groupBoxGrobToolBox.TabIndex = 20
        Me.groupBoxGrobToolBox.TabStop = False
        Me.groupBoxGrobToolBox.Text = "GROB Tool Box"
        '
        'pictBoxChangeSize
        '
        Me.pictBoxChangeSize.Image = CType(resources.GetObject("pictBoxChangeSize.Image"), System.Drawing.Image)
        Me.pictBoxChangeSize.Location = New System.Drawing.Point(8, 120)
        Me.pictBoxChangeSize.Name = "pictBoxChangeSize"
        Me.pictBoxChangeSize.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxChangeSize.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxChangeSize.TabIndex = 25
        Me.pictBoxChangeSize.TabStop = False
        Me.pictBoxChangeSize.Tag = ""
        '
        'pictBoxPixelColor
        '
        Me.pictBoxPixelColor.Image = CType(resources.GetObject("pictBoxPixelColor.Image"), System.Drawing.Image)
        Me.pictBoxPixelColor.Location = New System.Drawing.Point(40, 88)
        Me.pictBoxPixelColor.Name = "pictBoxPixelColor"
        Me.pictBoxPixelColor.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxPixelColor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxPixelColor.TabIndex = 20
        Me.pictBoxPixelColor.TabStop = False
        Me.pictBoxPixelColor.Tag = ""
        '
        'pictBoxChangeColor
        '
        Me.pictBoxChangeColor.Image = CType(resources.GetObject("pictBoxChangeColor.Image"), System.Drawing.Image)
        Me.pictBoxChangeColor.Location = New System.Drawing.Point(8, 88)
        Me.pictBoxChangeColor.Name = "pictBoxChangeColor"
        Me.pictBoxChangeColor.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxChangeColor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxChangeColor.TabIndex = 24
        Me.pictBoxChangeColor.TabStop = False
        Me.pictBoxChangeColor.Tag = ""
        '
        'pictBoxGrobWorkSpace
        '
        Me.pictBoxGrobWorkSpace.BackColor = System.Drawing.Color.White
        Me.pictBoxGrobWorkSpace.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pictBoxGrobWorkSpace.Location = New System.Drawing.Point(112, 224)
        Me.pictBoxGrobWorkSpace.Name = "pictBoxGrobWorkSpace"
        Me.pictBoxGrobWorkSpace.Size = New System.Drawing.Size(527, 195)
        Me.pictBoxGrobWorkSpace.TabIndex = 21
        Me.pictBoxGrobWorkSpace.TabStop = False
        '
        'imgLstGrobToolBox
        '
        Me.imgLstGrobToolBox.ImageSize = New System.Drawing.Size(16, 15)
        Me.imgLstGrobToolBox.ImageStream = CType(resources.GetObject("imgLstGrobToolBox.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstGrobToolBox.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblCoordinates
        '
        Me.lblCoordinates.Location = New System.Drawing.Point(328, 184)
        Me.lblCoordinates.Name = "lblCoordinates"
        Me.lblCoordinates.Size = New System.Drawing.Size(120, 16)
        Me.lblCoordinates.TabIndex = 22
        '
        'lblDeltaxy
        '
        Me.lblDeltaxy.Location = New System.Drawing.Point(512, 184)
        Me.lblDeltaxy.Name = "lblDeltaxy"
        Me.lblDeltaxy.Size = New System.Drawing.Size(120, 16)
        Me.lblDeltaxy.TabIndex = 23
        '
        'panelGrobEditor
        '
        Me.panelGrobEditor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelGrobEditor.AutoScroll = True
        Me.panelGrobEditor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelGrobEditor.Controls.Add(Me.lblGrobPreview)
        Me.panelGrobEditor.Controls.Add(Me.pictBoxGrobPreview)
        Me.panelGrobEditor.Controls.Add(Me.pictBoxGrobWorkSpace)
        Me.panelGrobEditor.Controls.Add(Me.groupBoxGrobToolBox)
        Me.panelGrobEditor.Controls.Add(Me.lblCoordinates)
        Me.panelGrobEditor.Controls.Add(Me.lblDeltaxy)
        Me.panelGrobEditor.Controls.Add(Me.pictBoxSelectedRegion)
        Me.panelGrobEditor.Controls.Add(Me.pictBoxPenPosition)
        Me.panelGrobEditor.Location = New System.Drawing.Point(0, 224)
        Me.panelGrobEditor.Name = "panelGrobEditor"
        Me.panelGrobEditor.Size = New System.Drawing.Size(752, 484)
        Me.panelGrobEditor.TabIndex = 24
        '
        'panelVarEditor
        '
        Me.panelVarEditor.AllowDrop = True
        Me.panelVarEditor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.panelVarEditor.AutoScroll = True
        Me.panelVarEditor.Controls.Add(Me.groupBoxVarEditorTool)
        Me.panelVarEditor.Controls.Add(Me.tabVarEditor)
        Me.panelVarEditor.Controls.Add(Me.groupBoxSpecialCharacters)
        Me.panelVarEditor.Location = New System.Drawing.Point(0, 224)
        Me.panelVarEditor.Name = "panelVarEditor"
        Me.panelVarEditor.Size = New System.Drawing.Size(752, 508)
        Me.panelVarEditor.TabIndex = 25
        '
        'groupBoxVarEditorTool
        '
        Me.groupBoxVarEditorTool.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxVarFont)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxCloseAllVars)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxCloseVar)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxReadOnly)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxVarEditorEditGrob)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxVarEditorDisplaySelectedGrob)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxVarEditorInsertGrob)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxInsertFile)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxFind)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxNewVar)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxOpenVar)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxSaveVar)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxVarEditorPaste)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxVarEditorCopy)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxVarEditorCut)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxSaveAllVars)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxVarEditorSelPoint)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxVarEditorDrawLineBox)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxVarEditorPaintBlankBox)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxVarEditorUndo)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxVarEditorRedo)
        Me.groupBoxVarEditorTool.Controls.Add(Me.pictBoxShowSCBar)
        Me.groupBoxVarEditorTool.Location = New System.Drawing.Point(8, 8)
        Me.groupBoxVarEditorTool.Name = "groupBoxVarEditorTool"
        Me.groupBoxVarEditorTool.Size = New System.Drawing.Size(736, 40)
        Me.groupBoxVarEditorTool.TabIndex = 28
        Me.groupBoxVarEditorTool.TabStop = False
        '
        'pictBoxVarFont
        '
        Me.pictBoxVarFont.Image = CType(resources.GetObject("pictBoxVarFont.Image"), System.Drawing.Image)
        Me.pictBoxVarFont.Location = New System.Drawing.Point(496, 8)
        Me.pictBoxVarFont.Name = "pictBoxVarFont"
        Me.pictBoxVarFont.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxVarFont.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxVarFont.TabIndex = 43
        Me.pictBoxVarFont.TabStop = False
        '
        'pictBoxCloseAllVars
        '
        Me.pictBoxCloseAllVars.Image = CType(resources.GetObject("pictBoxCloseAllVars.Image"), System.Drawing.Image)
        Me.pictBoxCloseAllVars.Location = New System.Drawing.Point(136, 8)
        Me.pictBoxCloseAllVars.Name = "pictBoxCloseAllVars"
        Me.pictBoxCloseAllVars.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxCloseAllVars.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxCloseAllVars.TabIndex = 42
        Me.pictBoxCloseAllVars.TabStop = False
        '
        'pictBoxCloseVar
        '
        Me.pictBoxCloseVar.Image = CType(resources.GetObject("pictBoxCloseVar.Image"), System.Drawing.Image)
        Me.pictBoxCloseVar.Location = New System.Drawing.Point(112, 8)
        Me.pictBoxCloseVar.Name = "pictBoxCloseVar"
        Me.pictBoxCloseVar.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxCloseVar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxCloseVar.TabIndex = 41
        Me.pictBoxCloseVar.TabStop = False
        '
        'pictBoxReadOnly
        '
        Me.pictBoxReadOnly.Image = CType(resources.GetObject("pictBoxReadOnly.Image"), System.Drawing.Image)
        Me.pictBoxReadOnly.Location = New System.Drawing.Point(40, 8)
        Me.pictBoxReadOnly.Name = "pictBoxReadOnly"
        Me.pictBoxReadOnly.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxReadOnly.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxReadOnly.TabIndex = 40
        Me.pictBoxReadOnly.TabStop = False
        Me.pictBoxReadOnly.Tag = ""
        '
        'pictBoxVarEditorEditGrob
        '
        Me.pictBoxVarEditorEditGrob.Image = CType(resources.GetObject("pictBoxVarEditorEditGrob.Image"), System.Drawing.Image)
        Me.pictBoxVarEditorEditGrob.Location = New System.Drawing.Point(472, 8)
        Me.pictBoxVarEditorEditGrob.Name = "pictBoxVarEditorEditGrob"
        Me.pictBoxVarEditorEditGrob.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxVarEditorEditGrob.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxVarEditorEditGrob.TabIndex = 33
        Me.pictBoxVarEditorEditGrob.TabStop = False
        '
        'pictBoxVarEditorDisplaySelectedGrob
        '
        Me.pictBoxVarEditorDisplaySelectedGrob.Image = CType(resources.GetObject("pictBoxVarEditorDisplaySelectedGrob.Image"), System.Drawing.Image)
        Me.pictBoxVarEditorDisplaySelectedGrob.Location = New System.Drawing.Point(448, 8)
        Me.pictBoxVarEditorDisplaySelectedGrob.Name = "pictBoxVarEditorDisplaySelectedGrob"
        Me.pictBoxVarEditorDisplaySelectedGrob.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxVarEditorDisplaySelectedGrob.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxVarEditorDisplaySelectedGrob.TabIndex = 32
        Me.pictBoxVarEditorDisplaySelectedGrob.TabStop = False
        '
        'pictBoxVarEditorInsertGrob
        '
        Me.pictBoxVarEditorInsertGrob.Image = CType(resources.GetObject("pictBoxVarEditorInsertGrob.Image"), System.Drawing.Image)
        Me.pictBoxVarEditorInsertGrob.Location = New System.Drawing.Point(424, 8)
        Me.pictBoxVarEditorInsertGrob.Name = "pictBoxVarEditorInsertGrob"
        Me.pictBoxVarEditorInsertGrob.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxVarEditorInsertGrob.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxVarEditorInsertGrob.TabIndex = 31
        Me.pictBoxVarEditorInsertGrob.TabStop = False
        '
        'pictBoxInsertFile
        '
        Me.pictBoxInsertFile.Image = CType(resources.GetObject("pictBoxInsertFile.Image"), System.Drawing.Image)
        Me.pictBoxInsertFile.Location = New System.Drawing.Point(280, 8)
        Me.pictBoxInsertFile.Name = "pictBoxInsertFile"
        Me.pictBoxInsertFile.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxInsertFile.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxInsertFile.TabIndex = 30
        Me.pictBoxInsertFile.TabStop = False
        '
        'pictBoxFind
        '
        Me.pictBoxFind.Image = CType(resources.GetObject("pictBoxFind.Image"), System.Drawing.Image)
        Me.pictBoxFind.Location = New System.Drawing.Point(184, 8)
        Me.pictBoxFind.Name = "pictBoxFind"
        Me.pictBoxFind.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxFind.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxFind.TabIndex = 29
        Me.pictBoxFind.TabStop = False
        '
        'pictBoxNewVar
        '
        Me.pictBoxNewVar.Image = CType(resources.GetObject("pictBoxNewVar.Image"), System.Drawing.Image)
        Me.pictBoxNewVar.Location = New System.Drawing.Point(160, 8)
        Me.pictBoxNewVar.Name = "pictBoxNewVar"
        Me.pictBoxNewVar.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxNewVar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxNewVar.TabIndex = 11
        Me.pictBoxNewVar.TabStop = False
        '
        'pictBoxOpenVar
        '
        Me.pictBoxOpenVar.Image = CType(resources.GetObject("pictBoxOpenVar.Image"), System.Drawing.Image)
        Me.pictBoxOpenVar.Location = New System.Drawing.Point(88, 8)
        Me.pictBoxOpenVar.Name = "pictBoxOpenVar"
        Me.pictBoxOpenVar.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxOpenVar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxOpenVar.TabIndex = 10
        Me.pictBoxOpenVar.TabStop = False
        '
        'pictBoxSaveVar
        '
        Me.pictBoxSaveVar.Image = CType(resources.GetObject("pictBoxSaveVar.Image"), System.Drawing.Image)
        Me.pictBoxSaveVar.Location = New System.Drawing.Point(16, 8)
        Me.pictBoxSaveVar.Name = "pictBoxSaveVar"
        Me.pictBoxSaveVar.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxSaveVar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxSaveVar.TabIndex = 9
        Me.pictBoxSaveVar.TabStop = False
        Me.pictBoxSaveVar.Tag = ""
        '
        'pictBoxVarEditorPaste
        '
        Me.pictBoxVarEditorPaste.Image = CType(resources.GetObject("pictBoxVarEditorPaste.Image"), System.Drawing.Image)
        Me.pictBoxVarEditorPaste.Location = New System.Drawing.Point(256, 8)
        Me.pictBoxVarEditorPaste.Name = "pictBoxVarEditorPaste"
        Me.pictBoxVarEditorPaste.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxVarEditorPaste.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxVarEditorPaste.TabIndex = 8
        Me.pictBoxVarEditorPaste.TabStop = False
        '
        'pictBoxVarEditorCopy
        '
        Me.pictBoxVarEditorCopy.Image = CType(resources.GetObject("pictBoxVarEditorCopy.Image"), System.Drawing.Image)
        Me.pictBoxVarEditorCopy.Location = New System.Drawing.Point(232, 8)
        Me.pictBoxVarEditorCopy.Name = "pictBoxVarEditorCopy"
        Me.pictBoxVarEditorCopy.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxVarEditorCopy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxVarEditorCopy.TabIndex = 7
        Me.pictBoxVarEditorCopy.TabStop = False
        '
        'pictBoxVarEditorCut
        '
        Me.pictBoxVarEditorCut.Image = CType(resources.GetObject("pictBoxVarEditorCut.Image"), System.Drawing.Image)
        Me.pictBoxVarEditorCut.Location = New System.Drawing.Point(208, 8)
        Me.pictBoxVarEditorCut.Name = "pictBoxVarEditorCut"
        Me.pictBoxVarEditorCut.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxVarEditorCut.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxVarEditorCut.TabIndex = 6
        Me.pictBoxVarEditorCut.TabStop = False
        '
        'pictBoxSaveAllVars
        '
        Me.pictBoxSaveAllVars.Image = CType(resources.GetObject("pictBoxSaveAllVars.Image"), System.Drawing.Image)
        Me.pictBoxSaveAllVars.Location = New System.Drawing.Point(64, 8)
        Me.pictBoxSaveAllVars.Name = "pictBoxSaveAllVars"
        Me.pictBoxSaveAllVars.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxSaveAllVars.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxSaveAllVars.TabIndex = 26
        Me.pictBoxSaveAllVars.TabStop = False
        Me.pictBoxSaveAllVars.Tag = ""
        '
        'pictBoxVarEditorSelPoint
        '
        Me.pictBoxVarEditorSelPoint.Image = CType(resources.GetObject("pictBoxVarEditorSelPoint.Image"), System.Drawing.Image)
        Me.pictBoxVarEditorSelPoint.Location = New System.Drawing.Point(352, 8)
        Me.pictBoxVarEditorSelPoint.Name = "pictBoxVarEditorSelPoint"
        Me.pictBoxVarEditorSelPoint.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxVarEditorSelPoint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxVarEditorSelPoint.TabIndex = 26
        Me.pictBoxVarEditorSelPoint.TabStop = False
        '
        'pictBoxVarEditorDrawLineBox
        '
        Me.pictBoxVarEditorDrawLineBox.Image = CType(resources.GetObject("pictBoxVarEditorDrawLineBox.Image"), System.Drawing.Image)
        Me.pictBoxVarEditorDrawLineBox.Location = New System.Drawing.Point(376, 8)
        Me.pictBoxVarEditorDrawLineBox.Name = "pictBoxVarEditorDrawLineBox"
        Me.pictBoxVarEditorDrawLineBox.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxVarEditorDrawLineBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxVarEditorDrawLineBox.TabIndex = 27
        Me.pictBoxVarEditorDrawLineBox.TabStop = False
        '
        'pictBoxVarEditorPaintBlankBox
        '
        Me.pictBoxVarEditorPaintBlankBox.Image = CType(resources.GetObject("pictBoxVarEditorPaintBlankBox.Image"), System.Drawing.Image)
        Me.pictBoxVarEditorPaintBlankBox.Location = New System.Drawing.Point(400, 8)
        Me.pictBoxVarEditorPaintBlankBox.Name = "pictBoxVarEditorPaintBlankBox"
        Me.pictBoxVarEditorPaintBlankBox.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxVarEditorPaintBlankBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxVarEditorPaintBlankBox.TabIndex = 28
        Me.pictBoxVarEditorPaintBlankBox.TabStop = False
        '
        'pictBoxVarEditorUndo
        '
        Me.pictBoxVarEditorUndo.Image = CType(resources.GetObject("pictBoxVarEditorUndo.Image"), System.Drawing.Image)
        Me.pictBoxVarEditorUndo.Location = New System.Drawing.Point(304, 8)
        Me.pictBoxVarEditorUndo.Name = "pictBoxVarEditorUndo"
        Me.pictBoxVarEditorUndo.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxVarEditorUndo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxVarEditorUndo.TabIndex = 26
        Me.pictBoxVarEditorUndo.TabStop = False
        '
        'pictBoxVarEditorRedo
        '
        Me.pictBoxVarEditorRedo.Image = CType(resources.GetObject("pictBoxVarEditorRedo.Image"), System.Drawing.Image)
        Me.pictBoxVarEditorRedo.Location = New System.Drawing.Point(328, 8)
        Me.pictBoxVarEditorRedo.Name = "pictBoxVarEditorRedo"
        Me.pictBoxVarEditorRedo.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxVarEditorRedo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictBoxVarEditorRedo.TabIndex = 27
        Me.pictBoxVarEditorRedo.TabStop = False
        '
        'pictBoxShowSCBar
        '
        Me.pictBoxShowSCBar.Enabled = False
        Me.pictBoxShowSCBar.Image = CType(resources.GetObject("pictBoxShowSCBar.Image"), System.Drawing.Image)
        Me.pictBoxShowSCBar.Location = New System.Drawing.Point(696, 24)
        Me.pictBoxShowSCBar.Name = "pictBoxShowSCBar"
        Me.pictBoxShowSCBar.Size = New System.Drawing.Size(32, 8)
        Me.pictBoxShowSCBar.TabIndex = 39
        Me.pictBoxShowSCBar.TabStop = False
        Me.pictBoxShowSCBar.Visible = False
        '
        'tabVarEditor
        '
        Me.tabVarEditor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabVarEditor.Location = New System.Drawing.Point(8, 128)
        Me.tabVarEditor.Multiline = True
        Me.tabVarEditor.Name = "tabVarEditor"
        Me.tabVarEditor.SelectedIndex = 0
        Me.tabVarEditor.ShowToolTips = True
        Me.tabVarEditor.Size = New System.Drawing.Size(736, 372)
        Me.tabVarEditor.TabIndex = 27
        Me.tabVarEditor.TabStop = False
        '
        'groupBoxSpecialCharacters
        '
        Me.groupBoxSpecialCharacters.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxHideSCBar)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC247)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC216)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC215)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC187)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC181)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC176)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC171)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC159)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC157)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC156)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC155)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC154)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC153)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC152)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC151)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC150)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC149)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC148)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC147)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC146)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC145)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC144)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC143)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC142)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC141)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC140)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC139)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC138)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC137)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC136)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC135)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC134)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC133)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC132)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC131)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC130)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC129)
        Me.groupBoxSpecialCharacters.Controls.Add(Me.pictBoxSC128)
        Me.groupBoxSpecialCharacters.Location = New System.Drawing.Point(8, 56)
        Me.groupBoxSpecialCharacters.Name = "groupBoxSpecialCharacters"
        Me.groupBoxSpecialCharacters.Size = New System.Drawing.Size(736, 64)
        Me.groupBoxSpecialCharacters.TabIndex = 26
        Me.groupBoxSpecialCharacters.TabStop = False
        Me.groupBoxSpecialCharacters.Text = "Special Characters"
        '
        'pictBoxHideSCBar
        '
        Me.pictBoxHideSCBar.Image = CType(resources.GetObject("pictBoxHideSCBar.Image"), System.Drawing.Image)
        Me.pictBoxHideSCBar.Location = New System.Drawing.Point(712, 40)
        Me.pictBoxHideSCBar.Name = "pictBoxHideSCBar"
        Me.pictBoxHideSCBar.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxHideSCBar.TabIndex = 38
        Me.pictBoxHideSCBar.TabStop = False
        '
        'pictBoxSC247
        '
        Me.pictBoxSC247.Image = CType(resources.GetObject("pictBoxSC247.Image"), System.Drawing.Image)
        Me.pictBoxSC247.Location = New System.Drawing.Point(456, 40)
        Me.pictBoxSC247.Name = "pictBoxSC247"
        Me.pictBoxSC247.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC247.TabIndex = 37
        Me.pictBoxSC247.TabStop = False
        '
        'pictBoxSC216
        '
        Me.pictBoxSC216.Image = CType(resources.GetObject("pictBoxSC216.Image"), System.Drawing.Image)
        Me.pictBoxSC216.Location = New System.Drawing.Point(424, 40)
        Me.pictBoxSC216.Name = "pictBoxSC216"
        Me.pictBoxSC216.Size = New System.Drawing.Size(24, 16)
        Me.pictBoxSC216.TabIndex = 36
        Me.pictBoxSC216.TabStop = False
        '
        'pictBoxSC215
        '
        Me.pictBoxSC215.Image = CType(resources.GetObject("pictBoxSC215.Image"), System.Drawing.Image)
        Me.pictBoxSC215.Location = New System.Drawing.Point(392, 40)
        Me.pictBoxSC215.Name = "pictBoxSC215"
        Me.pictBoxSC215.Size = New System.Drawing.Size(24, 16)
        Me.pictBoxSC215.TabIndex = 35
        Me.pictBoxSC215.TabStop = False
        '
        'pictBoxSC187
        '
        Me.pictBoxSC187.Image = CType(resources.GetObject("pictBoxSC187.Image"), System.Drawing.Image)
        Me.pictBoxSC187.Location = New System.Drawing.Point(360, 40)
        Me.pictBoxSC187.Name = "pictBoxSC187"
        Me.pictBoxSC187.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC187.TabIndex = 34
        Me.pictBoxSC187.TabStop = False
        '
        'pictBoxSC181
        '
        Me.pictBoxSC181.Image = CType(resources.GetObject("pictBoxSC181.Image"), System.Drawing.Image)
        Me.pictBoxSC181.Location = New System.Drawing.Point(328, 40)
        Me.pictBoxSC181.Name = "pictBoxSC181"
        Me.pictBoxSC181.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC181.TabIndex = 33
        Me.pictBoxSC181.TabStop = False
        '
        'pictBoxSC176
        '
        Me.pictBoxSC176.Image = CType(resources.GetObject("pictBoxSC176.Image"), System.Drawing.Image)
        Me.pictBoxSC176.Location = New System.Drawing.Point(296, 40)
        Me.pictBoxSC176.Name = "pictBoxSC176"
        Me.pictBoxSC176.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC176.TabIndex = 32
        Me.pictBoxSC176.TabStop = False
        '
        'pictBoxSC171
        '
        Me.pictBoxSC171.Image = CType(resources.GetObject("pictBoxSC171.Image"), System.Drawing.Image)
        Me.pictBoxSC171.Location = New System.Drawing.Point(264, 40)
        Me.pictBoxSC171.Name = "pictBoxSC171"
        Me.pictBoxSC171.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC171.TabIndex = 31
        Me.pictBoxSC171.TabStop = False
        '
        'pictBoxSC159
        '
        Me.pictBoxSC159.Image = CType(resources.GetObject("pictBoxSC159.Image"), System.Drawing.Image)
        Me.pictBoxSC159.Location = New System.Drawing.Point(232, 40)
        Me.pictBoxSC159.Name = "pictBoxSC159"
        Me.pictBoxSC159.Size = New System.Drawing.Size(24, 16)
        Me.pictBoxSC159.TabIndex = 30
        Me.pictBoxSC159.TabStop = False
        '
        'pictBoxSC157
        '
        Me.pictBoxSC157.Image = CType(resources.GetObject("pictBoxSC157.Image"), System.Drawing.Image)
        Me.pictBoxSC157.Location = New System.Drawing.Point(200, 40)
        Me.pictBoxSC157.Name = "pictBoxSC157"
        Me.pictBoxSC157.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC157.TabIndex = 29
        Me.pictBoxSC157.TabStop = False
        '
        'pictBoxSC156
        '
        Me.pictBoxSC156.Image = CType(resources.GetObject("pictBoxSC156.Image"), System.Drawing.Image)
        Me.pictBoxSC156.Location = New System.Drawing.Point(168, 40)
        Me.pictBoxSC156.Name = "pictBoxSC156"
        Me.pictBoxSC156.Size = New System.Drawing.Size(24, 16)
        Me.pictBoxSC156.TabIndex = 28
        Me.pictBoxSC156.TabStop = False
        '
        'pictBoxSC155
        '
        Me.pictBoxSC155.Image = CType(resources.GetObject("pictBoxSC155.Image"), System.Drawing.Image)
        Me.pictBoxSC155.Location = New System.Drawing.Point(136, 40)
        Me.pictBoxSC155.Name = "pictBoxSC155"
        Me.pictBoxSC155.Size = New System.Drawing.Size(24, 16)
        Me.pictBoxSC155.TabIndex = 27
        Me.pictBoxSC155.TabStop = False
        '
        'pictBoxSC154
        '
        Me.pictBoxSC154.Image = CType(resources.GetObject("pictBoxSC154.Image"), System.Drawing.Image)
        Me.pictBoxSC154.Location = New System.Drawing.Point(104, 40)
        Me.pictBoxSC154.Name = "pictBoxSC154"
        Me.pictBoxSC154.Size = New System.Drawing.Size(24, 16)
        Me.pictBoxSC154.TabIndex = 26
        Me.pictBoxSC154.TabStop = False
        '
        'pictBoxSC153
        '
        Me.pictBoxSC153.Image = CType(resources.GetObject("pictBoxSC153.Image"), System.Drawing.Image)
        Me.pictBoxSC153.Location = New System.Drawing.Point(72, 40)
        Me.pictBoxSC153.Name = "pictBoxSC153"
        Me.pictBoxSC153.Size = New System.Drawing.Size(24, 16)
        Me.pictBoxSC153.TabIndex = 25
        Me.pictBoxSC153.TabStop = False
        '
        'pictBoxSC152
        '
        Me.pictBoxSC152.Image = CType(resources.GetObject("pictBoxSC152.Image"), System.Drawing.Image)
        Me.pictBoxSC152.Location = New System.Drawing.Point(40, 40)
        Me.pictBoxSC152.Name = "pictBoxSC152"
        Me.pictBoxSC152.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC152.TabIndex = 24
        Me.pictBoxSC152.TabStop = False
        '
        'pictBoxSC151
        '
        Me.pictBoxSC151.Image = CType(resources.GetObject("pictBoxSC151.Image"), System.Drawing.Image)
        Me.pictBoxSC151.Location = New System.Drawing.Point(8, 40)
        Me.pictBoxSC151.Name = "pictBoxSC151"
        Me.pictBoxSC151.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC151.TabIndex = 23
        Me.pictBoxSC151.TabStop = False
        '
        'pictBoxSC150
        '
        Me.pictBoxSC150.Image = CType(resources.GetObject("pictBoxSC150.Image"), System.Drawing.Image)
        Me.pictBoxSC150.Location = New System.Drawing.Point(712, 16)
        Me.pictBoxSC150.Name = "pictBoxSC150"
        Me.pictBoxSC150.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC150.TabIndex = 22
        Me.pictBoxSC150.TabStop = False
        '
        'pictBoxSC149
        '
        Me.pictBoxSC149.Image = CType(resources.GetObject("pictBoxSC149.Image"), System.Drawing.Image)
        Me.pictBoxSC149.Location = New System.Drawing.Point(680, 16)
        Me.pictBoxSC149.Name = "pictBoxSC149"
        Me.pictBoxSC149.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC149.TabIndex = 21
        Me.pictBoxSC149.TabStop = False
        '
        'pictBoxSC148
        '
        Me.pictBoxSC148.Image = CType(resources.GetObject("pictBoxSC148.Image"), System.Drawing.Image)
        Me.pictBoxSC148.Location = New System.Drawing.Point(648, 16)
        Me.pictBoxSC148.Name = "pictBoxSC148"
        Me.pictBoxSC148.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC148.TabIndex = 20
        Me.pictBoxSC148.TabStop = False
        '
        'pictBoxSC147
        '
        Me.pictBoxSC147.Image = CType(resources.GetObject("pictBoxSC147.Image"), System.Drawing.Image)
        Me.pictBoxSC147.Location = New System.Drawing.Point(616, 16)
        Me.pictBoxSC147.Name = "pictBoxSC147"
        Me.pictBoxSC147.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC147.TabIndex = 19
        Me.pictBoxSC147.TabStop = False
        '
        'pictBoxSC146
        '
        Me.pictBoxSC146.Image = CType(resources.GetObject("pictBoxSC146.Image"), System.Drawing.Image)
        Me.pictBoxSC146.Location = New System.Drawing.Point(584, 16)
        Me.pictBoxSC146.Name = "pictBoxSC146"
        Me.pictBoxSC146.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC146.TabIndex = 18
        Me.pictBoxSC146.TabStop = False
        '
        'pictBoxSC145
        '
        Me.pictBoxSC145.Image = CType(resources.GetObject("pictBoxSC145.Image"), System.Drawing.Image)
        Me.pictBoxSC145.Location = New System.Drawing.Point(552, 16)
        Me.pictBoxSC145.Name = "pictBoxSC145"
        Me.pictBoxSC145.Size = New System.Drawing.Size(24, 16)
        Me.pictBoxSC145.TabIndex = 17
        Me.pictBoxSC145.TabStop = False
        '
        'pictBoxSC144
        '
        Me.pictBoxSC144.Image = CType(resources.GetObject("pictBoxSC144.Image"), System.Drawing.Image)
        Me.pictBoxSC144.Location = New System.Drawing.Point(520, 16)
        Me.pictBoxSC144.Name = "pictBoxSC144"
        Me.pictBoxSC144.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC144.TabIndex = 16
        Me.pictBoxSC144.TabStop = False
        '
        'pictBoxSC143
        '
        Me.pictBoxSC143.Image = CType(resources.GetObject("pictBoxSC143.Image"), System.Drawing.Image)
        Me.pictBoxSC143.Location = New System.Drawing.Point(488, 16)
        Me.pictBoxSC143.Name = "pictBoxSC143"
        Me.pictBoxSC143.Size = New System.Drawing.Size(24, 16)
        Me.pictBoxSC143.TabIndex = 15
        Me.pictBoxSC143.TabStop = False
        '
        'pictBoxSC142
        '
        Me.pictBoxSC142.Image = CType(resources.GetObject("pictBoxSC142.Image"), System.Drawing.Image)
        Me.pictBoxSC142.Location = New System.Drawing.Point(456, 16)
        Me.pictBoxSC142.Name = "pictBoxSC142"
        Me.pictBoxSC142.Size = New System.Drawing.Size(24, 16)
        Me.pictBoxSC142.TabIndex = 14
        Me.pictBoxSC142.TabStop = False
        '
        'pictBoxSC141
        '
        Me.pictBoxSC141.Image = CType(resources.GetObject("pictBoxSC141.Image"), System.Drawing.Image)
        Me.pictBoxSC141.Location = New System.Drawing.Point(424, 16)
        Me.pictBoxSC141.Name = "pictBoxSC141"
        Me.pictBoxSC141.Size = New System.Drawing.Size(24, 16)
        Me.pictBoxSC141.TabIndex = 13
        Me.pictBoxSC141.TabStop = False
        '
        'pictBoxSC140
        '
        Me.pictBoxSC140.Image = CType(resources.GetObject("pictBoxSC140.Image"), System.Drawing.Image)
        Me.pictBoxSC140.Location = New System.Drawing.Point(392, 16)
        Me.pictBoxSC140.Name = "pictBoxSC140"
        Me.pictBoxSC140.Size = New System.Drawing.Size(24, 16)
        Me.pictBoxSC140.TabIndex = 12
        Me.pictBoxSC140.TabStop = False
        '
        'pictBoxSC139
        '
        Me.pictBoxSC139.Image = CType(resources.GetObject("pictBoxSC139.Image"), System.Drawing.Image)
        Me.pictBoxSC139.Location = New System.Drawing.Point(360, 16)
        Me.pictBoxSC139.Name = "pictBoxSC139"
        Me.pictBoxSC139.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC139.TabIndex = 11
        Me.pictBoxSC139.TabStop = False
        '
        'pictBoxSC138
        '
        Me.pictBoxSC138.Image = CType(resources.GetObject("pictBoxSC138.Image"), System.Drawing.Image)
        Me.pictBoxSC138.Location = New System.Drawing.Point(328, 16)
        Me.pictBoxSC138.Name = "pictBoxSC138"
        Me.pictBoxSC138.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC138.TabIndex = 10
        Me.pictBoxSC138.TabStop = False
        '
        'pictBoxSC137
        '
        Me.pictBoxSC137.Image = CType(resources.GetObject("pictBoxSC137.Image"), System.Drawing.Image)
        Me.pictBoxSC137.Location = New System.Drawing.Point(296, 16)
        Me.pictBoxSC137.Name = "pictBoxSC137"
        Me.pictBoxSC137.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC137.TabIndex = 9
        Me.pictBoxSC137.TabStop = False
        '
        'pictBoxSC136
        '
        Me.pictBoxSC136.Image = CType(resources.GetObject("pictBoxSC136.Image"), System.Drawing.Image)
        Me.pictBoxSC136.Location = New System.Drawing.Point(264, 16)
        Me.pictBoxSC136.Name = "pictBoxSC136"
        Me.pictBoxSC136.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC136.TabIndex = 8
        Me.pictBoxSC136.TabStop = False
        '
        'pictBoxSC135
        '
        Me.pictBoxSC135.Image = CType(resources.GetObject("pictBoxSC135.Image"), System.Drawing.Image)
        Me.pictBoxSC135.Location = New System.Drawing.Point(232, 16)
        Me.pictBoxSC135.Name = "pictBoxSC135"
        Me.pictBoxSC135.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC135.TabIndex = 7
        Me.pictBoxSC135.TabStop = False
        '
        'pictBoxSC134
        '
        Me.pictBoxSC134.Image = CType(resources.GetObject("pictBoxSC134.Image"), System.Drawing.Image)
        Me.pictBoxSC134.Location = New System.Drawing.Point(200, 16)
        Me.pictBoxSC134.Name = "pictBoxSC134"
        Me.pictBoxSC134.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC134.TabIndex = 6
        Me.pictBoxSC134.TabStop = False
        '
        'pictBoxSC133
        '
        Me.pictBoxSC133.Image = CType(resources.GetObject("pictBoxSC133.Image"), System.Drawing.Image)
        Me.pictBoxSC133.Location = New System.Drawing.Point(168, 16)
        Me.pictBoxSC133.Name = "pictBoxSC133"
        Me.pictBoxSC133.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC133.TabIndex = 5
        Me.pictBoxSC133.TabStop = False
        '
        'pictBoxSC132
        '
        Me.pictBoxSC132.Image = CType(resources.GetObject("pictBoxSC132.Image"), System.Drawing.Image)
        Me.pictBoxSC132.Location = New System.Drawing.Point(136, 16)
        Me.pictBoxSC132.Name = "pictBoxSC132"
        Me.pictBoxSC132.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC132.TabIndex = 4
        Me.pictBoxSC132.TabStop = False
        '
        'pictBoxSC131
        '
        Me.pictBoxSC131.Image = CType(resources.GetObject("pictBoxSC131.Image"), System.Drawing.Image)
        Me.pictBoxSC131.Location = New System.Drawing.Point(104, 16)
        Me.pictBoxSC131.Name = "pictBoxSC131"
        Me.pictBoxSC131.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC131.TabIndex = 3
        Me.pictBoxSC131.TabStop = False
        '
        'pictBoxSC130
        '
        Me.pictBoxSC130.Image = CType(resources.GetObject("pictBoxSC130.Image"), System.Drawing.Image)
        Me.pictBoxSC130.Location = New System.Drawing.Point(72, 16)
        Me.pictBoxSC130.Name = "pictBoxSC130"
        Me.pictBoxSC130.Size = New System.Drawing.Size(24, 16)
        Me.pictBoxSC130.TabIndex = 2
        Me.pictBoxSC130.TabStop = False
        '
        'pictBoxSC129
        '
        Me.pictBoxSC129.Image = CType(resources.GetObject("pictBoxSC129.Image"), System.Drawing.Image)
        Me.pictBoxSC129.Location = New System.Drawing.Point(40, 16)
        Me.pictBoxSC129.Name = "pictBoxSC129"
        Me.pictBoxSC129.Size = New System.Drawing.Size(24, 16)
        Me.pictBoxSC129.TabIndex = 1
        Me.pictBoxSC129.TabStop = False
        '
        'pictBoxSC128
        '
        Me.pictBoxSC128.Image = CType(resources.GetObject("pictBoxSC128.Image"), System.Drawing.Image)
        Me.pictBoxSC128.Location = New System.Drawing.Point(8, 16)
        Me.pictBoxSC128.Name = "pictBoxSC128"
        Me.pictBoxSC128.Size = New System.Drawing.Size(16, 16)
        Me.pictBoxSC128.TabIndex = 0
        Me.pictBoxSC128.TabStop = False
        '
        'imgLstTabVarEditor
        '
        Me.imgLstTabVarEditor.ImageSize = New System.Drawing.Size(16, 15)
        Me.imgLstTabVarEditor.ImageStream = CType(resources.GetObject("imgLstTabVarEditor.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstTabVarEditor.TransparentColor = System.Drawing.Color.Transparent
        '
        'pictBoxProjectView
        '
        Me.pictBoxProjectView.Image = CType(resources.GetObject("pictBoxProjectView.Image"), System.Drawing.Image)
        Me.pictBoxProjectView.Location = New System.Drawing.Point(152, 8)
        Me.pictBoxProjectView.Name = "pictBoxProjectView"
        Me.pictBoxProjectView.Size = New System.Drawing.Size(53, 36)
        Me.pictBoxProjectView.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBoxProjectView.TabIndex = 26
        Me.pictBoxProjectView.TabStop = False
        '
        'panelView
        '
        Me.panelView.Controls.Add(Me.listViewHP4XDEV2)
        Me.panelView.Controls.Add(Me.splitterHP4XDEV2)
        Me.panelView.Controls.Add(Me.treeViewHP4XDEV2)
        Me.panelView.Controls.Add(Me.lblListView)
        Me.panelView.Location = New System.Drawing.Point(8, 48)
        Me.panelView.Name = "panelView"
        Me.panelView.Size = New System.Drawing.Size(736, 168)
        Me.panelView.TabIndex = 27
        '
        'listViewHP4XDEV2
        '
        Me.listViewHP4XDEV2.AllowDrop = True
        Me.listViewHP4XDEV2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.listViewHP4XDEV2.HideSelection = False
        Me.listViewHP4XDEV2.LargeImageList = Me.imgLstView0
        Me.listViewHP4XDEV2.Location = New System.Drawing.Point(306, 0)
        Me.listViewHP4XDEV2.Name = "listViewHP4XDEV2"
        Me.listViewHP4XDEV2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.listViewHP4XDEV2.Size = New System.Drawing.Size(430, 168)
        Me.listViewHP4XDEV2.SmallImageList = Me.imgLstView
        Me.listViewHP4XDEV2.TabIndex = 2
        Me.listViewHP4XDEV2.View = System.Windows.Forms.View.List
        '
        'imgLstView0
        '
        Me.imgLstView0.ImageSize = New System.Drawing.Size(53, 36)
        Me.imgLstView0.ImageStream = CType(resources.GetObject("imgLstView0.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstView0.TransparentColor = System.Drawing.Color.Transparent
        '
        'imgLstView
        '
        Me.imgLstView.ImageSize = New System.Drawing.Size(21, 18)
        Me.imgLstView.ImageStream = CType(resources.GetObject("imgLstView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstView.TransparentColor = System.Drawing.Color.Transparent
        '
        'splitterHP4XDEV2
        '
        Me.splitterHP4XDEV2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splitterHP4XDEV2.Location = New System.Drawing.Point(304, 0)
        Me.splitterHP4XDEV2.MinExtra = 200
        Me.splitterHP4XDEV2.MinSize = 200
        Me.splitterHP4XDEV2.Name = "splitterHP4XDEV2"
        Me.splitterHP4XDEV2.Size = New System.Drawing.Size(2, 168)
        Me.splitterHP4XDEV2.TabIndex = 3
        Me.splitterHP4XDEV2.TabStop = False
        '
        'treeViewHP4XDEV2
        '
        Me.treeViewHP4XDEV2.BackColor = System.Drawing.Color.White
        Me.treeViewHP4XDEV2.Dock = System.Windows.Forms.DockStyle.Left
        Me.treeViewHP4XDEV2.ForeColor = System.Drawing.Color.Black
        Me.treeViewHP4XDEV2.HideSelection = False
        Me.treeViewHP4XDEV2.ImageIndex = 1
        Me.treeViewHP4XDEV2.ImageList = Me.imgLstView
        Me.treeViewHP4XDEV2.Location = New System.Drawing.Point(0, 0)
        Me.treeViewHP4XDEV2.Name = "treeViewHP4XDEV2"
        Me.treeViewHP4XDEV2.SelectedImageIndex = 2
        Me.treeViewHP4XDEV2.Size = New System.Drawing.Size(304, 168)
        Me.treeViewHP4XDEV2.TabIndex = 0
        '
        'lblListView
        '
        Me.lblListView.Location = New System.Drawing.Point(368, 48)
        Me.lblListView.Name = "lblListView"
        Me.lblListView.Size = New System.Drawing.Size(312, 24)
        Me.lblListView.TabIndex = 33
        '
        'pictBoxDownloadProjView
        '
        Me.pictBoxDownloadProjView.Image = CType(resources.GetObject("pictBoxDownloadProjView.Image"), System.Drawing.Image)
        Me.pictBoxDownloadProjView.Location = New System.Drawing.Point(216, 8)
        Me.pictBoxDownloadProjView.Name = "pictBoxDownloadProjView"
        Me.pictBoxDownloadProjView.Size = New System.Drawing.Size(56, 40)
        Me.pictBoxDownloadProjView.TabIndex = 28
        Me.pictBoxDownloadProjView.TabStop = False
        '
        'pictBoxDownloadFileView
        '
        Me.pictBoxDownloadFileView.Image = CType(resources.GetObject("pictBoxDownloadFileView.Image"), System.Drawing.Image)
        Me.pictBoxDownloadFileView.Location = New System.Drawing.Point(280, 8)
        Me.pictBoxDownloadFileView.Name = "pictBoxDownloadFileView"
        Me.pictBoxDownloadFileView.Size = New System.Drawing.Size(53, 36)
        Me.pictBoxDownloadFileView.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBoxDownloadFileView.TabIndex = 29
        Me.pictBoxDownloadFileView.TabStop = False
        '
        'pictBoxFromToCalcView
        '
        Me.pictBoxFromToCalcView.Image = CType(resources.GetObject("pictBoxFromToCalcView.Image"), System.Drawing.Image)
        Me.pictBoxFromToCalcView.Location = New System.Drawing.Point(344, 8)
        Me.pictBoxFromToCalcView.Name = "pictBoxFromToCalcView"
        Me.pictBoxFromToCalcView.Size = New System.Drawing.Size(53, 36)
        Me.pictBoxFromToCalcView.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBoxFromToCalcView.TabIndex = 30
        Me.pictBoxFromToCalcView.TabStop = False
        '
        'pictBoxViewVarEditor
        '
        Me.pictBoxViewVarEditor.Image = CType(resources.GetObject("pictBoxViewVarEditor.Image"), System.Drawing.Image)
        Me.pictBoxViewVarEditor.Location = New System.Drawing.Point(8, 8)
        Me.pictBoxViewVarEditor.Name = "pictBoxViewVarEditor"
        Me.pictBoxViewVarEditor.Size = New System.Drawing.Size(53, 36)
        Me.pictBoxViewVarEditor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBoxViewVarEditor.TabIndex = 31
        Me.pictBoxViewVarEditor.TabStop = False
        '
        'pictBoxViewGrobEditor
        '
        Me.pictBoxViewGrobEditor.Image = CType(resources.GetObject("pictBoxViewGrobEditor.Image"), System.Drawing.Image)
        Me.pictBoxViewGrobEditor.Location = New System.Drawing.Point(72, 8)
        Me.pictBoxViewGrobEditor.Name = "pictBoxViewGrobEditor"
        Me.pictBoxViewGrobEditor.Size = New System.Drawing.Size(53, 36)
        Me.pictBoxViewGrobEditor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictBoxViewGrobEditor.TabIndex = 32
        Me.pictBoxViewGrobEditor.TabStop = False
        '
        'panelProject
        '
        Me.panelProject.Controls.Add(Me.panelRecentProjects)
        Me.panelProject.Controls.Add(Me.groupBoxProject)
        Me.panelProject.Controls.Add(Me.lblProjectName)
        Me.panelProject.Controls.Add(Me.treeViewProject)
        Me.panelProject.Location = New System.Drawing.Point(8, 48)
        Me.panelProject.Name = "panelProject"
        Me.panelProject.Size = New System.Drawing.Size(736, 168)
        Me.panelProject.TabIndex = 33
        '
        'panelRecentProjects
        '
        Me.panelRecentProjects.AutoScroll = True
        Me.panelRecentProjects.BackColor = System.Drawing.Color.White
        Me.panelRecentProjects.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRecentProjects.Location = New System.Drawing.Point(544, 0)
        Me.panelRecentProjects.Name = "panelRecentProjects"
        Me.panelRecentProjects.Size = New System.Drawing.Size(192, 168)
        Me.panelRecentProjects.TabIndex = 3
        '
        'groupBoxProject
        '
        Me.groupBoxProject.Controls.Add(Me.pictBoxSetSendVarOption)
        Me.groupBoxProject.Controls.Add(Me.pictBoxSaveProject)
        Me.groupBoxProject.Controls.Add(Me.pictBoxPrjGrobsPort)
        Me.groupBoxProject.Controls.Add(Me.pictBoxCloseAllPrjVars)
        Me.groupBoxProject.Controls.Add(Me.pictBoxOpenAllVar)
        Me.groupBoxProject.Controls.Add(Me.pictBoxRemoveVar)
        Me.groupBoxProject.Controls.Add(Me.pictBoxAddVar)
        Me.groupBoxProject.Controls.Add(Me.lblPrjLastSent)
        Me.groupBoxProject.Location = New System.Drawing.Point(8, 48)
        Me.groupBoxProject.Name = "groupBoxProject"
        Me.groupBoxProject.Size = New System.Drawing.Size(280, 112)
        Me.groupBoxProject.TabIndex = 2
        Me.groupBoxProject.TabStop = False
        '
        'pictBoxSetSendVarOption
        '
        Me.pictBoxSetSendVarOption.Image = CType(resources.GetObject("pictBoxSetSendVarOption.Image"), System.Drawing.Image)
        Me.pictBoxSetSendVarOption.Location = New System.Drawing.Point(200, 80)
        Me.pictBoxSetSendVarOption.Name = "pictBoxSetSendVarOption"
        Me.pictBoxSetSendVarOption.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxSetSendVarOption.TabIndex = 7
        Me.pictBoxSetSendVarOption.TabStop = False
        '
        'pictBoxSaveProject
        '
        Me.pictBoxSaveProject.Image = CType(resources.GetObject("pictBoxSaveProject.Image"), System.Drawing.Image)
        Me.pictBoxSaveProject.Location = New System.Drawing.Point(168, 80)
        Me.pictBoxSaveProject.Name = "pictBoxSaveProject"
        Me.pictBoxSaveProject.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxSaveProject.TabIndex = 6
        Me.pictBoxSaveProject.TabStop = False
        '
        'pictBoxPrjGrobsPort
        '
        Me.pictBoxPrjGrobsPort.Image = CType(resources.GetObject("pictBoxPrjGrobsPort.Image"), System.Drawing.Image)
        Me.pictBoxPrjGrobsPort.Location = New System.Drawing.Point(144, 80)
        Me.pictBoxPrjGrobsPort.Name = "pictBoxPrjGrobsPort"
        Me.pictBoxPrjGrobsPort.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxPrjGrobsPort.TabIndex = 5
        Me.pictBoxPrjGrobsPort.TabStop = False
        '
        'pictBoxCloseAllPrjVars
        '
        Me.pictBoxCloseAllPrjVars.Image = CType(resources.GetObject("pictBoxCloseAllPrjVars.Image"), System.Drawing.Image)
        Me.pictBoxCloseAllPrjVars.Location = New System.Drawing.Point(112, 80)
        Me.pictBoxCloseAllPrjVars.Name = "pictBoxCloseAllPrjVars"
        Me.pictBoxCloseAllPrjVars.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxCloseAllPrjVars.TabIndex = 4
        Me.pictBoxCloseAllPrjVars.TabStop = False
        '
        'pictBoxOpenAllVar
        '
        Me.pictBoxOpenAllVar.Image = CType(resources.GetObject("pictBoxOpenAllVar.Image"), System.Drawing.Image)
        Me.pictBoxOpenAllVar.Location = New System.Drawing.Point(80, 80)
        Me.pictBoxOpenAllVar.Name = "pictBoxOpenAllVar"
        Me.pictBoxOpenAllVar.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxOpenAllVar.TabIndex = 3
        Me.pictBoxOpenAllVar.TabStop = False
        '
        'pictBoxRemoveVar
        '
        Me.pictBoxRemoveVar.Image = CType(resources.GetObject("pictBoxRemoveVar.Image"), System.Drawing.Image)
        Me.pictBoxRemoveVar.Location = New System.Drawing.Point(48, 80)
        Me.pictBoxRemoveVar.Name = "pictBoxRemoveVar"
        Me.pictBoxRemoveVar.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxRemoveVar.TabIndex = 2
        Me.pictBoxRemoveVar.TabStop = False
        '
        'pictBoxAddVar
        '
        Me.pictBoxAddVar.Image = CType(resources.GetObject("pictBoxAddVar.Image"), System.Drawing.Image)
        Me.pictBoxAddVar.Location = New System.Drawing.Point(16, 80)
        Me.pictBoxAddVar.Name = "pictBoxAddVar"
        Me.pictBoxAddVar.Size = New System.Drawing.Size(24, 24)
        Me.pictBoxAddVar.TabIndex = 1
        Me.pictBoxAddVar.TabStop = False
        '
        'lblPrjLastSent
        '
        Me.lblPrjLastSent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrjLastSent.Location = New System.Drawing.Point(8, 16)
        Me.lblPrjLastSent.Name = "lblPrjLastSent"
        Me.lblPrjLastSent.Size = New System.Drawing.Size(256, 16)
        Me.lblPrjLastSent.TabIndex = 0
        Me.lblPrjLastSent.Text = "Project Last Downloaded:"
        '
        'lblProjectName
        '
        Me.lblProjectName.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectName.Location = New System.Drawing.Point(16, 8)
        Me.lblProjectName.Name = "lblProjectName"
        Me.lblProjectName.Size = New System.Drawing.Size(232, 32)
        Me.lblProjectName.TabIndex = 1
        '
        'treeViewProject
        '
        Me.treeViewProject.HideSelection = False
        Me.treeViewProject.ImageIndex = 1
        Me.treeViewProject.ImageList = Me.imgLstView
        Me.treeViewProject.Location = New System.Drawing.Point(296, 0)
        Me.treeViewProject.Name = "treeViewProject"
        Me.treeViewProject.SelectedImageIndex = 1
        Me.treeViewProject.Size = New System.Drawing.Size(248, 168)
        Me.treeViewProject.TabIndex = 0
        '
        'imgLstSaveProject
        '
        Me.imgLstSaveProject.ImageSize = New System.Drawing.Size(19, 18)
        Me.imgLstSaveProject.ImageStream = CType(resources.GetObject("imgLstSaveProject.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstSaveProject.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblViewType
        '
        Me.lblViewType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblViewType.Location = New System.Drawing.Point(408, 24)
        Me.lblViewType.Name = "lblViewType"
        Me.lblViewType.Size = New System.Drawing.Size(200, 16)
        Me.lblViewType.TabIndex = 34
        Me.lblViewType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'timerhp4xdev2
        '
        Me.timerhp4xdev2.Enabled = True
        Me.timerhp4xdev2.Interval = 7000
        '
        'lblRecentProjects
        '
        Me.lblRecentProjects.Location = New System.Drawing.Point(648, 32)
        Me.lblRecentProjects.Name = "lblRecentProjects"
        Me.lblRecentProjects.Size = New System.Drawing.Size(88, 16)
        Me.lblRecentProjects.TabIndex = 35
        Me.lblRecentProjects.Text = "Recent Projects"
        Me.lblRecentProjects.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'imgLstRecentProjects
        '
        Me.imgLstRecentProjects.ImageSize = New System.Drawing.Size(42, 15)
        Me.imgLstRecentProjects.ImageStream = CType(resources.GetObject("imgLstRecentProjects.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstRecentProjects.TransparentColor = System.Drawing.Color.Transparent
        '
        'pictBoxRegister
        '
        Me.pictBoxRegister.Image = CType(resources.GetObject("pictBoxRegister.Image"), System.Drawing.Image)
        Me.pictBoxRegister.Location = New System.Drawing.Point(640, 8)
        Me.pictBoxRegister.Name = "pictBoxRegister"
        Me.pictBoxRegister.Size = New System.Drawing.Size(96, 16)
        Me.pictBoxRegister.TabIndex = 36
        Me.pictBoxRegister.TabStop = False
        '
        'menuItemVarEditorFont
        '
        Me.menuItemVarEditorFont.Index = 6
        Me.menuItemVarEditorFont.Text = "Change Variable Editor &Font"
        '
        'hp4xdev2Form
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(750, 725)
        Me.Controls.Add(Me.pictBoxRegister)
        Me.Controls.Add(Me.lblRecentProjects)
        Me.Controls.Add(Me.panelProject)
        Me.Controls.Add(Me.lblViewType)
        Me.Controls.Add(Me.pictBoxViewGrobEditor)
        Me.Controls.Add(Me.pictBoxViewVarEditor)
        Me.Controls.Add(Me.pictBoxFromToCalcView)
        Me.Controls.Add(Me.pictBoxDownloadFileView)
        Me.Controls.Add(Me.pictBoxDownloadProjView)
        Me.Controls.Add(Me.pictBoxProjectView)
        Me.Controls.Add(Me.panelView)
        Me.Controls.Add(Me.panelVarEditor)
        Me.Controls.Add(Me.panelGrobEditor)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(758, 600)
        Me.Name = "hp4xdev2Form"
        Me.Text = "HP4XDEV2"
        Me.groupBoxGrobToolBox.ResumeLayout(False)
        Me.panelGrobEditor.ResumeLayout(False)
        Me.panelVarEditor.ResumeLayout(False)
        Me.groupBoxVarEditorTool.ResumeLayout(False)
        Me.groupBoxSpecialCharacters.ResumeLayout(False)
        Me.panelView.ResumeLayout(False)
        Me.panelProject.ResumeLayout(False)
        Me.groupBoxProject.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
