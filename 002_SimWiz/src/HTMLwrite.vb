' Writes an HTML page describing a simulation model to a file that is already open, then closes
' it. WriteHTML writes the page head and an image map built from the shape markup of delays, their
' pre/post tasks and connections. It then writes a four-column table of the non-graphic objects
' that NonGraphObjs collects. For each cell, infoE, InfoR, infoA or infoO builds a label/value
' array; HTMLtabulate turns it into a nested table, which is stored in the module-level HTMLdet
' list and linked to an anchor named after its list index. After the table, the stored details are
' written in the same order, with inbuilt function names turned into help links by addHelps. The
' info functions also fill a parallel Stage array with a GlobalStepping.StepKind for each row.
Option Strict Off
Option Explicit On
Module HTMLwrite
    ''' <summary>
    ''' One detail section: headLine is the object's display name and contents is the HTML table
    ''' built for it; its position in HTMLdet gives the anchor number.
    ''' </summary>
    Public Structure HTMLdetail
        Dim headLine As String
        Dim contents As String
    End Structure

    ''' <summary>
    ''' Says what kind of model object an obj2 reference points at, which decides how infoO reads
    ''' the object and which StepKind its rows get.
    ''' </summary>
    Public Enum placeKind
        entity
        delay
        resource
        attrib
        sched
        pre
        post
    End Enum

    ''' <summary>
    ''' A late-bound reference to a model object together with its kind; Tobj is only read when at
    ''' is pre or post, where the task's lines supply the file details.
    ''' </summary>
    Public Structure obj2
        Dim ERDobj As Object
        Dim at As placeKind
        Dim Tobj As TaskClass
    End Structure

    Public Structure infoStruct
        Dim stage As GlobalStepping.StepKind
        Dim col1 As String
        Dim col2 As String
    End Structure

    ''' <summary>
    ''' Filled by WriteHTML while the object table is written and read back afterwards; an entry's
    ''' index is the number in both its "#L" link and its "L" anchor, so entries must keep their
    ''' order between the two passes.
    ''' </summary>
    Public HTMLdet() As HTMLdetail

    ''' <summary>
    ''' Suffixes, plus a prefix at index 5, that NonGraphObjs appends to names and that infoA and
    ''' infoO search for to recover the plain name and pick the detail builder; the indices are used
    ''' directly, so entries must keep their positions.
    ''' </summary>
    Public SymblTypeStr() As String = New String(9) {" (array)", " (undefined)", " (attrbute)", " (time function)", " (stochastic)", "Time function of ", " (statistic)", " (input file)", " (output file)", " (sum)"}

    ''' <summary>
    ''' Captions addressed by fixed index throughout the module, for example 3 is the note label and
    ''' 60 the no-information caption that suppresses a detail section; adding or removing an entry
    ''' shifts every later index.
    ''' </summary>
    Public HTMLtext() As String = New String(63) {"Click delay boxes, task balls or arrows in picture or non-graphic object names in the table below to get their details", _
                                                   "Process ", "Queue ", "Note:", "Waits for:", _
                                                        "Discipline:", "Priority:", "Entites can exit if:", "Duration:", _
                                                        "Resources:", "Enters to:", "Inter-arrival time:", "Is repated cyclically:", _
                                                        "Is rewound:", "Kept resources:", "Entering entity types:", "Capacity:", "Process(es) using:", _
                                                        "Failures:", "Others using resource:", "Definition:", "Path name:", "Entity types", _
                                                        "Resources", "Expressions", "Other objects", "See schedule among expressions", _
                                                        "Failure depends on:", "number of uses", "time of usage", "time since last repair", _
                                                        "Time/number between failures:", "Downtime:", "Enters to:", "Time between arrivals:", _
                                                        "Read from ", "Time dependent, see among Expressions", "Duration", "Value", _
                                                        "When finished starts anew", "When finished value remains at", "Rewound:", "YES", _
                                                        "Purpose:", "Reading ", "Writing ", "Used by:", _
                                                        "processing time", "inter-arrival time", "on exit ", "on entry ", _
                                                        "Exit from ", "Double-click delay boxes, task balls or arrows to display details.", "<br>Click for <a href=""http://simhelp.example/HelpFuncs/SimulationModel.html"" target=""_blank"">general help</a> or help for <a href=""http://simhelp.example/HelpFuncs/Functions.html"" target=""_blank"">functions/inbuilt attributes</a>", _
                         "<BR>(Clicking graphic objects uses a script. Scripts should be enabled to see their effect)", "Model outline:", "Back", "Non-graphic objects:", _
                         "At entry to ", "At exit from ", "No information is available", "Exit from ", "Details:", "Color:"}

    ''' <summary>
    ''' Head1 ends with the opening of the title tag, so the model name and HeadMeta(0), which
    ''' closes the title, are joined to its last element on one line.
    ''' </summary>
    Private Head1() As String = New String() {"<html>", "<head>", "<meta http-equiv=""Content-Type""" & "content=""text/html; charset=windows-1252"">", "<title>Model of "}
    Private HeadMeta() As String = New String() {"</title>", "<meta name=""description"" content=""Simulation Wizard Model Description"">", "<meta name=""keywords"" content=""Simulation Wizard, SimWiz"">", "<meta name=""author"" content=""Dana Miller"">"}
    Private HeadScript() As String = New String() {"<script language=""JavaScript"">", "<!-- begin script", "var windowNote;", "function showNote(title, message, colorBack, myback, textColor, typeFont, sizeFont) {", _
                               "windowNote = window.open('','Note','toolbar=no,location=no,directories=no,status=no,scrollbars=yes,resizable=yes,copyhistory=no,' + 'width=400' + ',height=100');", "text = '<' + 'HEAD' + '><' + 'TITLE' + '>' + title + '</' + 'TITLE' + '><' + '/HEAD' + '><' + 'BODY BACKGROUND=' + '""' + myback + '""' + ' BGCOLOR=' + '""' + colorBack + '"">';", _
                               "text +='<FONT FACE=""' + typeFont +'""';", "text += ' SIZE=' + sizeFont;", _
                               "text += ' COLOR=' + '""' + textColor +'"">';", "text += message + '</FONT>';", "text += '</' + 'BODY' + '><' + '/HTML' + '>';", _
                               "windowNote.document.write(text);", "windowNote.focus();", "windowNote.document.close();", "}", "//  end script -->", "</script>"}
    Private HeadEnd() As String = New String() {"</head>", "<body>"}
    ''' <summary>
    ''' Pieces of the model image tag; WriteHTML puts the model name, the picture width, its height
    ''' and the model name again between them, and Head4(0) closes the tag and names the map.
    ''' </summary>
    Private head30 As String = "<br><img src=""", head31 As String = ".gif"" border=""2"" width=""", head32 As String = """ height=""", head33 As String = """ alt=""Model of "
    ''' <summary>
    ''' Element 3 reads HTMLtext(57) while the module initialises; this works because HTMLtext is
    ''' declared earlier and so is initialised first.
    ''' </summary>
    Private Head4() As String = New String() {""" align=""middle"" usemap=""#shapes"">", "<map name=""shapes"">", "</map>", "<BR><BR><B>" & HTMLtext(57) & "</B><table border=2>", "</table>", "</body>", "</html>"}

    ''' <summary>
    ''' Three parts of a help link: the text before the help page name, the text between the page
    ''' name and the visible name, and the closing tag.
    ''' </summary>
    Private htmlHelpStr() As String = New String() {"<a href=""http://simhelp.example/HelpFuncs/", ".html"" target=""_blank"">", "</a>"}

    ''' <summary>
    ''' Appends one empty column to a two-row label/value array and one zero entry to the parallel
    ''' Stage array, returning the new index; a Nothing array starts as a single column at index 0.
    ''' Only the last dimension grows, which is the only one ReDim Preserve may change.
    ''' </summary>
    Private Function nextRow(ByRef ret As String(,), ByRef Stage As Integer()) As Integer
        If ret Is Nothing Then
            nextRow = 0
            ReDim ret(1, nextRow)
            ReDim Stage(nextRow)
        Else
            nextRow = UBound(ret, 2) + 1
            ReDim Preserve ret(1, nextRow)
            ReDim Preserve Stage(nextRow)
        End If
    End Function

    ''' <summary>
    ''' Lists a schedule as a duration/value table: a heading row, one row per schedule column, then
    ''' a row saying whether the schedule repeats or which value remains after it ends. A schedule
    ''' with 3 columns yields 5 rows.
    ''' </summary>
    Private Function InfoTimeFunction(ByVal S As ScedulClass, ByVal is4Entity As Boolean, ByVal is4Resource As Boolean, ByRef Stage() As Integer) As String(,)
        Dim i As Integer, k As Integer, ret As String(,) = Nothing
        k = nextRow(ret, Stage)
        ret(0, k) = HTMLtext(37)
        ret(1, k) = HTMLtext(38)
        ' Row 0 of the schedule grid feeds the duration column and row 1 the value column,
        ' matching the heading row.
        For i = 0 To UBound(S.Scedule, 2)
            k = nextRow(ret, Stage)
            ret(0, k) = S.Scedule(0, i)
            ret(1, k) = S.Scedule(1, i)
        Next
        k = nextRow(ret, Stage)
        ' A periodic schedule gets only the restart caption with an empty value; otherwise the
        ' value kept after the schedule is shown trimmed.
        If S.periodicSchedule Then
            ret(0, k) = HTMLtext(39)
            ret(1, k) = ""
        Else
            ret(0, k) = HTMLtext(40)
            ret(1, k) = Trim(S.varAfterSchedule)
        End If
        ' Stage is rebuilt without Preserve to the final row count, and every row gets the same
        ' kind; the entity flag wins if both flags are set.
        ReDim Stage(UBound(ret, 2))
        For i = 0 To UBound(Stage)
            If is4Entity Then
                Stage(i) = GlobalStepping.StepKind.EntitiesData
            ElseIf is4Resource Then
                Stage(i) = GlobalStepping.StepKind.ResourceData
            Else
                Stage(i) = GlobalStepping.StepKind.IdentifySymbols
            End If
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Builds one row per array element in row-major order, so element (i, j) lands at index
    ''' (i-1)*Ncol + (j-1); with maxRowN 1 and maxColN 2 there are 6 rows and element (2, 1) is at
    ''' index 3. Returns Nothing, leaving Stage untouched, when there is no attribute or no
    ''' expression grid.
    ''' </summary>
    Public Function infoArray(ByVal A As AttribClass, ByRef Stage() As Integer) As String(,)
        Dim Nrow As Integer, Ncol As Integer, i As Integer, j As Integer, ii As Integer
        Dim rowBase As AttribClass.indexKind, colBase As AttribClass.indexKind
        Dim ret(,) As String

        If A Is Nothing Then
            Return Nothing

        ElseIf A.Ex Is Nothing Then
            Return Nothing

        Else
            Nrow = A.maxRowN + 1
            Ncol = A.maxColN + 1
            rowBase = A.rowIndexKind
            colBase = A.colIndexKind
            ReDim ret(1, Nrow * Ncol - 1)

            ii = 0
            For i = 1 To Nrow
                For j = 1 To Ncol
                    ret(0, ii) = Form1helperModule.arrayLHSStr(A.name, rowBase, colBase, Ncol, i, j)
                    ' Elements beyond the stored expression grid are shown as "0".
                    If UBound(A.Ex, 1) >= (i - 1) And UBound(A.Ex, 2) >= (j - 1) Then
                        ret(1, ii) = A.Ex(i - 1, j - 1).Expression
                    Else
                        ret(1, ii) = "0"
                    End If
                    ii = ii + 1
                Next
            Next
            ReDim Stage(UBound(ret, 2))
            For ii = 0 To UBound(Stage)
                Stage(ii) = GlobalStepping.StepKind.IdentifySymbols
            Next
            Return ret
        End If
    End Function

    ''' <summary>
    ''' Recovers an expression's name from the display name built by NonGraphObjs and dispatches on
    ''' its marker. Names with no recognised marker, such as single variables shown as "name =
    ''' expression", attributes and stochastic symbols, get Nothing, so WriteHTML prints them
    ''' without a link.
    ''' </summary>
    Public Function infoA(ByVal S As String, ByRef Stage() As Integer) As String(,)
        Dim A As AttribClass, E As EntityClass, ii As Integer

        If S Is Nothing Then
            Return Nothing

        ElseIf S = "" Then
            Return Nothing

        ElseIf InStr(S, SymblTypeStr(5)) = 1 Then
            ii = Len(SymblTypeStr(5))
            If Len(S) <= ii Then
                Return Nothing
            Else
                S = Trim(Mid(S, ii + 1))
                Dim R As ResourceClass = Find.resourceClassByName(S, False, "")
                If R Is Nothing Then
                    E = Find.entityClassByName(S, "")
                    If E Is Nothing Then
                        Return Nothing
                    Else
                        Return InfoTimeFunction(E.Scedule, True, False, Stage)
                    End If
                Else
                    Return InfoTimeFunction(R.Scedule, False, True, Stage)
                End If
            End If

        ElseIf InStr(S, SymblTypeStr(0)) > 0 Then
            ii = InStr(S, SymblTypeStr(0))
            ' A suffix found at position 1 leaves no name to look up.
            If ii <= 1 Then
                Return Nothing
            Else
                S = Trim(Mid(S, 1, ii - 1))
                A = Find.attribClassByName(S, True, False, NameInventory.varKinds.variable)
                Return infoArray(A, Stage)
            End If

        ElseIf InStr(S, SymblTypeStr(3)) > 0 Then
            ' A time function's rows are tagged IdentifySymbols because neither the entity flag
            ' nor the resource flag is passed.
            A = Find.attribClassByName(Trim(Mid(S, 1, InStr(S, SymblTypeStr(3)) - 1)), True, False, NameInventory.varKinds.timeFunc)
            If A IsNot Nothing Then
                Return InfoTimeFunction(A.Scedule, False, False, Stage)
            Else
                Return Nothing
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Describes an input or output file from its display name: the text before the file suffix is
    ''' used to collect the objects that use the file. The path, rewind and purpose rows come from
    ''' the first object found; the "Used by" row lists the names of all of them. A missing suffix
    ''' (InStr gives 0) or one at position 1 yields Nothing.
    ''' </summary>
    Public Function infoO(ByVal S As String, ByRef Stage() As Integer) As String(,)
        Dim i As Integer, k As Integer, rr As String(,)
        Dim O() As obj2
        Dim E As EntityClass, D As DelayClass


        i = InStr(S, SymblTypeStr(7))
        If i = 0 Then i = InStr(S, SymblTypeStr(8))
        If i < 2 Then
            Return Nothing
        Else
            S = Trim(Mid(S, 1, i - 1))
        End If
        O = Find.ObjectsUsingFileByName(S)
        ' When the lookup gives Nothing, WriteHTML shows the file name as plain text.
        If O Is Nothing Then Return Nothing
        ReDim rr(1, 0)
        rr(0, 0) = HTMLtext(21)
        ' The path text is taken from where the first user keeps it: a delay's duration
        ' expression, an entity's inter-arrival expression or a task's second line.
        Select Case O(0).at
            Case placeKind.delay
                D = O(0).ERDobj
                rr(1, 0) = D.ExDuration.Expression
            Case placeKind.entity
                E = O(0).ERDobj
                rr(1, 0) = E.ExInterArrival.Expression
            Case placeKind.post, placeKind.pre
                rr(1, 0) = O(0).Tobj.secondLine
        End Select

        Dim rewound As Boolean 'in a delay/entity
        Select Case O(0).at
            Case placeKind.delay
                D = O(0).ERDobj
                rewound = D.rewind
            Case placeKind.entity
                E = O(0).ERDobj
                rewound = E.rewind
            ' For a pre or post task, reading from the file counts as rewound and writing does
            ' not.
            Case placeKind.pre, placeKind.post
                If O(0).Tobj.getKind = TaskClass.taskKind.Read Then
                    rewound = True
                Else
                    rewound = False
                End If
            Case Else
                rewound = False
        End Select
        If rewound Then
            k = UBound(rr, 2) + 1
            ReDim Preserve rr(1, k)
            rr(0, k) = HTMLtext(41)
            rr(1, k) = HTMLtext(42)
        End If
        k = UBound(rr, 2) + 1
        ReDim Preserve rr(1, k)
        rr(0, k) = HTMLtext(46)
        rr(1, k) = ""

        For i = 0 To UBound(O)
            ' ERDobj is declared as Object, so name is resolved at run time, which Option Strict
            ' Off allows for any object kind.
            rr(1, k) = rr(1, k) & O(i).ERDobj.name
            If i < UBound(O) Then rr(1, k) = rr(1, k) & ", "
        Next

        k = UBound(rr, 2) + 1
        ReDim Preserve rr(1, k)
        rr(0, k) = HTMLtext(43)
        rr(1, k) = ""

        ' The purpose joins "Reading " or "Writing " with what is read: a delay reads processing
        ' times, an entity reads inter-arrival times, and a task reads or writes on exit or on
        ' entry followed by its first line. For a task of any other kind the purpose stays empty.
        ' A rewound delay reading durations gives four rows: path name, rewound YES, used by and
        ' purpose.
        Select Case O(0).at
            Case placeKind.delay
                rr(1, k) = HTMLtext(44) & HTMLtext(47)
            Case placeKind.entity
                rr(1, k) = HTMLtext(44) & HTMLtext(48)
            Case placeKind.post
                If O(0).Tobj.getKind() = TaskClass.taskKind.Read Then
                    rr(1, k) = HTMLtext(44) & HTMLtext(49) & O(0).Tobj.firstLine
                ElseIf O(0).Tobj.getKind() = TaskClass.taskKind.Write Then
                    rr(1, k) = HTMLtext(45) & HTMLtext(49) & O(0).Tobj.firstLine
                End If
            Case placeKind.pre
                If O(0).Tobj.getKind() = TaskClass.taskKind.Read Then
                    rr(1, k) = HTMLtext(44) & HTMLtext(50) & O(0).Tobj.firstLine
                ElseIf O(0).Tobj.getKind() = TaskClass.taskKind.Write Then
                    rr(1, k) = HTMLtext(45) & HTMLtext(50) & O(0).Tobj.firstLine
                End If
        End Select

        ' Every row gets one StepKind chosen from the first user's kind; for kinds not listed, the
        ' entries stay zero.
        ReDim Stage(UBound(rr, 2))
        For k = 0 To UBound(Stage)
            Select Case O(0).at
                Case placeKind.delay
                    Stage(k) = GlobalStepping.StepKind.ResourceDef
                Case placeKind.entity
                    Stage(k) = GlobalStepping.StepKind.EntitiesData
                Case placeKind.post, placeKind.pre
                    Stage(k) = GlobalStepping.StepKind.AddionalTasks
            End Select
        Next
        Return rr
    End Function

    ''' <summary>
    ''' Rows are added only for settings that differ from their defaults, each through nextRow so
    ''' that Stage grows in step. The colour row is always added, so the result is never Nothing and
    ''' every entity cell in WriteHTML becomes a link.
    ''' </summary>
    Public Function infoE(ByVal E As EntityClass, ByRef Stage() As Integer) As String(,)
        Dim ii As Integer, ret As String(,) = Nothing

        If E.remName <> "" Then
            ii = nextRow(ret, Stage)
            ret(0, ii) = HTMLtext(3)
            ret(1, ii) = E.remName
            Stage(ii) = GlobalStepping.StepKind.EntityDef
        End If
        If E.firstDelay IsNot Nothing Then
            ii = nextRow(ret, Stage)
            ret(0, ii) = HTMLtext(33)
            ret(1, ii) = E.firstDelay.getName
            Stage(ii) = GlobalStepping.StepKind.EntitiesData
        End If
        ' A schedule takes precedence over an inter-arrival expression; when the entity is not
        ' internally generated, the expression is prefixed with "Read from ".
        If E.Scedule IsNot Nothing Then
            ii = nextRow(ret, Stage)
            ret(0, ii) = HTMLtext(34)
            ret(1, ii) = HTMLtext(36)
            Stage(ii) = GlobalStepping.StepKind.EntitiesData
        ElseIf (Not E.innerGener) And (Not E.ExInterArrival Is Nothing) Then
            ii = nextRow(ret, Stage)
            ret(0, ii) = HTMLtext(34)
            ret(1, ii) = HTMLtext(35) & E.ExInterArrival.Expression
            Stage(ii) = GlobalStepping.StepKind.EntitiesData
        ElseIf Not E.ExInterArrival Is Nothing Then
            ii = nextRow(ret, Stage)
            ret(0, ii) = HTMLtext(34)
            ret(1, ii) = E.ExInterArrival.Expression
            Stage(ii) = GlobalStepping.StepKind.EntitiesData
        End If

        Dim S() As String
        ' The labels for the arrivals-per-arrival, maximum-arrivals, first-arrival and
        ' holding-cost rows come from one headline text split at "|", in that order.
        StringPlus.brakeToSubs(Texts.headline(7, 1), "|", S)
        If Not E.ExEntPerArr Is Nothing Then
            ' These checks compare trimmed expression text, so a value written as "1.0" or "0.0"
            ' is still listed.
            If Trim(E.ExEntPerArr.Expression) <> "1" Then     'Written only if not 1
                ii = nextRow(ret, Stage)
                ret(0, ii) = Trim(S(0))
                ret(1, ii) = E.ExEntPerArr.Expression
                Stage(ii) = GlobalStepping.StepKind.EntitiesData
            End If
        End If
        If Not E.ExMaxArr Is Nothing Then
            If Trim(E.ExMaxArr.Expression) <> "" Then
                ii = nextRow(ret, Stage)
                ret(0, ii) = Trim(S(1))
                ret(1, ii) = E.ExMaxArr.Expression
                Stage(ii) = GlobalStepping.StepKind.EntitiesData
            End If
        End If
        If Not E.ExFirstArr Is Nothing Then                     'Written only if not 0
            If Trim(E.ExFirstArr.Expression) <> "0" Then
                ii = nextRow(ret, Stage)
                ret(0, ii) = Trim(S(2))
                ret(1, ii) = E.ExFirstArr.Expression
                Stage(ii) = GlobalStepping.StepKind.EntitiesData
            End If
        End If
        If E.holdCost > 0 Then
            ii = nextRow(ret, Stage)
            ret(0, ii) = Trim(S(3))
            ret(1, ii) = Trim(E.holdCost)
            Stage(ii) = GlobalStepping.StepKind.EntitiesData
        End If
        ' The colour is written as its signed ARGB integer; its Stage entry keeps the zero that
        ' nextRow gives it.
        ii = nextRow(ret, Stage) : ret(0, ii) = HTMLtext(63) : ret(1, ii) = CStr(E.entityColor.ToArgb)

        Return ret
    End Function

    ''' <summary>
    ''' Builds a resource's rows in the same label/value form; the capacity row is always present,
    ''' so the result is never Nothing.
    ''' </summary>
    Public Function InfoR(ByVal R As ResourceClass, ByRef Stage() As Integer) As String(,)
        Dim ii As Integer, j As Integer, ret As String(,) = Nothing
        Dim S() As String

        If R.remName <> "" Then
            ii = nextRow(ret, Stage)
            ret(0, ii) = HTMLtext(3)
            ret(1, ii) = R.remName
            Stage(ii) = GlobalStepping.StepKind.ResourceDef
        End If
        ' With a schedule the capacity changes over time, so the row points to the expressions
        ' column instead of giving a number.
        If R.Scedule Is Nothing Then
            ii = nextRow(ret, Stage)
            ret(0, ii) = HTMLtext(16)
            ret(1, ii) = Trim(R.fixedCapacity)
            Stage(ii) = GlobalStepping.StepKind.ResourceData
        Else
            ii = nextRow(ret, Stage)
            ret(0, ii) = HTMLtext(16)
            ret(1, ii) = HTMLtext(26)
            Stage(ii) = GlobalStepping.StepKind.ResourceData
        End If

        ' The delays using the resource are joined with commas into one value.
        If R.delalyUsing IsNot Nothing Then
            ii = nextRow(ret, Stage)
            ret(0, ii) = HTMLtext(17)
            ret(1, ii) = ""
            For j = 0 To UBound(R.delalyUsing)
                ret(1, ii) = ret(1, ii) & R.delalyUsing(j).getName()
                If j < UBound(R.delalyUsing) Then ret(1, ii) = ret(1, ii) & ", "
            Next
            Stage(ii) = GlobalStepping.StepKind.ResourceDef
        End If

        ' The cost labels come from one headline text split at "|"; each cost row is written only
        ' when its value is positive, so zero costs are omitted.
        StringPlus.brakeToSubs(Texts.headline(6, 1), "|", S)
        If R.costPerUse > 0 Then
            ii = nextRow(ret, Stage)
            ret(0, ii) = Trim(S(0))
            ret(1, ii) = Trim(R.costPerUse)
            Stage(ii) = GlobalStepping.StepKind.ResourceData
        End If
        If R.costPerBusyHour > 0 Then
            ii = nextRow(ret, Stage)
            ret(0, ii) = Trim(S(1))
            ret(1, ii) = Trim(R.costPerBusyHour)
            Stage(ii) = GlobalStepping.StepKind.ResourceData
        End If
        If R.costOverHperTU > 0 Then
            ii = nextRow(ret, Stage)
            ret(0, ii) = Trim(S(2))
            ret(1, ii) = Trim(R.costOverHperTU)
            Stage(ii) = GlobalStepping.StepKind.ResourceData
        End If
        j = 3
        If R.costPerUnitR > 0 Then
            ii = nextRow(ret, Stage)
            ret(0, ii) = Trim(S(3))
            ret(1, ii) = Trim(R.costPerUnitR)
            Stage(ii) = GlobalStepping.StepKind.ResourceData
        End If
        If R.canFail Then
            ii = nextRow(ret, Stage)
            ret(0, ii) = HTMLtext(27)
            ' Age dependence wins over time dependence; a resource with neither is shown as
            ' failing by number of uses.
            If R.failAgeDependent Then ret(1, ii) = HTMLtext(30) Else If R.failTimeDependent Then ret(1, ii) = HTMLtext(29) Else ret(1, ii) = HTMLtext(28)
            Stage(ii) = GlobalStepping.StepKind.ResourceData
            ' A failing resource adds three rows: the dependence, the time or number between
            ' failures, and the downtime.
            ii = nextRow(ret, Stage)
            ret(0, ii) = HTMLtext(31) : ret(1, ii) = R.ExFailUpTime.Expression
            Stage(ii) = GlobalStepping.StepKind.ResourceData
            ii = nextRow(ret, Stage)
            ret(0, ii) = HTMLtext(32) : ret(1, ii) = R.ExFailDownTime.Expression
            Stage(ii) = GlobalStepping.StepKind.ResourceData
        End If

        Return ret
    End Function

    ''' <summary>
    ''' A name as shown in the object table, plus the objects it refers to; place is Nothing when
    ''' the name needs no object lookup.
    ''' </summary>
    Public Structure IDobject
        Dim name As String
        Dim place() As obj2
    End Structure

    ''' <summary>
    ''' Builds a 4-by-N grid whose columns are entity types, resources, expressions and other
    ''' objects, each column filled from row 0 independently. The grid grows to the longest column,
    ''' so shorter columns end in empty entries whose name is Nothing.
    ''' </summary>
    Public Function NonGraphObjs() As IDobject(,)
        Dim i As Integer, ret(3, 0) As IDobject
        Dim ERDslot As Integer, j As Integer, str As String, A As AttribClass, o2() As obj2

        For i = 0 To Nentities - 1
            If i > UBound(ret, 2) Then ReDim Preserve ret(3, i)
            ret(0, i).name = Entities(i).Name
            ReDim ret(0, i).place(0)
            ret(0, i).place(0).ERDobj = Entities(i)
            ret(0, i).place(0).at = placeKind.entity
        Next i
        ' Resources start at index 1 and are stored one row lower, so resource 1 is in row 0 and
        ' index 0 never appears.
        For i = 1 To Nresources - 1
            If i - 1 > UBound(ret, 2) Then ReDim Preserve ret(3, i - 1)
            ret(1, i - 1).name = Resources(i).Name
            ReDim ret(1, i - 1).place(0)
            ret(1, i - 1).place(0).at = placeKind.resource
            ret(1, i - 1).place(0).ERDobj = Resources(i)
        Next i

        ' ERDslot is the next free row of the expressions column; it is reset to -1 again before
        ' the other-objects column is filled.
        ERDslot = -1
        For i = 0 To UBound(AllNames, 2)
            str = AllNames(0, i)
            If str = "variable" Then
                ERDslot = ERDslot + 1
                If ERDslot > UBound(ret, 2) Then ReDim Preserve ret(3, ERDslot)
                ' ERDslot counts the rows of column 2, so the variable is found by its name.
                A = Attributes(Find.AttribIndexByName(AllNames(1, i)))
                ' A variable with a single element is shown inline as "name = expression" with no
                ' place, while larger ones get the array suffix that infoA later looks for.
                If A.maxColN = 0 And A.maxRowN = 0 Then
                    ret(2, ERDslot).name = AllNames(1, i) & " = " & A.Ex(0, 0).Expression
                    ret(2, ERDslot).place = Nothing
                Else
                    ret(2, ERDslot).name = AllNames(1, i) & SymblTypeStr(0)
                    ReDim ret(2, ERDslot).place(0)
                    ret(2, ERDslot).place(0).at = placeKind.attrib
                    ret(2, ERDslot).place(0).ERDobj = A.Ex
                End If
            ElseIf str = "attribute" Then
                ERDslot = ERDslot + 1
                If ERDslot > UBound(ret, 2) Then ReDim Preserve ret(3, ERDslot)
                ret(2, ERDslot).name = AllNames(1, i) & SymblTypeStr(2)
                ret(2, ERDslot).place = Nothing
            ElseIf str = "varOrAttr" Then
                ERDslot = ERDslot + 1
                If ERDslot > UBound(ret, 2) Then ReDim Preserve ret(3, ERDslot)
                ret(2, ERDslot).name = AllNames(1, i) & SymblTypeStr(2)
                ret(2, ERDslot).place = Nothing

            ElseIf str = "time function" Then
                ERDslot = ERDslot + 1
                If ERDslot > UBound(ret, 2) Then ReDim Preserve ret(3, ERDslot)
                A = Attributes(Find.AttribIndexByName(AllNames(1, i)))
                ret(2, ERDslot).name = AllNames(1, i) & SymblTypeStr(3)
                ReDim ret(2, ERDslot).place(0)
                ret(2, ERDslot).place(0).at = placeKind.sched
                ret(2, ERDslot).place(0).ERDobj = A.Scedule

            ElseIf str = "stochastic" Then
                ERDslot = ERDslot + 1
                If ERDslot > UBound(ret, 2) Then ReDim Preserve ret(3, ERDslot)
                ret(2, ERDslot).name = AllNames(1, i) & SymblTypeStr(4)
                ret(2, ERDslot).place = Nothing
            End If
        Next i

        ' Entity and resource schedules are listed after the named symbols, each prefixed by the
        ' time-function text so that infoA can route them back to InfoTimeFunction; resources
        ' again skip index 0.
        For i = 0 To Nentities - 1      'Add entities
            If Not Entities(i).Scedule Is Nothing Then
                ERDslot = ERDslot + 1
                If ERDslot > UBound(ret, 2) Then ReDim Preserve ret(3, ERDslot)
                ret(2, ERDslot).name = SymblTypeStr(5) & Entities(i).Name
                ReDim ret(2, ERDslot).place(0)
                ret(2, ERDslot).place(0).at = placeKind.sched
                ret(2, ERDslot).place(0).ERDobj = Entities(i).Scedule
            End If
        Next i
        For i = 1 To Nresources - 1         'Add resources
            If Not Resources(i).Scedule Is Nothing Then
                ERDslot = ERDslot + 1
                If ERDslot > UBound(ret, 2) Then ReDim Preserve ret(3, ERDslot)
                ret(2, ERDslot).name = SymblTypeStr(5) & Resources(i).Name
                ReDim ret(2, ERDslot).place(0)
                ret(2, ERDslot).place(0).at = placeKind.sched
                ret(2, ERDslot).place(0).ERDobj = Resources(i).Scedule
            End If
        Next i
        ERDslot = -1
        For i = 0 To UBound(AllNames, 2)
            str = AllNames(0, i)
            If str = "statistic" Then
                ERDslot = ERDslot + 1
                If ERDslot > UBound(ret, 2) Then ReDim Preserve ret(3, ERDslot)
                ret(3, ERDslot).name = AllNames(1, i) & SymblTypeStr(6)
                ret(3, ERDslot).place = Nothing
            ElseIf str = "inFileName" Then
                ERDslot = ERDslot + 1
                If ERDslot > UBound(ret, 2) Then ReDim Preserve ret(3, ERDslot)
                ret(3, ERDslot).name = FileNameRoutines.ExtractFileTitle(AllNames(1, i)) & SymblTypeStr(7)
                o2 = Find.ObjectsUsingFileByName(FileNameRoutines.ExtractFileTitle(AllNames(1, i)))
                If o2 IsNot Nothing Then
                    If ret(3, ERDslot).place Is Nothing Then
                        ret(3, ERDslot).place = o2
                    Else
                        ReDim Preserve ret(3, ERDslot).place(1 + UBound(o2))
                        For j = 0 To UBound(o2)
                            ret(3, ERDslot).place(j + 1) = o2(j)
                        Next j
                    End If
                End If
            ElseIf str = "outFileName" Then
                ERDslot = ERDslot + 1
                If ERDslot > UBound(ret, 2) Then ReDim Preserve ret(3, ERDslot)
                ret(3, ERDslot).name = FileNameRoutines.ExtractFileTitle(AllNames(1, i)) & SymblTypeStr(8)
                o2 = Find.ObjectsUsingFileByName(FileNameRoutines.ExtractFileTitle(AllNames(1, i)))
                If o2 IsNot Nothing Then
                    If ret(3, ERDslot).place Is Nothing Then
                        ret(3, ERDslot).place = o2
                    Else
                        ReDim Preserve ret(3, ERDslot).place(1 + UBound(o2))
                        For j = 0 To UBound(o2)
                            ret(3, ERDslot).place(j + 1) = o2(j)
                        Next j
                    End If
                End If
            ElseIf str = "sumORcount" Then
                ERDslot = ERDslot + 1
                If ERDslot > UBound(ret, 2) Then ReDim Preserve ret(3, ERDslot)
                ret(3, ERDslot).name = AllNames(1, i) & SymblTypeStr(9)
                ret(3, ERDslot).place = Nothing
            End If
        Next i

        Return ret
    End Function

    ''' <summary>
    ''' Scans the function table in table order and reports the first entry whose name occurs at or
    ''' after fromPlace, which need not be the leftmost occurrence in S. Nothing, an empty string or
    ''' a start outside 1..Len(S) give False without touching the ByRef outputs.
    ''' </summary>
    Private Function isAnameIn(ByVal S As String, ByVal fromPlace As Integer, ByRef nameIndex As Integer, ByRef namePos As Integer) As Boolean
        Dim i As Integer, k As Integer

        If S Is Nothing Then
            Return False
        ElseIf S = "" Then
            Return False
        End If
        If fromPlace < 1 Or fromPlace > Len(S) Then Return False
        For k = 0 To UBound(AllFunctions)
            i = InStr(fromPlace, S, AllFunctions(k, 2))
            If i > 0 Then
                nameIndex = k
                namePos = i
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Repeats until isAnameIn finds no more names from position jj onward; each hit is either
    ''' skipped or wrapped in a help link, and jj always moves past the hit's start, so the loop
    ''' ends.
    ''' </summary>
    Private Function addHelps(ByVal S As String) As String
        Dim kk As Integer, kkpos As Integer, jj As Integer = 1, addLength As Integer, HelpPageName As String, replaceString As String, keepOn As Boolean = True
        'Replaces inbuilt function names in S by similar names but enclosed by htmlStr. Makes the name a link to the appropriate Help file 
        Do While keepOn
            If isAnameIn(S, jj, kk, kkpos) Then
                replaceString = AllFunctions(kk, 2)

                ' A hit followed by a character that is neither a space nor a listed delimiter is
                ' part of a longer word, so it is left alone and the search resumes just after it;
                ' a hit at the very end of S is always linked.
                If (kkpos + Len(replaceString)) <= Len(S) Then
                    If Mid(S, kkpos + Len(replaceString), 1) <> " " And InStr("+-*/^=<> )(,.[]_\:?""|", Mid(S, kkpos + Len(replaceString), 1)) = 0 Then
                        jj = kkpos + Len(replaceString) : GoTo Cont
                    End If
                End If

                ' delay and entity share the general model page, resource has its own page, and
                ' any other function's page is its lower-cased name.
                If replaceString = "delay" Or replaceString = "entity" Then
                    HelpPageName = "SimulationModel"
                ElseIf replaceString = "resource" Then
                    HelpPageName = "Resources"
                Else
                    HelpPageName = LCase(replaceString)
                End If

                replaceString = htmlHelpStr(0) & HelpPageName & htmlHelpStr(1) & replaceString & htmlHelpStr(2)
                addLength = Len(replaceString)
                S = Mid(S, 1, kkpos - 1) & replaceString & Mid(S, kkpos + Len(AllFunctions(kk, 2)))
                ' jj moves on by the added length, which is the prefix plus the closing tag, so it
                ' lands past the inserted opening markup and the page name inside the new link is
                ' not matched again.
                jj = kkpos + (addLength - Len(AllFunctions(kk, 2)))
            Else : keepOn = False
            End If
Cont:
        Loop
        Return S
    End Function

    ''' <summary>
    ''' Doubles each single backslash, leaves existing double backslashes as they are, and adds a
    ''' second backslash after a trailing one; "C:\data\x.txt" becomes "C:\\data\\x.txt". Nothing
    ''' and "" are returned unchanged.
    ''' </summary>
    Private Function addBackSlash(ByVal S As String) As String
        Dim i As Integer

        If S Is Nothing Then
            Return S
        ElseIf S = "" Then
            Return S
        End If

        i = 1
        Do
            i = InStr(i, S, "\")
            If i = 0 Then
                Return S
            ElseIf i = Len(S) Then
                Return S + "\"
            ElseIf Mid(S, i + 1, 1) = "\" Then
                ' A pair that is already doubled is skipped by searching again two characters on;
                ' if no further backslash exists, the string is returned.
                i = InStr(i + 2, S, "\")
                If i = 0 Then Return S
            Else
                S = Mid(S, 1, i) & "\" & Mid(S, i + 1)
                ' Jumps over both the original and the inserted backslash.
                i = i + 2
            End If
        Loop
    End Function

    ''' <summary>
    ''' Turns a label/value array into a bordered two-column table; labels go in as they are and
    ''' values pass through addBackSlash. Nothing gives Nothing.
    ''' </summary>
    Public Function HTMLtabulate(ByVal txt As String(,)) As String
        Dim i As Integer
        If txt Is Nothing Then Return Nothing
        HTMLtabulate = "<table border=2>"
        For i = 0 To UBound(txt, 2)
            HTMLtabulate = HTMLtabulate & "<tr><td>" & txt(0, i) & "</td><td>" & addBackSlash(txt(1, i)) & "</td></tr>"
        Next i
        HTMLtabulate = HTMLtabulate & "</table>"
    End Function


    ''' <summary>
    ''' fn must be a file number already opened for output, and siz the picture size for the image
    ''' tag; the picture is referred to as the model name plus ".gif", and the file is closed at the
    ''' end.
    ''' </summary>
    Public Sub WriteHTML(ByVal fn As Integer, ByVal siz As Size)
        Dim i As Integer, E As EntityClass, k As Integer, R As ResourceClass
        Dim A(,) As IDobject, stage() As Integer
        Dim names As String(,)
        For i = 0 To UBound(Head1) - 1
            PrintLine(fn, Head1(i))
        Next i
        PrintLine(fn, Head1(UBound(Head1)) & thisModel & HeadMeta(0))
        For i = 1 To UBound(HeadMeta)
            PrintLine(fn, HeadMeta(i))
        Next i

        For i = 0 To UBound(HeadEnd)
            PrintLine(fn, HeadEnd(i))
        Next i

        ' Lstart is the anchor that every "Back" link in the detail sections returns to.
        PrintLine(fn, "<B><a name=""Lstart"">" & HTMLtext(55) & "</a></B><BR>")

        PrintLine(fn, HTMLtext(0))

        Print(fn, head30 & thisModel & head31)
        Print(fn, Trim(CStr(siz.Width)) & head32)
        PrintLine(fn, Trim(CStr(siz.Height)) & head33 & thisModel & Head4(0))
        PrintLine(fn, Head4(1))

        ' HTMLdet is shared module state; clearing it makes this page's first detail index 0,
        ' matching the L anchors written below.
        Erase HTMLdet
        ' Each delay contributes its own area markup, plus markup for its pre and post task balls
        ' when it has such tasks.
        For i = 0 To Ndelays - 1
            PrintLine(fn, Delays(i).HTMLshape)
            If Delays(i).PreTasks IsNot Nothing Then PrintLine(fn, Delays(i).HTMLpreShape)
            If Delays(i).PostTasks IsNot Nothing Then PrintLine(fn, Delays(i).HTMLpostShape)
        Next
        If Connections IsNot Nothing Then
            For i = 0 To Nconnections - 1
                PrintLine(fn, Connections(i).HTMLconnectShape)
            Next i
        End If
        ' Head4(2) closes the image map and Head4(3) starts the object table under its caption.
        For i = 2 To 3
            PrintLine(fn, Head4(i))
        Next

        PrintLine(fn, "<tr><td><B>" & HTMLtext(22) & "</B></td><td><B>" & HTMLtext(23) & "</B></td><td><B>" & HTMLtext(24) & "</B></td><td><B>" & HTMLtext(25) & "</B></td></tr>")

        ' stage is passed to each builder but not read here; a builder that returns Nothing can
        ' leave the previous cell's stages in it.
        A = NonGraphObjs()
        ' Each grid row k becomes one table row and column i selects the detail builder; empty
        ' grid entries end up as cells holding only their empty name.
        For k = 0 To UBound(A, 2)
            Print(fn, "<tr>")
            For i = 0 To 3
                names = Nothing
                Select Case i
                    Case 0  'entity
                        E = Find.entityClassByName(A(i, k).name, "")
                        If E IsNot Nothing Then
                            names = infoE(E, stage)
                        End If
                    Case 1  ' resource
                        R = Find.resourceClassByName(A(i, k).name, False, "")
                        If R IsNot Nothing Then
                            names = InfoR(R, stage)
                        End If
                    Case 2  'attribute
                        names = infoA(A(i, k).name, stage)
                    Case 3 ' "Other objects"
                        names = infoO(A(i, k).name, stage)
                End Select
                ' Names without details are printed as plain text; the others have their table
                ' stored in HTMLdet and get a link to "#L" plus the new entry's index.
                If names Is Nothing Then
                    Print(fn, "<td>" & A(i, k).name & "</td>")
                Else
                    If HTMLdet Is Nothing Then
                        ReDim Preserve HTMLdet(0)
                    Else
                        ReDim Preserve HTMLdet(UBound(HTMLdet) + 1)
                    End If
                    HTMLdet(UBound(HTMLdet)).headLine = A(i, k).name
                    HTMLdet(UBound(HTMLdet)).contents = HTMLtabulate(names)
                    Print(fn, "<td><a href=""#L" & Trim(CStr(UBound(HTMLdet))) & """>" & A(i, k).name & "</a></td>")
                End If
            Next i
            PrintLine(fn, "</tr>")
        Next k

        ' Closes the object table and the document body.
        For i = 4 To UBound(Head4)
            PrintLine(fn, Head4(i))
        Next i

        PrintLine(fn, HTMLtext(53) & "<BR><BR><B>" & HTMLtext(62) & "</B>")
        If HTMLdet IsNot Nothing Then
            For i = 0 To UBound(HTMLdet)
                ' Entries whose table contains the no-information caption are left out; the anchor
                ' number is the entry index i, matching the link written in the table.
                If InStr(HTMLdet(i).contents, HTMLtext(60)) = 0 Then
                    PrintLine(fn, "<BR><U><a name=""L" & Trim(CStr(i)) & """>" & HTMLdet(i).headLine & "</a></U>")
                    ' Help links are added here, when the detail is written, not when its table
                    ' was stored.
                    PrintLine(fn, addHelps(HTMLdet(i).contents))
                    PrintLine(fn, "<a href=""#Lstart"">" & HTMLtext(56) & "</a><BR>")
                End If
            Next
        End If

        ' The file is closed here, so callers must not use fn afterwards.
        FileClose(fn)
    End Sub

End Module
