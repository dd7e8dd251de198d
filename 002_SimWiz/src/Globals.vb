' Holds the program-wide state of a step-by-step simulation model builder: the model's entities,
' delays, resources and connections, the run and trace settings, and references to the main form's
' controls. setUpConstants builds a default model of one entity, one placeholder resource and one
' process delay, then loads any model named on the command line. controlsVisables, explanPlacing
' and additionalControls fill per-page tables of visibility flags and control bounds and register
' the controls in allControls; all three must run before prepareStageNo, which reads those tables
' to lay out a page. refreshStageNo then fills the two list boxes with the model data that page
' edits.
Option Strict On
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports System.Runtime.InteropServices


''' <summary>
''' Module members are shared by every form, so all pages read and write one copy of the model and
''' the page state through them.
''' </summary>
Module Globals
    ''' <summary>
    ''' The most recent version
    ''' </summary>
    Public Const VersionNo As String = "3.03"  'The most recent version NOTE: change ExternTextVersion in GlobalStepping when I change this
    ''' <summary>
    ''' "0" selects the single-screen variant; setUpConstants sets isMultipScreen for any other
    ''' letter.
    ''' </summary>
    Public VersionLetter As String = "0"
    Public VersionText() As String = {"Free", "Professional", "Full"}
    ''' <summary>
    ''' setUpConstants creates one element; Nentities holds the count in use, so loops run from 0 to
    ''' Nentities - 1 rather than over the array bounds.
    ''' </summary>
    Public Entities As EntityClass()         'all entities
    ''' <summary>
    ''' Ndelays holds the count in use; by default element 0 is a process delay named "Process1".
    ''' </summary>
    Public Delays As DelayClass()
    ''' <summary>
    ''' Element 0 is the "No resource needed" placeholder. The ResourceData and CommonRes pages
    ''' start their loops at 1 to skip it, while the ResourceDef page lists it.
    ''' </summary>
    Public Resources() As ResourceClass
    'animation
    Public Enum animationGrade
        none
        simple
        suspended
    End Enum
    Public animation As animationGrade = animationGrade.none
    Public animateEntityMove As Boolean = False
    Public aniMomentaryStopOn As Boolean = False
    Public aniUserStopOn As Boolean = False
    Public animationEndPressed As Boolean = False
    Public aniFastPressed As Boolean = False
    Public aniFastSign As String = ">=" 'prints as GT, LT or EQ
    Public aniFrameSave As Boolean = False
    Public aniFlip, aniFlop As Boolean
    Public aniFastTimeLimit As Double
    Public aniFastDelay As DelayClass 'not user accessable while WRITING
    Public aniFastDelayLimit As Integer 'clear WRITING when controls go down
    Public AniFramesName As String 'need: name of the directory where to put bitmaps file of each screen (frames)
    Public AniFramesDirectory As String = ""
    Public comTotalCost As Statistic = Nothing 'a common statistic for total cost
    Public totalCost As Double
    Public Const studentNdelays As Integer = 14
    Public Const studentNprocess As Integer = 4
    Public Const studentNtransport As Integer = 0
    ' SimWiz defined names for machine parameters:
    Public totalCost4anti(2) As Double  'does not erase for each replication because positive correlation
    ''' <summary>
    ''' Starts as Nothing and is not created in this module.
    ''' </summary>
    Public commonRand As MyRandomClass = Nothing
    Public eventTraceStr As String = ""
    Public ReportText As String = ""
    Public NradomVariates As Integer
    Public presentAntithetic As Boolean
    Public StackSize As Integer
    Public isMultipScreen As Boolean 'in connection with version 'we have multi-screen version    
    ''' <summary>
    ''' setUpConstants sets this to the working directory at startup.
    ''' </summary>
    Public picDirectory As String
    ''' <summary>
    ''' setUpConstants derives this from the executable's full path through getPath.
    ''' </summary>
    Public DirectoryOfExe As String
    Public DirectoryOfLoaded As String
    Public expressionString, pictureString, remarkText, KeywordIndexString As String
    Public replaceExpression As Boolean
    Public isEntryRule As Boolean
    Public PropPic As Boolean     'propagate the change also to ancestor
    Public Pics() As String
    Public Npics As Integer = 0
    Public iEntity As Integer
    ''' <summary>
    ''' Upper bound of allControls, which gives 13 slots, one for each exConts value from Cnext (0)
    ''' to Tbox (12).
    ''' </summary>
    Public Const maxExtraConts As Integer = 12
    ''' <summary>
    ''' A one-character string holding a double quote, for building quoted text.
    ''' </summary>
    Public Const quot As String = """"
    '
    Public detailForm As AdvEntity
    ''' <summary>
    ''' The main form; setUpConstants, prepareStageNo and refreshStageNo read and write its title
    ''' and controls, so it must be assigned before any of them runs.
    ''' </summary>
    Public theForm As Form1
    '
    Public ListBx As ListBox
    Public explLbl As Label
    Public arrowLbl As Label
    ''' <summary>
    ''' Cancel button; prepareStageNo hides it by default and shows it only on certain pages.
    ''' </summary>
    Public cancelB As Button
    Public nextB As Button
    Public backB As Button
    ''' <summary>
    ''' The Add button; prepareStageNo takes its caption from addTitle and its bounds from
    ''' allButtons.
    ''' </summary>
    Public theButton As Button
    ''' <summary>
    ''' Second list; its bounds come from allList2.
    ''' </summary>
    Public listbx2 As ListBox
    Public applyButton As Button
    Public delButton As Button
    Public theTextBox As TextBox
    Public simProgress As ProgressBar
    ''' <summary>
    ''' Holds the four radio buttons below. Because they share this container they are mutually
    ''' exclusive, and prepareStageNo re-captions and moves them for each page that uses them.
    ''' </summary>
    Public GroupMove As GroupBox
    Public moveR As RadioButton
    Public connectR As RadioButton
    Public delConnR As RadioButton
    Public reverseR As RadioButton
    Public DRlab1 As Label
    Public DRlab2 As Label
    ''' <summary>
    ''' Column headings above the lists. Several pages reuse them with new text and positions.
    ''' </summary>
    Public St06res As Label
    Public St06has As Label
    Private Const MainTitle As String = "SimWiz - "
    Public moreObjects As frm2tryTab = Nothing
    Public ResizeBoxesFrm1 As ResizeBoxesFrm = Nothing
    Public BoxAlignFrm1 As BoxAlignFrm = Nothing
    ''' <summary>
    ''' Layout window for the delay chart page. refreshStageNo creates it on demand and reuses it
    ''' afterwards.
    ''' </summary>
    Public DisplayF As LayoutFrm = Nothing
    Public Flist As ListingFrm = Nothing
    '
    Public Structure StreamStruc
        Dim seed As Long
        Dim init As seedInit    'true means that it is geeerated
    End Structure
    Public Enum seedInit
        No
        Yes
        Common
        Antithetic
    End Enum
    ' STEP-DEPENDENT OTHER VISABILITY
    Public Enum canProcessKinds
        canPrint
        canAddDelay
        canSimulate
        canTransport
    End Enum
    ''' <summary>
    ''' Indexes into allControls. The values run from 0 to 12, which matches maxExtraConts.
    ''' </summary>
    Public Enum exConts
        Cnext
        Cback
        CgroupMb
        DRfor 'scroll list
        DRis 'can input
        Cbutton
        Clist
        CbuttonDel
        Clist2
        CbuttonApply
        S06rec
        S06has
        Tbox
    End Enum
    ''' <summary>
    ''' Pairs a control with one visibility flag per page; controlsVisables sizes and fills stepVis.
    ''' </summary>
    Public Structure visControl
        Public Cont As Control
        Public stepVis() As Boolean
    End Structure
    Public allControls(maxExtraConts) As visControl
    ''' <summary>
    ''' Bounds of one control on one page. Entries that are never assigned keep location 0,0 and
    ''' size 0,0.
    ''' </summary>
    Public Structure expMetrics
        Public siz As Size
        Public loc As Point
    End Structure
    ''' <summary>
    ''' Per-page layout tables indexed from 0 to maxStepKind, which gives 15 entries because VB
    ''' bounds include the upper index.
    ''' </summary>
    Public allStepExp(maxStepKind) As expMetrics
    Public allButtons(maxStepKind) As expMetrics
    Public allLists(maxStepKind) As expMetrics
    Public allList2(maxStepKind) As expMetrics
    Public allDelButtons(maxStepKind) As expMetrics
    Public allApplyButtons(maxStepKind) As expMetrics
    Public allTextBox(maxStepKind) As expMetrics
    'plan global variables, even when being reset in the compiler:
    '=================================================
    Public Stage As StepKind = StepKind.Introduction  'current stage
    ''' <summary>
    ''' setUpConstants passes this to refreshStageNo at startup.
    ''' </summary>
    Public stageIndex As Integer = 0     'current stage
    Public nextFileNumber As Integer = 11      'next free file number for FileOpen
    Public aniFrameNumber As Integer = 0
    ''' <summary>
    ''' Model name used as the prefix of the main form's title.
    ''' </summary>
    Public thisModel As String = "SWmodel"
    Public wasModel As String = "SWmodel.swm"
    ''' <summary>
    ''' setUpConstants clears this after building the default model and any command-line load, so
    ''' the starting state counts as unchanged.
    ''' </summary>
    Public modelChanged As Boolean = False
    ''' <summary>
    ''' Count of the Entities elements in use; the array may be longer.
    ''' </summary>
    Public Nentities As Integer = 1
    Public Ndelays As Integer = 1
    Public Connections() As ConnectionClass = Nothing
    Public Nconnections As Integer = 0
    Public Nresources As Integer = 1
    Public Attributes() As AttribClass = Nothing
    Public Nattributes As Integer = 0
    ''' <summary>
    ''' Column k describes one symbol: row 0 holds its kind text and row 1 its name, as the
    ''' IdentifySymbols page reads them.
    ''' </summary>
    Public AllNames(,) As String = Nothing
    Public intTasks() As InterTaskClass = Nothing
    Public NintTask As Integer = 0
    Public controlV() As ExperimentDesign.ControlS = Nothing
    Public ResponseStatistic As Statistic = Nothing
    Public ResponseRoot As String = ""
    Public ResponseFunc As String = ""
    Public ResponseRootT As String = ""   'for backup used in trapping errors only
    Public ResponseFuncT As String = ""
    Public isResponse2Max As Boolean = False
    Public isResponse2MaxT As Boolean = False
    Public displVars() As String = Nothing       'variables to display as trace (states variables, maybe not those of statistic)
    'for run
    Public ErrRepFileOn As Boolean = False
    Public ErrRepFileOnSaveFile As String = ""
    Public Warning4unfishedStep As Boolean = True
    Public IntenetMaxLineLen As Integer = 59   'cut lengths of internet massages to under 60
    ''' <summary>
    ''' Run length; WarmUp and Nreplications below complete the basic run settings.
    ''' </summary>
    Public RunLength As Single = 1000
    Public Nreplications As Integer = 1
    Public WarmUp As Single = 0
    Public detailedResults As Boolean = False
    Public AllReplics As Integer = 1
    Public nThisRun As Integer = 1
    Public useAntithetic As Boolean = False
    Public SubStream1 As Integer = 0
    Public EDtraceDo As Boolean = False        'do event debug trace
    Public EventTraceDo As Boolean = False        'general event trace
    Public DtraceDo As Boolean = False       'debug tracing event loop
    Public RtraceDo As Boolean = False       'debug trace of Resources
    Public VtraceDo As Boolean = False       'debug trace of invariants
    ''' <summary>
    ''' With endTrace, bounds the time window in which tracing applies.
    ''' </summary>
    Public startTrace As Double = 0              'for trace
    Public endTrace As Double = 999999
    Public ColWidthTime As Integer = 11
    Public decPlacesTime As Integer = 2
    Public forWaitALittle As Single = 0.8        'seconds
    Public timeDifInMove As Single = 20         'work with Event; you move between those points. Not the same as forWaitALittle because this is measured in milisec's
    Public pValue As Double = 0.05
    ''' <summary>
    ''' One shared tooltip; prepareStageNo changes the Add button's tip on each page.
    ''' </summary>
    Public toolTip1 As ToolTip = New ToolTip
    ''' <summary>
    ''' If the user cancels the save reminder, returns and leaves the program running. Otherwise
    ''' writes the settings file and ends the process.
    ''' </summary>
    Public Sub Ending()
        If RemindSave() = MsgBoxResult.Cancel Then
            Return
        End If
        ' The settings must be written before End, because End stops the process at once and runs
        ' no further code.
        printIniFile()
        End
    End Sub
    ''' <summary>
    ''' Builds the default model and the first page. The ini file is read before the defaults are
    ''' built and read again after any command-line model has been loaded.
    ''' </summary>
    Public Sub setUpConstants()
        picDirectory = CurDir()
        DirectoryOfExe = getPath(Application.ExecutablePath, False)
        ' Any version letter other than "0" turns on the multi-screen mode.
        If VersionLetter <> "0" Then
            isMultipScreen = True
        Else
            isMultipScreen = False
        End If
        readIniFile()
        ' The default model has one blue entity named Entity1. Each default name is also passed to
        ' isNewNameOK with its kind, as a name typed by the user would be.
        ReDim Entities(0)
        Entities(0) = New EntityClass("Entity1")
        isNewNameOK("Entity1", varKinds.entity, "", False, False)
        Entities(0).entityColor = Color.Blue
        Nentities = 1
        ReDim Resources(0)
        ' Resource 0 is the placeholder meaning no resource; Nresources counts it, so a model with
        ' no real resources has Nresources = 1.
        Resources(0) = New ResourceClass("No resource needed")
        Nresources = 1
        ReDim Delays(0)
        ' The constructor alone does not set the delay's cause; setReason makes it a process
        ' delay, and only process delays appear on the ResourceDef page.
        Delays(0) = New DelayClass("Process1", 0, 20)
        Delays(0).setReason(DelayClass.DelayCause.process)
        isNewNameOK("Process1", varKinds.delay, "", False, False)
        Ndelays = 1
        RegisterFrm.checkRegstration()
        Dim P As New System.Drawing.Point(2, 2)
        Dim rec As System.Drawing.Rectangle = Screen.GetBounds(P)
        ' Fills the lists for the starting page (stageIndex is 0 by default) and sets the title
        ' from the model name and that page's title.
        refreshStageNo(stageIndex)
        theForm.Text = thisModel & " - " & stepTitle(stageIndex)
        ' A model named on the command line is loaded after the defaults, so it replaces them.
        Dim comLinePar As String = CommandLineParameters()
        If comLinePar <> "" Then
            LoadModel(comLinePar, False)  'load that model
        End If
        modelChanged = False
        readIniFile()
        ' An open layout window is redrawn when the model has more than one delay and is closed
        ' otherwise.
        If Not DisplayF Is Nothing Then
            If Ndelays > 1 Then
                DisplayF.Invalidate()
            Else
                DisplayF.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the page-by-control visibility table that prepareStageNo applies. Every flag is
    ''' cleared first, then set only for the pages that use the control, so adding a page or a
    ''' control means adding its True entries here.
    ''' </summary>
    Public Sub controlsVisables()  ' associate the controls to be present in each stage of the experiment direction 
        Dim k As Integer
        Dim ic As Integer
        For k = 0 To maxExtraConts
            ' Each control gets one flag per page, from 0 to maxStepKind. All flags are cleared
            ' first, so a control shows only on the pages set below.
            ReDim allControls(k).stepVis(maxStepKind)
            For ic = 0 To maxStepKind
                allControls(k).stepVis(ic) = False
            Next
        Next
        ' Next shows on pages 0 to 13 and Back on pages 1 to maxStepKind, so the first page has
        ' no Back and the last page has no Next.
        For ic = 0 To 13
            allControls(exConts.Cnext).stepVis(ic) = True 'next
        Next
        For ic = 1 To maxStepKind
            allControls(exConts.Cback).stepVis(ic) = True 'back
        Next
        ' The text box appears on the entity, delay, symbol and resource definition pages;
        ' IdentifySymbols is set twice, which has the same effect as setting it once.
        allControls(exConts.Tbox).stepVis(StepKind.EntityDef) = True  '2 --entitiesl
        allControls(exConts.Tbox).stepVis(StepKind.DeleyDef) = True  '3 --delay
        allControls(exConts.Tbox).stepVis(StepKind.IdentifySymbols) = True  '12 -- picture of delay
        allControls(exConts.Tbox).stepVis(StepKind.ResourceDef) = True  '13 -- resource's run times
        allControls(exConts.Tbox).stepVis(StepKind.IdentifySymbols) = True  '12 -- picture of resource
        ' The Add button appears only on the pages where items can be added to a list.
        allControls(exConts.Cbutton).stepVis(StepKind.EntityDef) = True
        allControls(exConts.Cbutton).stepVis(StepKind.DeleyDef) = True
        allControls(exConts.Cbutton).stepVis(StepKind.DelayReason) = True
        allControls(exConts.Cbutton).stepVis(StepKind.ResourceDef) = True
        allControls(exConts.Cbutton).stepVis(StepKind.IdentifySymbols) = True
        allControls(exConts.Cbutton).stepVis(StepKind.Qcharcteristics) = True
        allControls(exConts.Clist).stepVis(StepKind.EntityDef) = True
        allControls(exConts.Clist).stepVis(StepKind.DeleyDef) = True
        allControls(exConts.Clist).stepVis(StepKind.DelayReason) = True
        allControls(exConts.Clist).stepVis(StepKind.ResourceDef) = True
        allControls(exConts.Clist).stepVis(StepKind.ResourceData) = True
        allControls(exConts.Clist).stepVis(StepKind.EntitiesData) = True
        allControls(exConts.Clist).stepVis(StepKind.DelayEntryRule) = True
        allControls(exConts.Clist).stepVis(StepKind.DelayExitRule) = True
        allControls(exConts.Clist).stepVis(StepKind.AddionalTasks) = True
        allControls(exConts.Clist).stepVis(StepKind.IdentifySymbols) = True
        allControls(exConts.Clist).stepVis(StepKind.Qcharcteristics) = True
        ' The Delete button appears only on the pages where items can be removed.
        allControls(exConts.CbuttonDel).stepVis(StepKind.EntityDef) = True
        allControls(exConts.CbuttonDel).stepVis(StepKind.DeleyDef) = True
        allControls(exConts.CbuttonDel).stepVis(StepKind.ResourceDef) = True
        allControls(exConts.CbuttonDel).stepVis(StepKind.IdentifySymbols) = True
        allControls(exConts.Clist2).stepVis(StepKind.DelayReason) = True
        allControls(exConts.Clist2).stepVis(StepKind.ResourceDef) = True
        allControls(exConts.Clist2).stepVis(StepKind.ResourceData) = True
        allControls(exConts.Clist2).stepVis(StepKind.EntitiesData) = True
        allControls(exConts.Clist2).stepVis(StepKind.AddionalTasks) = True
        allControls(exConts.Clist2).stepVis(StepKind.IdentifySymbols) = True
        allControls(exConts.Clist2).stepVis(StepKind.CommonRes) = True
        allControls(exConts.Clist2).stepVis(StepKind.DelayEntryRule) = True
        allControls(exConts.Clist2).stepVis(StepKind.Qcharcteristics) = True ' for all features descr in step 11
        ' Apply appears on the pages where a choice in one list is applied to the item selected in
        ' the other.
        allControls(exConts.CbuttonApply).stepVis(StepKind.ResourceDef) = True
        allControls(exConts.CbuttonApply).stepVis(StepKind.ResourceData) = True
        allControls(exConts.CbuttonApply).stepVis(StepKind.EntitiesData) = True
        allControls(exConts.CbuttonApply).stepVis(StepKind.DelayEntryRule) = True
        allControls(exConts.CbuttonApply).stepVis(StepKind.DelayExitRule) = True
        allControls(exConts.CbuttonApply).stepVis(StepKind.AddionalTasks) = True
        allControls(exConts.CbuttonApply).stepVis(StepKind.IdentifySymbols) = True
        allControls(exConts.CbuttonApply).stepVis(StepKind.CommonRes) = True
        allControls(exConts.CbuttonApply).stepVis(StepKind.Qcharcteristics) = True
        ' The radio-button group appears on the chart, exit-rule and entity-data pages.
        ' prepareStageNo also shows it on the additional-tasks page after applying this table.
        allControls(exConts.CgroupMb).stepVis(StepKind.DelayChart) = True
        allControls(exConts.CgroupMb).stepVis(StepKind.DelayExitRule) = True
        allControls(exConts.DRfor).stepVis(StepKind.DelayReason) = True
        allControls(exConts.DRis).stepVis(StepKind.DelayReason) = True
        ' The two column headings appear on the pages that show two lists side by side.
        allControls(exConts.S06rec).stepVis(StepKind.ResourceData) = True
        allControls(exConts.S06has).stepVis(StepKind.ResourceData) = True
        allControls(exConts.S06rec).stepVis(StepKind.EntitiesData) = True
        allControls(exConts.S06has).stepVis(StepKind.EntitiesData) = True
        allControls(exConts.S06has).stepVis(StepKind.DelayEntryRule) = True
        allControls(exConts.CgroupMb).stepVis(StepKind.EntitiesData) = True
        allControls(exConts.S06rec).stepVis(StepKind.DelayEntryRule) = True
        allControls(exConts.S06rec).stepVis(StepKind.DelayExitRule) = True
        allControls(exConts.S06rec).stepVis(StepKind.EntitiesData) = True
        allControls(exConts.S06has).stepVis(StepKind.EntitiesData) = True
        allControls(exConts.CgroupMb).stepVis(StepKind.EntitiesData) = True
        allControls(exConts.S06rec).stepVis(StepKind.IdentifySymbols) = True
        allControls(exConts.S06has).stepVis(StepKind.IdentifySymbols) = True
        allControls(exConts.S06has).stepVis(StepKind.CommonRes) = True
        allControls(exConts.S06rec).stepVis(StepKind.Qcharcteristics) = True
        allControls(exConts.S06has).stepVis(StepKind.Qcharcteristics) = True
    End Sub
    Public Sub explanPlacing()
        '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
        allStepExp(StepKind.Introduction).loc = New Point(8, 8)
        allStepExp(StepKind.Introduction).siz = New Size(314, 226)
        allStepExp(StepKind.EntityDef).loc = New Point(146, 96)
        allStepExp(StepKind.EntityDef).siz = New Size(168, 136)
        allStepExp(StepKind.DeleyDef).loc = New Point(146, 96)
        allStepExp(StepKind.DeleyDef).siz = New Size(168, 136)
        allStepExp(StepKind.DelayChart).loc = New Point(8, 56)
        allStepExp(StepKind.DelayChart).siz = New Size(304, 186)
        allStepExp(StepKind.DelayReason).loc = New Point(8, 184)
        allStepExp(StepKind.DelayReason).siz = New Size(296, 56)
        allStepExp(StepKind.ResourceDef).siz = New Size(304, 73)
        allStepExp(StepKind.ResourceDef).loc = New Point(8, 164)
        allStepExp(StepKind.ResourceData).loc = New Point(8, 120)
        allStepExp(StepKind.ResourceData).siz = New Size(304, 112)
        allStepExp(StepKind.EntitiesData).loc = New Point(16, 192)
        allStepExp(StepKind.EntitiesData).siz = New Size(296, 40)
        allStepExp(StepKind.DelayEntryRule).loc = New Point(8, 134)
        allStepExp(StepKind.DelayEntryRule).siz = New Size(288, 98)
        allStepExp(StepKind.DelayExitRule).loc = New Point(16, 160)
        allStepExp(StepKind.DelayExitRule).siz = New Size(288, 72)
        allStepExp(StepKind.AddionalTasks).loc = New Point(8, 176)
        allStepExp(StepKind.AddionalTasks).siz = New Size(304, 64)
        allStepExp(StepKind.IdentifySymbols).loc = New Point(8, 176)
        allStepExp(StepKind.IdentifySymbols).siz = New Size(312, 64)
        allStepExp(StepKind.CommonRes).loc = New Point(176, 16)
        allStepExp(StepKind.CommonRes).siz = New Size(136, 192)
        allStepExp(StepKind.Qcharcteristics).loc = New Point(8, 144)
        allStepExp(StepKind.Qcharcteristics).siz = New Size(304, 88)
        ' The last page, maxStepKind, gets a near full-size explanation like the introduction
        ' page.
        allStepExp(maxStepKind).loc = New Point(8, 8)
        allStepExp(maxStepKind).siz = New Size(304, 224)

        'button = Add - entitiy delay and resource
        allButtons(0).loc = New Point(8, 32)
        allButtons(0).siz = New Size(40, 24)
        'button = Add - enity page
        allButtons(1).loc = New Point(8, 32)
        allButtons(1).siz = New Size(40, 24)
        'button = Add timing pair
        allButtons(2).loc = New Point(8, 32)
        allButtons(2).siz = New Size(40, 24)
        'button = Add resource needed
        allButtons(3).loc = New Point(8, 32)
        allButtons(3).siz = New Size(40, 24)
        'button = set entity initiate
        allButtons(4).loc = New Point(176, 0)
        allButtons(4).siz = New Size(136, 22)
        'buton = new data
        allButtons(5).loc = New Point(8, 32)
        allButtons(5).siz = New Size(40, 24)
        'button = Add transport time
        allButtons(StepKind.IdentifySymbols).loc = New Point(8, 32)
        allButtons(StepKind.IdentifySymbols).siz = New Size(40, 24)
        'button = Add display var
        allButtons(10).loc = New Point(168, 112)
        allButtons(10).siz = New Size(144, 24)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'sized and locations of lists
        'sized and locations of lists
        'list = enity head
        allLists(1).loc = New Point(8, 64)
        allLists(1).siz = New Size(128, 160)
        'list = enity delays
        allLists(2).loc = New Point(8, 64)
        allLists(2).siz = New Size(128, 160)
        'list = data head
        allLists(4).loc = New Point(152, 40)
        allLists(4).siz = New Size(160, 137)
        'list = resourcse work times list
        allLists(5).loc = New Point(104, 64)
        allLists(5).siz = New Size(128, 96)
        'list = controled events that need special setting
        allLists(6).loc = New Point(8, 16)
        allLists(6).siz = New Size(152, 95)
        'list = attributes' list
        allLists(7).loc = New Point(8, 16)
        allLists(7).siz = New Size(104, 108)
        'list = esiruted event list task's list
        allLists(8).loc = New Point(8, 16)
        allLists(8).siz = New Size(150, 111)
        'list = list of delays with several entrance rules.
        allLists(9).loc = New Point(8, 16)
        allLists(9).siz = New Size(120, 121) 'was 104; 165 after inputs
        'list = additinal tasks: entiy1, ....
        allLists(11).loc = New Point(8, 16)
        allLists(11).siz = New Size(152, 120)
        'list = delays listor pictures
        allLists(StepKind.IdentifySymbols).loc = New Point(8, 72)
        allLists(StepKind.IdentifySymbols).siz = New Size(112, 98)
        'list = controled events that need special setting
        allLists(10).loc = New Point(8, 16)
        allLists(10).siz = New Size(144, 95) 'was 104; 165 after inputs
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'size of delete button for pair of: intearr time, what it does and reneg of blocking delays, process and tranport
        allDelButtons(1).loc = New Point(48, 32)
        allDelButtons(1).siz = New Size(48, 24)
        allDelButtons(2).loc = New Point(48, 32)
        allDelButtons(2).siz = New Size(48, 24)
        'size of delete button for resource times
        allDelButtons(5).loc = New Point(48, 32)
        allDelButtons(5).siz = New Size(48, 24)
        'size of delete button for resource times
        allDelButtons(StepKind.IdentifySymbols).loc = New Point(48, 32)
        allDelButtons(StepKind.IdentifySymbols).siz = New Size(48, 24)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'list2 = resourcse times' list
        allList2(5).loc = New Point(8, 64)
        allList2(5).siz = New Size(88, 96)
        'sized and locations of list
        'list2 = set entity intial: entity, attributes
        allList2(4).loc = New Point(16, 40)
        allList2(4).siz = New Size(128, 137)
        'list2 = inter arrivval distribution
        allList2(6).loc = New Point(176, 16)
        allList2(6).siz = New Size(128, 30)
        allList2(7).loc = New Point(120, 16)
        allList2(7).siz = New Size(104, 108)
        'list2 = attributes
        allList2(8).loc = New Point(162, 16)
        allList2(8).siz = New Size(142, 90)
        'list2 =  additinal tasks: types of tasks: set atttributes, create entities...
        allList2(11).loc = New Point(168, 16)
        allList2(11).siz = New Size(144, 98)
        'list2 = delay of transport
        allList2(StepKind.IdentifySymbols).loc = New Point(120, 72)
        allList2(StepKind.IdentifySymbols).siz = New Size(120, 98)
        'list2 = symbolic name
        allList2(13).loc = New Point(8, 16)
        allList2(13).siz = New Size(160, 134)
        'list2 = ACTION
        allList2(10).loc = New Point(168, 16)
        allList2(10).siz = New Size(144, 95) 'was 104; 165 after inputs
        'apply button = delay
        allApplyButtons(5).loc = New Point(240, 64)
        allApplyButtons(5).siz = New Size(72, 96)       'apply = delay
        'apply button = resource
        allApplyButtons(6).loc = New Point(176, 64)
        allApplyButtons(6).siz = New Size(128, 48)
        'aplay button = interarrval time
        allApplyButtons(7).loc = New Point(232, 16)
        allApplyButtons(7).siz = New Size(80, 108)
        'aplay button = Attributes
        allApplyButtons(8).loc = New Point(166, 104)
        allApplyButtons(8).siz = New Size(146, 22)
        'aplay button = additional tasks
        allApplyButtons(9).loc = New Point(136, 120)
        allApplyButtons(9).siz = New Size(176, 24)
        'aplay button = symbolic name
        allApplyButtons(11).loc = New Point(168, 112)
        allApplyButtons(11).siz = New Size(144, 24)
        'aplay button = picz
        allApplyButtons(StepKind.IdentifySymbols).loc = New Point(240, 72)
        allApplyButtons(StepKind.IdentifySymbols).siz = New Size(64, 96)
        'apply button = symbolic name
        allApplyButtons(13).loc = New Point(8, 168)
        allApplyButtons(13).siz = New Size(160, 32)
        'apply button = DYNAMICPLAY
        allApplyButtons(10).loc = New Point(8, 112)
        allApplyButtons(10).siz = New Size(144, 24)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'text box for symbolic names = type expression
        allTextBox(1).loc = New Point(176, 8)
        allTextBox(1).siz = New Size(136, 20)
        allTextBox(2).loc = New Point(176, 8)
        allTextBox(2).siz = New Size(136, 20)
        'textbox = additional tasks
        allTextBox(5).loc = New Point(176, 8)
        allTextBox(5).siz = New Size(136, 20)
        'textbox = picz
        allTextBox(StepKind.IdentifySymbols).loc = New Point(176, 8)
        allTextBox(StepKind.IdentifySymbols).siz = New Size(136, 20)
    End Sub
    ''' <summary>
    ''' Shows every control on the form except the second list and Apply. prepareStageNo then
    ''' applies the allControls flags, so only controls not registered there keep this blanket
    ''' setting.
    ''' </summary>
    Private Sub step1Visable()
        Dim ctl As Control
        For Each ctl In theForm.Controls
            ctl.Visible = True
        Next
        listbx2.Visible = False
        applyButton.Visible = False
    End Sub
    ''' <summary>
    ''' Hides every control on the form except the explanation label. Registered controls are then
    ''' shown again per page by prepareStageNo.
    ''' </summary>
    Private Sub step1Invis()
        Dim ctl As Control
        For Each ctl In theForm.Controls
            ctl.Visible = False
        Next
        explLbl.Visible = True
    End Sub
    ''' <summary>
    ''' Creates the group box with its four radio buttons and four labels, adds them to the form,
    ''' and stores these plus the designer's list, button and text-box references in allControls. It
    ''' must run after ListBx, theButton, listbx2, delButton, applyButton and theTextBox are
    ''' assigned, because it stores the references they hold at that moment.
    ''' </summary>
    Public Sub additionalControls() ' create the additional controls
        '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
        GroupMove = New GroupBox()
        With GroupMove
            .Location = New Point(8, 8)
            .Size = New Size(304, 40)
            .Text = additionalContrlTxt(0)
        End With
        ' The group must be in the form's Controls to be displayed. The radio buttons are added to
        ' the group instead of the form, which makes them exclusive among themselves.
        theForm.Controls.Add(GroupMove)
        allControls(exConts.CgroupMb).Cont = GroupMove
        moveR = New RadioButton
        connectR = New RadioButton
        delConnR = New RadioButton
        reverseR = New RadioButton
        moveR.Text = additionalContrlTxt(1)
        connectR.Text = additionalContrlTxt(2)
        delConnR.Text = additionalContrlTxt(3)
        reverseR.Text = additionalContrlTxt(4)
        ' Move is the default choice.
        moveR.Checked = True
        moveR.Location = New Drawing.Point(8, 16)
        moveR.Size = New Drawing.Size(56, 16)
        GroupMove.Controls.Add(moveR)
        ' Left-to-right order is move, connect, reverse, delete-connection: x = 8, 64, 128 and 196
        ' with widths 56, 64, 64 and 104. The last one ends at 300, inside the group's width of
        ' 304. The DelayChart case of prepareStageNo restores these same bounds.
        connectR.Location = New Drawing.Point(64, 16)
        connectR.Size = New Drawing.Size(64, 16)
        GroupMove.Controls.Add(connectR)
        delConnR.Location = New Drawing.Point(196, 16)
        delConnR.Size = New Drawing.Size(104, 16)
        GroupMove.Controls.Add(delConnR)
        reverseR.Location = New Drawing.Point(128, 16)
        reverseR.Size = New Drawing.Size(64, 16)
        GroupMove.Controls.Add(reverseR)
        '
        allControls(exConts.Clist).Cont = ListBx
        DRlab1 = New Label
        DRlab1.Text = additionalContrlTxt(5)
        DRlab1.Location = New Drawing.Point(16, 8)
        DRlab1.Size = New Drawing.Size(80, 32)
        allControls(exConts.DRfor).Cont = DRlab1
        '
        DRlab2 = New Label
        DRlab2.Text = additionalContrlTxt(6)
        DRlab2.Location = New Drawing.Point(153, 22)
        DRlab2.Size = New Drawing.Size(100, 16)
        allControls(exConts.DRis).Cont = DRlab2
        '
        allControls(exConts.Cbutton).Cont = theButton
        ' The labels become visible only after being added to the form; the allControls flags then
        ' decide on which pages they show.
        theForm.Controls.AddRange(New System.Windows.Forms.Control() {DRlab1, DRlab2})
        St06res = New Label()
        St06has = New Label
        St06res.Text = additionalContrlTxt(7)
        St06has.Text = additionalContrlTxt(8)
        St06res.Location = New Point(8, 0)
        St06res.Size = New Size(56, 16)
        St06has.Location = New Point(176, 0)
        St06has.Size = New Size(128, 16)
        allControls(exConts.S06has).Cont = St06has
        allControls(exConts.S06rec).Cont = St06res          'label for 2nd lolumn
        theForm.Controls.AddRange(New System.Windows.Forms.Control() {St06has, St06res})
        '
        '
        allControls(exConts.Clist2).Cont = listbx2
        allControls(exConts.CbuttonDel).Cont = delButton
        allControls(exConts.CbuttonApply).Cont = applyButton
        allControls(exConts.Tbox).Cont = theTextBox
    End Sub
    ''' <summary>
    ''' set the title, explanation, placing and visibility of the controls of the requested stage
    ''' </summary>
    ''' <param name="I">The requested stage</param>
    Public Sub prepareStageNo(ByVal I As Integer)
        Dim k As Integer
        Dim ctl As Control
        ' Only the main list is cleared here; refreshStageNo clears both lists and refills them.
        ListBx.Items.Clear()
        theForm.Text = thisModel & "-" & stepTitle(I)
        explLbl.Text = explanations(I, 0) & explanations(I, 1)
        ' The introduction page shows its first explanation text followed by two legal messages,
        ' instead of the usual two explanation parts.
        If I = 0 Then
            explLbl.Text = explanations(I, 0) & vbCrLf & vbCrLf & legalMsg(3) & vbCrLf & vbCrLf & legalMsg(2)
        End If
        explLbl.Location = allStepExp(I).loc
        explLbl.Size = allStepExp(I).siz
        theButton.Text = addTitle(I)
        ' The tooltip depends on the caption, not the page number, so every page whose Add caption
        ' equals page 1's gets shortMsg(8), and all others get shortMsg(15).
        If addTitle(I) = addTitle(1) Then
            toolTip1.SetToolTip(theForm.AddBtn, shortMsg(8))
        Else
            toolTip1.SetToolTip(theForm.AddBtn, shortMsg(15))
        End If
        theButton.Location = allButtons(I).loc
        theButton.Size = allButtons(I).siz
        delButton.Text = addTitle2(I)
        delButton.Location = allDelButtons(I).loc
        delButton.Size = allDelButtons(I).siz
        ListBx.Location = allLists(I).loc
        ListBx.Size = allLists(I).siz
        listbx2.Location = allList2(I).loc
        listbx2.Size = allList2(I).siz
        applyButton.Location = allApplyButtons(I).loc
        applyButton.Size = allApplyButtons(I).siz
        applyButton.Text = addApplText(I)
        theTextBox.Location = allTextBox(I).loc
        theTextBox.Size = allTextBox(I).siz
        arrowLbl.Text = arrowString(I)
        ' Pages 1, 2, 5 and IdentifySymbols start from "all visible" and the others from "all
        ' hidden except the explanation". The loop below must come after this step so that the
        ' per-page table overrides the blanket setting for registered controls.
        If I = 1 Or I = 2 Or I = 5 Or I = StepKind.IdentifySymbols Then
            step1Visable()
        Else
            step1Invis()
        End If
        For k = 0 To maxExtraConts
            ctl = allControls(k).Cont
            ' Each of the 13 slots must hold a control by now, because Visible is set on every one
            ' of them.
            ctl.Visible = allControls(k).stepVis(I)
        Next
        ' Cancel is hidden unless one of the cases below shows it; refreshStageNo also sets it on
        ' the Qcharcteristics page.
        cancelB.Visible = False
        ' The same four radio buttons and two labels serve several pages, so each case resets
        ' their captions, positions and default choice. Assignments made here come after the table
        ' loop, so they win over the allControls flags.
        Select Case I
            Case StepKind.DeleyDef
                cancelB.Visible = True
            Case StepKind.EntityDef
                cancelB.Visible = True
            Case StepKind.ResourceDef
                cancelB.Visible = True
            ' On the exit-rule page the group becomes a tall 176 × 112 box on the right holding
            ' two stacked options, with the second option checked by default.
            Case StepKind.DelayExitRule
                St06res.Text = additionalContrlTxt(9)
                St06res.Location = New Point(8, 0)
                St06res.Size = New Size(112, 16)
                GroupMove.Location = New Point(136, 0)
                GroupMove.Size = New Size(176, 112)
                GroupMove.Text = additionalContrlTxt(10)
                GroupMove.Visible = True
                connectR.Text = additionalContrlTxt(11)
                connectR.Location = New Point(8, 16)
                connectR.Size = New Size(160, 40)
                connectR.Visible = True
                delConnR.Text = additionalContrlTxt(12)
                delConnR.Location = New Point(8, 64)
                delConnR.Size = New Size(160, 40)
                delConnR.Visible = True
                ' Checking this button clears the others in the group.
                delConnR.Checked = True
                moveR.Visible = False
                reverseR.Visible = False
            ' The entry-rule page hides all four options. The group box itself stays hidden
            ' because its table flag is False for this page.
            Case StepKind.DelayEntryRule
                St06res.Text = additionalContrlTxt(13)
                St06res.Location = New Point(8, 0)
                St06res.Size = New Size(112, 16)
                St06has.Text = "next entity enters:"
                St06has.Location = New Point(162, 0)
                St06has.Size = New Size(112, 16)
                connectR.Visible = False
                delConnR.Visible = False
                moveR.Visible = False
                reverseR.Visible = False
            ' Additional tasks shows the group in a 304 × 40 box below the lists at y = 136 with
            ' two options. It is made visible here even though its table flag for this page is
            ' False.
            Case StepKind.AddionalTasks
                St06res.Text = additionalContrlTxt(17)
                St06res.Location = New Point(8, 0)
                St06res.Size = New Size(112, 16)
                St06res.Visible = True
                St06has.Text = additionalContrlTxt(18)
                St06has.Location = New Point(168, 0)
                St06has.Size = New Size(120, 16)
                St06has.Visible = True
                moveR.Text = additionalContrlTxt(19)
                moveR.Location = New Point(8, 16)
                moveR.Size = New Size(150, 16)
                moveR.Checked = False
                moveR.Visible = True
                delConnR.Text = additionalContrlTxt(20)
                delConnR.Location = New Point(160, 16)
                delConnR.Size = New Size(136, 16)
                delConnR.Checked = True
                delConnR.Visible = True
                connectR.Visible = False
                reverseR.Visible = False
                GroupMove.Text = additionalContrlTxt(21)
                GroupMove.Location = New Point(8, 136)
                GroupMove.Size = New Size(304, 40)
                GroupMove.Visible = True
            ' On the symbols page the column headings sit at y = 56, just above the two lists at y
            ' = 72.
            Case StepKind.IdentifySymbols
                St06res.Text = additionalContrlTxt(22)
                St06res.Location = New Point(8, 56)
                St06res.Size = New Size(88, 16)
                St06has.Text = additionalContrlTxt(23)
                St06has.Location = New Point(120, 56)
                St06has.Size = New Size(104, 16)
                cancelB.Visible = True
            Case StepKind.CommonRes
                St06has.Text = additionalContrlTxt(24)
                St06has.Location = New Point(8, 0)
                St06has.Size = New Size(192, 16)
            Case StepKind.Qcharcteristics
                St06res.Text = additionalContrlTxt(25)
                St06res.Location = New Point(8, 0)
                St06res.Size = New Size(144, 16)
                St06has.Text = additionalContrlTxt(26)
                St06has.Location = New Point(168, 0)
                St06has.Size = New Size(152, 32)
            ' The entity-data page uses three options: two on the first row and a wide one below
            ' it at y = 35, so the group is 56 pixels tall instead of 40.
            Case StepKind.EntitiesData
                St06res.Text = additionalContrlTxt(27)
                St06has.Text = additionalContrlTxt(28)
                St06res.Location = New Point(8, 0)
                St06res.Size = New Size(80, 16)
                St06has.Location = New Point(128, 0)
                St06has.Size = New Size(104, 16)
                moveR.Text = additionalContrlTxt(29)
                delConnR.Text = additionalContrlTxt(30)
                moveR.Location = New Point(8, 16)
                moveR.Size = New Size(176, 16)
                delConnR.Location = New Point(200, 16)
                delConnR.Size = New Size(96, 16)
                connectR.Location = New Point(8, 35)
                connectR.Size = New Size(294, 16)
                connectR.Text = additionalContrlTxt(31)
                connectR.Visible = True
                reverseR.Visible = False
                moveR.Visible = True
                delConnR.Visible = True
                moveR.Checked = True
                GroupMove.Location = New Point(8, 128)
                GroupMove.Size = New Size(304, 56)
                GroupMove.Text = additionalContrlTxt(32)
                GroupMove.Visible = True
            ' Restores the captions and bounds that additionalControls first gave the four
            ' options, because other pages move and hide them.
            Case StepKind.DelayChart
                moveR.Text = additionalContrlTxt(33)
                connectR.Text = additionalContrlTxt(34)
                delConnR.Text = additionalContrlTxt(35)
                reverseR.Text = additionalContrlTxt(36)
                moveR.Location = New Point(8, 16)
                moveR.Size = New Size(56, 16)
                connectR.Location = New Point(64, 16)
                connectR.Size = New Size(64, 16)
                reverseR.Location = New Point(128, 16)
                reverseR.Size = New Size(64, 16)
                delConnR.Location = New Point(196, 16)
                delConnR.Size = New Size(104, 16)
                GroupMove.Location = New Point(8, 8)
                GroupMove.Size = New Size(304, 40)
                GroupMove.Text = additionalContrlTxt(37)
                connectR.Visible = True
                reverseR.Visible = True
                delConnR.Visible = True
                moveR.Visible = True
                moveR.Checked = True
                GroupMove.Visible = True
            Case StepKind.ResourceData
                St06res.Text = additionalContrlTxt(38)
                St06has.Text = additionalContrlTxt(39)
                St06res.Location = New Point(8, 0)
                St06res.Size = New Size(56, 16)
                St06has.Location = New Point(176, 0)
                St06has.Size = New Size(128, 16)
        End Select
        ' Focus goes to the text box only when it is visible.
        If theTextBox.Visible Then
            theTextBox.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Returns "Name:" for an entity without a first delay, and "Name:Delay:Expression" otherwise.
    ''' As a side effect it selects the matching delay in ListBx (the indexOfDelay result minus one)
    ''' and the interarrival kind in listbx2. Example: Entity1 with first delay Process1 and
    ''' interarrival "EXPO(5)" gives "Entity1:Process1:EXPO(5)" and selects listbx2 index 1.
    ''' </summary>
    Private Function EntityHead(ByVal I As Integer) As String 'entity name and first delay: interarrival time and delay
        Dim theEntity As EntityClass = Entities(I)
        With theEntity
            EntityHead = .Name & ":"
            If Not .firstDelay Is Nothing Then
                EntityHead = EntityHead & .firstDelay.getName
                ListBx.SelectedIndex = indexOfDelay(.firstDelay) - 1
                EntityHead = EntityHead & ":" & .ExInterArrival.Expression
                listbx2.SelectedIndex = indexOfInterArr(.ExInterArrival.Expression)
            End If
        End With
    End Function
    ''' <summary>
    ''' Maps an interarrival expression to its kind's position in the second list: a number, even
    ''' with surrounding spaces (" 12 "), gives 0. Text containing "EXPO(", such as "EXPO(3)+1",
    ''' gives 1. Anything else, for example "UNIF(1,2)", gives 2.
    ''' </summary>
    Private Function indexOfInterArr(ByVal S As String) As Integer
        If IsNumeric(Trim(S)) Then
            Return 0
        ElseIf InStr(S, "EXPO(") > 0 Then
            Return 1
        End If
        Return 2
    End Function
    ''' <summary>
    ''' Opens the annotation dialog modally, titled with a fixed prefix plus the object name;
    ''' returns only after the user closes it.
    ''' </summary>
    Public Sub TakeAnnotation(ByVal forObject As String)
        '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
        Dim takeAtt As New AnnotationFrm
        takeAtt.Text = additionalContrlTxt(42) & forObject
        takeAtt.ShowDialog()
    End Sub
    '
    ''' <summary>
    ''' update (each time a step is menu clicked) the label and 
    ''' lists in the step. A local definition variable, 
    ''' ListBx, corresponds to the main list box in the implementation 
    ''' </summary>
    ''' <param name="I">The requested stage -- from the menu</param>
    ''' <remarks></remarks>
    Public Sub refreshStageNo(ByVal I As Integer)
        '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
        Dim k As Integer, kres As Integer
        Dim nn As Integer
        Dim cause As DelayClass.DelayCause
        ' Both lists are emptied, enabled and reset to single selection so that nothing from the
        ' previous page carries over; only ResourceDef switches to multiple selection.
        ListBx.Items.Clear()    'step control - title of the aspect
        ListBx.Enabled = True   'reset also the other list 
        listbx2.Items.Clear()    'step control - title of the aspect
        listbx2.Enabled = True   'reset also the other list 
        ListBx.SelectionMode = SelectionMode.One
        listbx2.SelectionMode = SelectionMode.One
        theForm.TextBox1.Text = ""
        '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
        ' this part concerns the entity counting in order: updating it only
        '1 -- Nentities.
        KeywordIndexString = ""  'may be changed if key word index exists
        '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
        Select Case I
            Case StepKind.EntityDef
                For k = 0 To Nentities - 1
                    ListBx.Items.Add(Entities(k).Name)  ' list of entities
                Next
                KeywordIndexString = "Entity List"
            Case StepKind.DeleyDef
                For k = 0 To Ndelays - 1
                    ListBx.Items.Add(Delays(k).getName)  ' list of delays
                Next
                KeywordIndexString = "Delay List"
            ' An existing layout window is reused and redrawn; otherwise one is created. Showing
            ' it and setting Normal also restores it if it was minimized.
            Case StepKind.DelayChart
                '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
                If Not DisplayF Is Nothing Then
                    DisplayF.Invalidate()
                Else
                    DisplayF = New LayoutFrm
                End If
                DisplayF.Show()
                DisplayF.WindowState = FormWindowState.Normal
                KeywordIndexString = "Outline Step"
            ' The left list holds the fixed delay causes and the right list every delay, each with
            ' its first item selected. Selecting index 0 on the right needs at least one delay,
            ' which the default model provides.
            Case StepKind.DelayReason
                '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
                For k = 0 To UBound(reasonString)
                    ListBx.Items.Add(reasonString(k))  ' list of entities. If we canot go out from this, all queing reasons ar villed
                Next
                ListBx.SelectedIndex = 0
                For k = 0 To Ndelays - 1
                    cause = Delays(k).getReason
                    listbx2.Items.Add(Delays(k).getName)  '
                Next
                listbx2.SelectedIndex = 0
                KeywordIndexString = "Causes Step"
            ' Resources are multi-select so a process can be given several at once. The right list
            ' holds only process delays, and the placeholder resource 0 is included.
            Case StepKind.ResourceDef
                '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
                ListBx.SelectionMode = SelectionMode.MultiSimple    'the dropped list enable seecting of more than one item
                For k = 0 To Ndelays - 1
                    If Delays(k).getReason = DelayClass.DelayCause.process Then
                        listbx2.Items.Add(Delays(k).getName)  'list of process and transport
                    End If
                Next
                For k = 0 To Nresources - 1
                    ListBx.Items.Add(Resources(k).Name)   'listof resources --- user empty
                Next
                KeywordIndexString = "Times and Resources Step"
            ' Starts at 1 to leave out the placeholder; the right list holds two fixed choices.
            Case StepKind.ResourceData
                For k = 1 To Nresources - 1
                    ListBx.Items.Add(Resources(k).Name)   'list of resources
                Next
                listbx2.Items.Add(additionalContrlTxt(40))
                listbx2.Items.Add(additionalContrlTxt(41))
                KeywordIndexString = "Data of Resources Step"
            Case StepKind.EntitiesData
                '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
                For k = 0 To Nentities - 1
                    ListBx.Items.Add(Entities(k).Name)  'list of titles
                Next
                For k = 0 To Ndelays - 1
                    listbx2.Items.Add(Delays(k).getName)
                Next
                KeywordIndexString = "Data of Entities Step"
            ' The left list shows only the delays that delaysWithManyEntries returns; the right
            ' list shows the queue selection rules.
            Case StepKind.DelayEntryRule
                '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
                Dim graphDelays() As DelayClass = Nothing
                Dim manyEntryDelays() As DelayClass = Nothing
                checkModelGraph(graphDelays)
                nn = delaysWithManyEntries(manyEntryDelays)  'manyEntryDelays - delays with several entries, nn - their count
                ' nn is the count that delaysWithManyEntries returns; only the first nn entries of
                ' manyEntryDelays are read.
                For k = 0 To nn - 1  'nn - size of manyEntryDelays 
                    ListBx.Items.Add(manyEntryDelays(k).getName)  'list of titles
                Next
                For kres = 0 To UBound(queueuSelectRule)
                    listbx2.Items.Add(queueuSelectRule(kres))
                Next
                KeywordIndexString = ""
            Case StepKind.DelayExitRule
                '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
                Dim graphDelays() As DelayClass = Nothing
                Dim manyExitDelays() As DelayClass = Nothing
                checkModelGraph(graphDelays)
                ' Only the first nn elements of manyExitDelays are read, as with the entry-rule
                ' page.
                nn = delaysWithManyExits(manyExitDelays)  ' delays with more than one copnsequatn
                For k = 0 To nn - 1  'nn - size of manyExitDelays 
                    ListBx.Items.Add(manyExitDelays(k).getName)   's
                Next
                KeywordIndexString = "Rules of Leaving Step"
            ' Every delay is listed on the left, since any delay can carry additional tasks.
            Case StepKind.AddionalTasks
                For k = 0 To Ndelays - 1
                    ListBx.Items.Add(Delays(k).getName)   ' list of delays
                Next
                ' The last two rows of addTaskOption are left out. With an upper bound of 8, rows
                ' 0 to 6 are listed. Only column 0 is shown.
                For kres = 0 To UBound(addTaskOption) - 2
                    listbx2.Items.Add(addTaskOption(kres, 0))
                Next
                KeywordIndexString = "Additional Tasks Step"
            ' When AllNames is Nothing the left list stays empty. Otherwise a symbol is listed
            ' only if its kind text matches one of five kinds: variable or attribute, attribute,
            ' variable, time function or stochastic. The right list holds the attribute types.
            Case StepKind.IdentifySymbols
                '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
                If Not AllNames Is Nothing Then
                    For k = 0 To UBound(AllNames, 2)
                        If AllNames(0, k) = varKindVerbose(varKinds.varOrAttr) Or AllNames(0, k) = varKindVerbose(varKinds.attribute) Or AllNames(0, k) = varKindVerbose(varKinds.variable) Or AllNames(0, k) = varKindVerbose(varKinds.timeFunc) Or AllNames(0, k) = varKindVerbose(varKinds.stochastic) Then
                            ListBx.Items.Add(AllNames(1, k))
                        End If
                    Next
                End If
                For kres = 0 To UBound(attribType)
                    listbx2.Items.Add(attribType(kres))
                Next
                KeywordIndexString = "Symbols Step"
            Case StepKind.CommonRes
                For I = 1 To Nresources - 1
                    If Not Resources(I).delalyUsing Is Nothing Then                         'the rersoiurce is user sp[ecific
                        If UBound(Resources(I).delalyUsing) > 0 Then
                            listbx2.Items.Add(Resources(I).Name) '
                        End If
                    End If
                Next
                KeywordIndexString = ""
            ' The left list holds queue-type delays. The right list holds delays caused by
            ' batching, synchronizing or a condition, and Cancel shows only when that list has at
            ' least one entry.
            Case StepKind.Qcharcteristics
                '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
                'next statement: any delay after can be spacified as dslayed reprresenting quueue
                For I = 0 To Ndelays - 1
                    If Delays(I).isQueueType Then
                        ListBx.Items.Add(Delays(I).getName)   'list of lists of dslayed/procees --- user specific
                    End If
                Next
                For k = 0 To Ndelays - 1
                    If Delays(k).getReason = DelayClass.DelayCause.batch Or Delays(k).getReason = DelayClass.DelayCause.synchronizing Or Delays(k).getReason = DelayClass.DelayCause.condition Then
                        listbx2.Items.Add(Delays(k).getName)   'list of lists of dslayed/proces+transport
                    End If
                Next
                If listbx2.Items.Count = 0 Then
                    cancelB.Visible = False
                Else
                    cancelB.Visible = True
                End If
                KeywordIndexString = ""
        End Select
        ' The help button is shown only for pages that set a keyword-index name.
        If KeywordIndexString = "" Then
            theForm.btnHelp.Visible = False
        Else
            theForm.btnHelp.Visible = True
        End If
        '0xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx1xxxxxxxx1xxxxxxxx2xxxxxxxx3xxxxxxxx4xxxxxxxx5xxxxxxxx6xxxxxxxx7xxxxxxxx8xxxxxxxx9xxx2x
    End Sub
End Module
