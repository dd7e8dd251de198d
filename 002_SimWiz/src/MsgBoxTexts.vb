''' <summary>
''' Holds the program's user-facing texts as arrays, with enums that name the array positions, and
''' shows them through MsgBox. Each enum names the indexes of one array beside it, so an enum value
''' and its array slot must stay in step whenever either is edited. The message subs look up a text
''' by enum value, take a heading from MsgBoxHeads and an icon from MsgStyleFromHead, and show the
''' box. Two-part messages wrap a caller's text between a stored prefix and suffix. SSSerrMsgBox
''' turns negative codes from the inbuilt simulator into a question: stop the run or go on.
''' </summary>
Module MsgBoxTexts
    ''' <summary>
    ''' Each row pairs an example model name (column 0) with its one-line description (column 1).
    ''' The "Super0..." row speaks of seven versions, and Super0HelpMsg holds seven entries.
    ''' </summary>
    Public ExampleHelpMsg(,) As String = {{"CallCenter", "Call center with operation policy that is different for different caller categories"}, {"Hospital", "Hospital emergency room with varying number of cases and manning during the day"}, {"Inventory", "Inventory management of a single type of goods"}, {"JobShop", "Routing differet jobs among work stations"}, {"RepairMan", "A single repairman taking care of breakedowns of several machines"}, {"Super0...", "Seven versions of a supermarket demonstrating the incremental development of models"}, {"Toll", "Toll gates with various modes of payement"}, {"Traffic", "Traffic light operation for a two lane road where one lane is under construction"}}

    ''' <summary>
    ''' One description per supermarket version, from the simplest model at index 0 to the part-time
    ''' cashier at index 6.
    ''' </summary>
    Public Super0HelpMsg() As String = {"The simplest model with detailed output", "Varying the arrival rate of customers", "Decisions and statistic collection", "Differentiating among customer types", "Resources and customers behavior", "Detailed output for improvements", "Part-time cashier"}

    ''' <summary>
    ''' Each item is one paragraph. Items 0 and 1 are prompts about documentation, contact and
    ''' sending a model file with a bug description. The rest are notices and the numbered licence
    ''' terms.
    ''' </summary>
    Public legalMsg() As String = {"Please, refer to the SimWizTutorial.pdf that provides the documention as well as many example of usage. The author offers simulation consulting services including technical guidance for modeling, statistics and evaluation of results. If you wish to contact the author press OK button.", _
    "Please, be sure to include the model file (.swm file) and the bug description in your mail!", _
    "Warning: This computer program is protected by copyright and patent laws and international treaties. Infringement of the End User License Agreement may result in severe civil and criminal penalties, and will be prosecuted to the maximum extent possible under the law.", _
    "Copyright 2007 Jane Q. Sample. All rights reserved. U.S. Patent Pending", _
    "SimWiz, SampleWare are trademarks of Jane Q. Sample, Microsoft Word, Excel are trademarks of Microsoft Corporation, Arena is trademark of Rockwell Software. All other trademarks are property of their respective owners.", _
    "BEFORE YOU CLICK ON THE 'YES' BUTTON AT THE END OF THIS DOCUMENT, CAREFULLY READ THE TERMS AND CONDITIONS OF THIS AGREEMENT. BY CLICKING ON THE 'YES' BUTTON, YOU ARE CONSENTING TO BE BOUND BY AND ARE BECOMING A PARTY TO THIS AGREEMENT. IF YOU DO NOT AGREE TO ALL OF THE TERMS OF THIS AGREEMENT, CLICK THE 'NO' BUTTON AND PROMPTLY RETURN THE PROGRAMS AND DOCUMENTATION.", _
    "END USER LICENSE AGREEMENT (EULA)", _
    "1. You acknowledge that no title to the intellectual property in the software is transferred to you. You further acknowledge that title and full ownership rights to the software will remain the exclusive property of the Author and you will not acquire any rights to the software except as expressly set forth in this license.", _
    "2. Permission is granted to use and copy this software for the sole purpose of simulation, including commercial simulations. Any other purpose is specifically prohibited.", _
    "3. For registered users, it is strictly prohibited to give your registration key to third parties. However, WITHOUT registration key SimWiz can be freely distributed. Registration can be removed any time by clicking 'Remove registration' in the Help menu.", _
    "4. You may not modify, translate, reverse engineer, decompile, disassemble (except to the extent applicable laws specifically prohibit such restriction), or create derivative works based on this software.", _
    "5. THIS SOFTWARE IS PROVIDED BY THE AUTHOR 'AS IS' AND ANY EXPRESS OR IMPLIED WARRANTIES, INCLUDING, BUT NOT LIMITED TO, THE IMPLIED WARRANTIES OF MERCHANTABILITY AND FITNESS FOR A PARTICULAR PURPOSE ARE DISCLAIMED. IN NO EVENT SHALL THE AUTHOR BE LIABLE FOR ANY DIRECT, INDIRECT, INCIDENTAL, SPECIAL, EXEMPLARY, OR CONSEQUENTIAL DAMAGES (INCLUDING, BUT NOT LIMITED TO, PROCUREMENT OF SUBSTITUTE GOODS OR SERVICES; LOSS OF USE, DATA, OR PROFITS; OR BUSINESS INTERRUPTION) HOWEVER CAUSED AND ON ANY THEORY OF LIABILITY, WHETHER IN CONTRACT, STRICT LIABILITY, OR TORT (INCLUDING NEGLIGENCE OR OTHERWISE) ARISING IN ANY WAY OUT OF THE USE OF THIS SOFTWARE, EVEN IF ADVISED OF THE POSSIBILITY OF SUCH DAMAGE", _
    "6. The license will terminate automatically if you fail to comply with the limitations described herein. On termination, you must remove registration key by clicking that item in the Help menu.", _
    "7. This License Agreement shall be construed in accordance with the laws of the State of Israel. Any disputes hereunder shall be adjudicated in the courts of Tel-Aviv, Israel."}


    ''' <summary>
    ''' Short status, label and hint texts. After the "Ready" and animation-help items come the
    ''' names of the animation controls, then hints for list-editing buttons, then input-check
    ''' messages such as the strictly-between-0-and-1 rule.
    ''' </summary>
    Public shortMsg() As String = {"Ready", "You can manage the animated run on the delay outline by the buttons in the last row. Animation speed and other aspects can be set by the menu Options>Animation. Please, place the plot and the main window so that the enire plot and the managing buttons do not hide each other. Finish animation by hitting the 'End' (rightmost) button at the bottom", "Go", "Step", "Fast forward", "Freeze", "Restart from beginning", "End", "Adds the name above to the list below", "Deletes a selected item from the list below", "Replaces a selected item from the list below with what is written above", "Moves up the selected item from the list below for editing", "Unselects an item from the list", "Erases all the items from the list", "Adds a remark to the selected item from the list", "Your selection takes effect only after pressing this button", "Input should be a number strictly between 0 and one.", "Wrong charcters in file name.", "Please, select a page", "Before remark the symbol must be classified (attribute, scalar, ...)"}

    ''' <summary>
    ''' The values are positions in MsgBoxHeads, so a new heading must be added to both at the same
    ''' position. MsgStyleFromHead also switches on these values to pick the icon.
    ''' </summary>
    Public Enum MsgBoxHeadTypes As Integer
        aboutExit = 0
        ArnaBug = 1
        IfErr = 2
        inputErr = 3
        readErr = 4
        runErr = 5
        cannotArena = 6
        cannotProcess = 7
        taskDone = 8
        verLimits = 9
        Byby = 10
        InbuiltErr = 11
        InvalidModel = 12
    End Enum


    ''' <summary>
    ''' Titles for the message boxes, index-matched to MsgBoxHeadTypes. For example, item 9
    ''' (verLimits) reads "Edition restrictions are violated", and SSSerrMsgBox also uses it
    ''' directly as MsgBoxHeads(9).
    ''' </summary>
    Public MsgBoxHeads() As String = {"About to exit program or open another model", "Bug in translating to Arena", "Error in function If(,,)", "Error in input", "Error in model file", "Error in run", "Model cannot be translated to Arena", "Request cannot be processed", "Task is done", "Edition restrictions are violated", "Model Saved", "Error while running inbuilt simulator", "Model is not valid"}

    ''' <summary>
    ''' Reasons a request cannot be carried out, indexed by cannitReqs and shown by
    ''' CannotProcessMsg. Item 13 has the same wording as OnePart(5), but the two are separate
    ''' strings, so editing one does not change the other.
    ''' </summary>
    Public ReqCannotProcess() As String = {"An item must be selected", "A row must be selected", "A symbol must be selected", "A resource must be selected", "A delay must be selected", "An entity must be selected", "An item must be selected from the right list", "A delay must be selected from the right list, but not the first one", "An item must be selected from the left list", "One item must be selected from each of the two lists", "No annotation is available for this delay's reason", "The last item cannot be deleted. You may replace it, however", "It is not allowed to select 'No resource' together with other resources. Please, unselect first the item 'No resource' and then select appropriate resources", "Due to syntax error the model cannot run. The syntax errors in the model are written on file 'SyntaxErrors.txt' in default direcory", "The model as is cannot be translated to Arena. Incompabilities with Arena are written on file 'ArenaIncompabilities.txt' in default direcory. You may, however to run the model with the inbuilt simulator.", _
    "Please, write number for maximum number of columns", "Please, write number for maximum number of rows", _
    "In the right list there must be at least two delays", "No field can remained empty, please enter both data", _
    "Selection rules involving queues or when entities are sent simultanously to each destination are valid only if all following delays are of queue types. This is not the case.", "Right hand side of an assignment cannot have any '=' sign. Replace it by the 'If()' function or the comparison operator '=='.", "An attribute must be chosen", "An entity must not be transferred from a delay with 0 wait or to a process that requires resources.", "The factor for resizing must be a number.", "The delay cannot be shrinked by so much", "One delay must be selected from the left list", "Both exceeded quantities must be positive numbers"}

    ''' <summary>
    ''' Names for ReqCannotProcess positions 0 to 26. CannotProcessMsg indexes the array with the
    ''' enum value directly, so each value must equal its array index.
    ''' </summary>
    Public Enum cannitReqs As Integer
        item = 0
        row = 1
        symbol = 2
        resource = 3
        delay = 4
        entity = 5
        right = 6
        not1 = 7
        left = 8
        both = 9
        noAnno = 10
        lastRemains = 11
        noResource = 12
        syntax = 13
        Aincompatible = 14
        WrMaxCols = 15
        WrMaxRows = 16
        rightMust2D = 17
        bothMustBeFull = 18
        eachMustBeQ = 19
        noEqualInFormula = 20
        mustAttrib = 21
        forbiddenTransfer = 22
        beautyMustNum = 23
        beautyTooLo = 24
        beautySelect = 25
        bothPositive = 26
    End Enum


    ''' <summary>
    ''' Each row is {prefix, suffix}, and twoPartsMsg shows prefix &amp; insertText &amp; suffix. An
    ''' empty suffix puts the inserted text at the end and an empty prefix puts it at the start; for
    ''' example, row 8 with "Q1" becomes "Q1 does not exist". Rows 3 and 29 hold the same text under
    ''' two enum names.
    ''' </summary>
    Public twoParts(,) As String = {{"in placing an added mudule #", ""}, {"ReadWrite and Separate modules of read interarrival times for ", " are not found"}, {"Error in Arena: ", ""}, {"If function's 2nd and 3rd arguments should be between 0 and ", ""}, _
    {"Number of entries must be ", ""}, {"Each enty must be between 1 and ", ""}, {"Entry ", " appears twice"}, {"Entity ", " has no first delay to go"}, {"", " does not exist"}, {"Cannot process [", "]"}, _
    {"No recognized delay name in [", "]"}, {"No released quantity is found in [", "]"}, {"No resource name is found in [", "]"}, {"Error in line [", "]"}, {"In [", "] X or Y are not numeric"}, _
    {"Error in random variate generation for ", ""}, {"Error in opening file, the reason is ", ""}, {"Under the name ", " in the folder that has the program SimWiz.exe"}, {"Under the name ", ""}, _
    {"The quantity must be a number. Resource ", " does not have a numeric quantity."}, {"Wrong function: ", ""}, {"Error in placing Arena modules for delay ", ""}, {"No module from which to connect connection #", ""}, {"No module to which to connect connection #", ""}, _
    {"Error is raised from ", " that is "}, {"Error in erasing original 0-delays at stage ", " iterate "}, _
    {"Error while processing Task of Delay ", ": "}, _
    {"Error while reconstructing connection in stage ", " in iterate "}, {"Delay ", " is waiting for collecting a batch or a condition or synchronizing. More than a single exit cannot be treaed. Please, change the model)"}, _
    {"If function's 2nd and 3rd arguments should be between 0 and ", ""}, _
    {"The current model has changed.", "Do you want to save the changes? (Cancel will not let SimWiz exit or open another model)"}, {"No legal entity in line [", "]"}, _
    {"If you wish to see erroneous lines at least one of the boxes must be checked. Do you wish to see the lines?", ""}, {"The erroneus lines are saved in file ", ""}, {"There are no delays before delays using resource ", " that wait for ths resource. Please, include such delays even if the wating is a fiction. This is necessary as the resources can be seized only in such delays."}, _
    {"Data was supposed to be read from file ", ". Such file could not be located on default drive or that file is used by another program. (Tip: give full pathname. Use the 'Browse'  button for this purpose.)"}, {"Non numeric data is found in file ", "."}, _
    {"In time function time duration must be positive. Please, correct line [", "]"}, {"In this time value must be non-negative. Please, correct line [", "]"}, _
    {"File name ", " cannot be found in the model or is misplaced."}, {"File ", " reached its end unexpectedly"}, {"No number is found in file ", ""}, _
    {"Dictionary file is kept in file ", ". You will need it when decoding the coded file."}, _
    {"Low and High values must be numbers. This is violated in row of ", "."}, _
    {"Low and High values must be integers. This is violated in row of ", "."}, _
    {"Low level should be strictly less than High value for the same parameter. This is violated in row of ", "."}}

    ''' <summary>
    ''' Row numbers into twoParts, 0 to 45, one per row. twoPartsMsg converts the value with CInt
    ''' and uses it as the first index, so inserting a row in the middle shifts the meaning of every
    ''' later name.
    ''' </summary>
    Public Enum twoPartsKind As Integer
        AerrAdded = 0
        AerrReadSepNotFound = 1
        Aerr = 2
        IfErr0N = 3
        InErrNumEntries = 4
        InErrBetw1and = 5
        InErrTwice = 6
        InErrEntryNo1st = 7
        InErrDoesNotExists = 8
        InErrCannotProc = 9
        InErrNoDelayWname = 10
        InErrNoReleasedQ = 11
        InErrNoResource = 12
        InErrWrong = 13
        InErrXYnotNum = 14
        RunErrRand = 15
        ReqFopen = 16
        savedUnderName = 17
        savedUnderPath = 18
        quantityMustNum = 19
        AwronngF = 20
        AplaceD = 21
        AnoModulFrom = 22
        AnoModulTo = 23
        Arased = 24
        A0delays = 25
        AtaskD = 26
        Areconstruct = 27
        ErrOnly1exit = 28
        InErrIf1N = 29
        beforeExit = 30
        noLegal = 31
        readErrsSee = 32
        readErrsInFile = 33
        NoSeizeD = 34
        noFile2read = 35
        noNumberinFile = 36
        timeFPos = 37
        timeNonNeg = 38
        noFileFound = 39
        fileEndFound = 40
        noNumInFile = 41
        dicFile = 42
        LoHiNotnumbrs = 43
        LoHiNotInts = 44
        LoLarger = 45
    End Enum


    ''' <summary>
    ''' Complete messages that need no inserted text, indexed by OnePartTypes and shown by
    ''' OnePartMsg, which takes the heading for item i from OnePartMsgHead(i). Items 25 and 40 hold
    ''' the same sentence, under verPrint and verNoSave.
    ''' </summary>
    Public OnePart() As String = {"in fixing positions", "in fixing names", "Cannot arrange Arena modules", "All cost data must be numeric", "All data must be numeric", "Due to syntax error the model cannot run. The syntax errors in the model are written on file 'SyntaxErrors.txt' in default direcory", "Each entry must be integer", "Each entry must be numeric", "If function does not end with bracket", "If function does not have a second argument", "If function does not start with 'If('", "If function's 2nd and 3rd arguments should be numeric", "If function's arguments should be all different", "No error is found in model", "No legal entity", "No maximum number is given as number, no limit on number of entities is assumed", "Nonpositive argument in Log()", "Nonpositive argument in Sqrt()", "Not each probabilities is between 0 and 1 (0 and 1 excluded) or sum to 1", _
    "Number of columns must be 2 or more to qualify matrix", "Number of rows must be 2 or more to qualify vector or matrix", "One of the rows must be marked", "Please double-click and arrange each module inside Areana", "Free (unregistered) edition cannot add more delays.", "Only Full edition can deal with material movement.", "Free (unregistered) edition saves small models only.", "Free (unregistered) edition runs small models only.", "Probabilities do not sum to exactly 1", "The combination is not allowed", "The model as is cannot be translated to Arena. Incompabilities with Arena are written on file 'ArenaIncompabilities.txt' in default direcory", "The syntax errors in the model are written on file 'SyntaxErrors.txt' in default direcory", _
    "There are not even 2 delays to synchronize; please redifine reasons of delays", "This item is NOT to be selected", "Empiric continous (CONT) function has bad number of arguments", "Empric discete (DISC) function has bad number of arguments", "Unknown function encountered", "You must have at least 1 replication with positive runlength and non-negative warm-up", "Zero divider", "Units of resources should be a number!", ". Try another name", "Free (unregistered) edition saves small models only.", "Cannot write syntax errors", "Start time of trace must be smaller than end time", "Trace is written on file '<Model Name>Trace.txt' in defaut directory.", "Simulation was finished before warmup time. No statistic was collected.", "The simulation encountered a state where there is no possbility of placing an entity in any delay. The simulation may continue by destroying such entities, but results become biased.", "This happened when an entity tried to enter delay ", "Do you want to stop simulation now?", "This happened when an entity tried to exit delay ", " at "}

    ''' <summary>
    ''' Each value indexes both OnePart and OnePartMsgHead. Adding a message therefore means adding
    ''' a text and its heading at the same position in both arrays.
    ''' </summary>
    Public Enum OnePartTypes As Integer
        AerrPos = 0
        AerrNam = 1
        AerrErrage = 2
        ierrCost = 3
        ierrData = 4
        reqSynWr = 5
        ierrAllInt = 6
        ierrAllNum = 7
        IfEnd = 8
        IfHave = 9
        IfStart = 10
        If23 = 11
        IfDifferent = 12
        DoneNoErr = 13
        ierrNoLegal = 14
        ierrNoMax = 15
        runLog = 16
        runSqrt = 17
        ierrNo01 = 18
        ierrNoCol2 = 19
        ierrNoRow2 = 20
        ierrMustMark = 21
        DoneArena = 22
        verDelay = 23
        verMatrial = 24
        verPrint = 25
        verRun = 26
        ierrSum1 = 27
        ierrCombi = 28
        reqTranA = 29
        DoneSyErrWr = 30
        ierrNo2Syn = 31
        ierrNoselect = 32
        runCont = 33
        runDisc = 34
        runUnknwnF = 35
        ierr1repl = 36
        ierr0div = 37
        ierrUnitNumber = 38
        ierrTrAnother = 39
        verNoSave = 40
        errCannotWrSyn = 41
        ierrStartFinish = 42
        doneEtrace = 43
        nothing2report = 44
        EntitesDestroy1 = 45
        EntitesDestroy2 = 46
        EntitesDestroy3 = 47
        EntitesDestroy4 = 48
        EntitesDestroy5 = 49
    End Enum


    ''' <summary>
    ''' Heading kind for each OnePart item, matched by position: entries 0-2 are ArnaBug, 8-12 are
    ''' IfErr, and 23-26 and 40 are verLimits. Through MsgStyleFromHead, the heading decides the
    ''' box's title and icon, and verLimits also decides whether OnePartMsg adds the buy prompt.
    ''' </summary>
    Private OnePartMsgHead() As MsgBoxHeadTypes = {MsgBoxHeadTypes.ArnaBug, MsgBoxHeadTypes.ArnaBug, MsgBoxHeadTypes.ArnaBug, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.cannotProcess, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.IfErr, MsgBoxHeadTypes.IfErr, MsgBoxHeadTypes.IfErr, MsgBoxHeadTypes.IfErr, MsgBoxHeadTypes.IfErr, MsgBoxHeadTypes.taskDone, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.inputErr, _
    MsgBoxHeadTypes.runErr, MsgBoxHeadTypes.runErr, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.taskDone, MsgBoxHeadTypes.verLimits, MsgBoxHeadTypes.verLimits, MsgBoxHeadTypes.verLimits, MsgBoxHeadTypes.verLimits, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.cannotProcess, _
    MsgBoxHeadTypes.taskDone, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.runErr, MsgBoxHeadTypes.runErr, MsgBoxHeadTypes.runErr, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.runErr, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.verLimits, MsgBoxHeadTypes.cannotProcess, MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.taskDone, MsgBoxHeadTypes.taskDone, _
    MsgBoxHeadTypes.inputErr, MsgBoxHeadTypes.runErr}

    ''' <summary>
    ''' Item 0 ends in a space and items 1 to 5 start with one. A condition's text placed between
    ''' item 0 and one other item therefore reads as a sentence, as in "In condition " &amp; c &amp;
    ''' " bad numbers as arguments".
    ''' </summary>
    Public ifErrStr() As String = {"In condition ", " no If function is found", " argument is not a number", " no condition part is found", " same delay is referred by different arguments", " bad numbers as arguments"}

    ''' <summary>
    ''' Only pre is given a value. The following members count up from 1 to 5 and match ifErrStr
    ''' items 1 to 5, so reordering members changes which text is picked.
    ''' </summary>
    Public Enum ifErrStrKind As Integer
        pre = 0
        nifsErr
        noNumErr
        noCondErr
        del2
        badRange
    End Enum


    ''' <summary>
    ''' As in twoParts, each row is {prefix, suffix} around a name or number. Rows 6 and 7 have an
    ''' empty suffix, and row 6 is a full sentence on its own.
    ''' </summary>
    Public ruleErrStr(,) As String = {{"Number of different delays in ", " should be "}, {"All items in ", " should be numbers"}, {"Not all elements in ", " are in the range 1 to "}, {"The index ", " appears twice in "}, {"Probability in ", " is not in [0,1]"}, {"Probabilities do not add up to 1 in ", ""}, {"No sequence is defined for each entity", ""}, {"There are entities that are not directed anywhere in ", ""}}

    ''' <summary>
    ''' Row indexes of ruleErrStr. The members count up from noN = 0 to noEntN = 7.
    ''' </summary>
    Public Enum ruleErrKind As Integer
        noN = 0
        noNum
        outR
        is2
        noPr
        no1
        spNoth
        noEntN
    End Enum


    ''' <summary>
    ''' Items 0 and 1 open the message, item 2 joins it to the error text, items 3 to 19 are the
    ''' error texts picked by the negated code, and item 20 ends with the stop question.
    ''' SSSerrMsgBox returns early for codes -2 and above and for -20 and below, so a code never
    ''' selects items 0 to 2 or 20.
    ''' </summary>
    Public SSSerrTxt() As String = {"During running at ", "While processing delay at ", " the following error is encountered: ", "wrong arguments", "cannot allocate", "no initialization", "wrong queue index", "wrong discipline found", "entity not found", "no current entity", "wrong entity index", "wrong rank number", "wrong attribute number", "there is already a current entity", "wrong handle", "too many entities at same time", "entity not in calendar", "queue is empty", "second initialialization is not allowed", "entity is already in a queue or calendar", ". Do you want to stop here?"}


    ''' <summary>
    ''' Returns True to let the run go on and False to stop it, boxed as Object. The message gives
    ''' the time from BasicEntityNet.getTime(), formatted by MyFormat with ColWidthTime and
    ''' decPlacesTime, and includes delayName when one is given.
    ''' </summary>
    Public Function SSSerrMsgBox(ByVal delayName As String, ByVal ReturnedValue As Integer) As Object
        ' Codes of -2 and above are not errors, and codes of -20 and below have no text, so
        ' both return True and the run goes on with no dialog. Otherwise code -n picks
        ' SSSerrTxt(n); for example -17 gives "queue is empty".
        If (ReturnedValue >= -2) Or (-ReturnedValue >= UBound(SSSerrTxt)) Then Return True

        Dim mess As String
        ' An empty delayName gives the "During running at" form with no delay. Otherwise "While
        ' processing delay at", the time and the name are joined. Example: code -17 with no delay
        ' shows "During running at <time> the following error is encountered: queue is empty. Do
        ' you want to stop here?".
        If delayName = "" Then
            mess = SSSerrTxt(0) & MyFormat(BasicEntityNet.getTime(), ColWidthTime, decPlacesTime) & SSSerrTxt(2) & SSSerrTxt(-ReturnedValue) & SSSerrTxt(20)
        Else
            mess = SSSerrTxt(1) & MyFormat(BasicEntityNet.getTime(), ColWidthTime, decPlacesTime) & delayName & SSSerrTxt(2) & SSSerrTxt(-ReturnedValue) & SSSerrTxt(20)
        End If
        ' Code -15's text is "too many entities at same time". Only when VersionLetter is "0" does
        ' this code get the edition-limit box in place of the usual question.
        If (ReturnedValue = -15) And (VersionLetter = "0") Then ' the edition reached maximal size
            ' extraMsgTxt(6) and (7) explain the entity limit and ask the user to press OK to buy
            ' a key, under heading 9. OK opens the purchase page through openWrittenFile and
            ' returns False, so the run stops.
            If MsgBox(extraMsgTxt(6) & vbCrLf & extraMsgTxt(7), MsgBoxStyle.OkCancel, MsgBoxHeads(9)) = MsgBoxResult.Ok Then
                openWrittenFile("https://www.regnow.com/softsell/nph-softsell.cgi?item=PRODUCT_ID")
                Return False
            End If
        Else
            ' The question ends with "Do you want to stop here?", so Yes maps to False (stop) and
            ' No maps to True (go on).
            If MsgBox(mess, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, MsgBoxHeads(MsgBoxHeadTypes.InbuiltErr)) = MsgBoxResult.Yes Then
                Return False
            Else
                Return True
            End If
        End If
    End Function


    ''' <summary>
    ''' Informational headings get Information and a read error gets Exclamation. Every other value,
    ''' including any unlisted one, falls to Critical. OnePartMsg relies on verLimits mapping to
    ''' Information (64), so that adding 1 gives OkCancel.
    ''' </summary>
    Private Function MsgStyleFromHead(ByVal I As MsgBoxHeadTypes) As MsgBoxStyle
        Select Case I
            Case MsgBoxHeadTypes.aboutExit, MsgBoxHeadTypes.Byby, MsgBoxHeadTypes.taskDone, MsgBoxHeadTypes.verLimits
                Return MsgBoxStyle.Information
            Case MsgBoxHeadTypes.readErr
                Return MsgBoxStyle.Exclamation
            Case Else
                Return MsgBoxStyle.Critical
        End Select
    End Function


    ''' <summary>
    ''' The heading is passed apart from the text row, so one row can appear under different titles
    ''' and icons. For example, InErrTwice with "4" and inputErr shows "Entry 4 appears twice" in a
    ''' Critical "Error in input" box.
    ''' </summary>
    Public Sub twoPartsMsg(ByVal I As twoPartsKind, ByVal insertText As String, ByVal header As MsgBoxHeadTypes)
        Dim sty As MsgBoxStyle = MsgStyleFromHead(header)
        Dim Msg As String = twoParts(CInt(I), 0) & insertText & twoParts(CInt(I), 1)
        MsgBox(Msg, sty, MsgBoxHeads(header))
        ' Read errors are also appended to ErrRepFileOnSaveFile after the box closes, one per
        ' line, so successive read errors accumulate there.
        If header = MsgBoxHeadTypes.readErr Then ErrRepFileOnSaveFile &= Msg & vbCrLf
    End Sub

    ''' <summary>
    ''' Always Critical with the cannotProcess heading. The enum value is used as the array index as
    ''' it stands.
    ''' </summary>
    Public Sub CannotProcessMsg(ByVal I As cannitReqs)
        MsgBox(ReqCannotProcess(I), MsgBoxStyle.Critical, MsgBoxHeads(MsgBoxHeadTypes.cannotProcess))
    End Sub

    Public Sub OnePartMsg(ByVal I As OnePartTypes)
        Dim head As MsgBoxHeadTypes = OnePartMsgHead(CInt(I))
        Dim sty As MsgBoxStyle = MsgStyleFromHead(head)
        If head = MsgBoxHeadTypes.verLimits Then
            ' sty is Information (64) here, so sty + 1 is 65, which is Information with OkCancel;
            ' OK opens the purchase page and Cancel just closes the box. Example: verRun (26) maps
            ' to verLimits and shows "Free (unregistered) edition runs small models only."
            ' followed by the buy prompt.
            If MsgBox(OnePart(CInt(I)) & vbCrLf & extraMsgTxt(7), sty + 1, MsgBoxHeads(head)) = MsgBoxResult.Ok Then
                openWrittenFile("https://www.regnow.com/softsell/nph-softsell.cgi?item=PRODUCT_ID")
            End If
        Else
            ' Other headings give a plain box whose result is not read.
            MsgBox(OnePart(CInt(I)), sty, MsgBoxHeads(head))
        End If
    End Sub

    ''' <summary>
    ''' Further texts used by index elsewhere. Items 6 and 7 are combined in SSSerrMsgBox, and item
    ''' 7 is also appended to edition-limit messages in OnePartMsg, so their positions must not
    ''' move.
    ''' </summary>
    Public extraMsgTxt() As String = {"Saving results of simulation", _
                                "Without saving now the results of simulation they are lost forever. Do you want to save them?", _
                                "Maximal line length must be larger than 20", _
                                "Substream number must be between 0 and 21,470 clusive, prefabely low.", _
                                "This key is for upgrading Professional to Full edition, but present edition is not Professional, so the key is useless.", _
                                "Encoding/decoding is possible only in Full edition.", _
                                "Number of entities exceeds the limit for Free (unregistered) edition.", _
                                "If you wish to buy a registeration key to Professional/Full edition, you have to be connected to the internet and press the OK buton.", _
                                "Do you want to remove your registration permanently?", _
                                "No control parameters are defined. At least one should be defined.", _
                                "No response is defined."}

End Module
