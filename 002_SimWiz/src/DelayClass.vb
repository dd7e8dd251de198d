Option Strict On
Option Explicit On 
Imports System.Drawing
Imports System
Imports System.Threading
Imports System.Text.RegularExpressions
Public Class DelayClass

    Public Name As String
    Private XofNW As Single
    Private YofNW As Single
    Private Width As Single
    ''' <summary>
    ''' Scales only the right edge of the image-map rectangle and the position of the post-task
    ''' circle; the stored Width is left unchanged.
    ''' </summary>
    Public WidthFactor As Single = 1 'if you want to increase the width to acconnt for inscription change it  - this is the factor by which aw least the ink box width should grow - if it is too short    
    Private Height As Single
    Private cPoint As Point
    Public Enum DelayCause
        process = 0
        resource = 1
        condition = 2
        transporter = 3
        conveyor = 4
        batch = 5
        synchronizing = 6
        indefinite = 7
        dummy = 8

        undefined = 9
    End Enum
    Public Shared qDiscText() As String = {"that entered first (FIFO)", "that entered last (LIFO)", "with lowest attribute value", "with highest attribute value"}
    Public Enum qDiscipline
        FIFO = 0
        LIFO = 1
        MinValFirst = 2
        MaxValFirst = 3
    End Enum
    ''' <summary>
    ''' The coded name is used only when encoding is asked for and a coded name exists.
    ''' </summary>
    Public Function properName(ByVal isEncoded As Boolean) As String
        If isEncoded And codeName <> "" Then Return codeName
        properName = Name
    End Function
    ''' <summary>
    ''' qDiscText must stay in the same order as the qDiscipline values 0 to 3; unknown text falls
    ''' back to FIFO.
    ''' </summary>
    Public Shared Function qDiscFromText(ByVal S As String) As qDiscipline
        Dim qi As Integer
        For qi = 0 To 3
            If qDiscText(qi) = S Then Return CType(qi, qDiscipline)
        Next
        Return qDiscipline.FIFO
    End Function
    Public Function is4ResourceWaitingType() As Boolean
        If getReason() = DelayCause.conveyor Then Return True
        If getReason() = DelayCause.resource Then Return True
        If getReason() = DelayCause.transporter Then Return True
        Return False
    End Function
    Public Function isQueueType() As Boolean
        ' Dummy, process and undefined delays are the only kinds with no queue.
        If getReason() = DelayCause.dummy Or getReason() = DelayCause.process Or getReason() = DelayCause.undefined Then Return False
        Return True
    End Function
    Public Function isQ4resourceType() As Boolean
        If getReason() = DelayCause.conveyor Or getReason() = DelayCause.resource Or getReason() = DelayCause.transporter Then Return True
        Return False
    End Function
    ''' <summary>
    ''' reasonString is indexed by the enum value and searched from process to dummy only; any text
    ''' not matched gives undefined.
    ''' </summary>
    Public Sub findReason(ByVal S As String)
        Dim r As DelayCause
        For r = DelayCause.process To DelayCause.dummy
            If reasonString(r) = S Then kind = r : Return
        Next
        kind = DelayCause.undefined
    End Sub
    Public Sub setReason(ByVal r As DelayCause)
        kind = r
    End Sub
    Public Function getReason() As DelayCause
        getReason = kind
    End Function


    Private kind As DelayCause
    Public exitCondition As ExitDetail         'for generic delay object of standard type
    Public QueueDiscipline As qDiscipline = DelayClass.qDiscipline.FIFO
    Public QueueDiscipAttrib As String  'either an attribute name or an expression
    Public entityEntries As Integer = 0 'to see how many entities take this route- i.e. which one is the most certain queue. Needed for FSMs - the queue with most entries is the one to be kept
    Public entityEntraceCounter As Integer = 0 'different from the above by which is used for splitting sequences into processing logic. 
    Public queueEntries As Integer = 0 'to see how many entities take this route- in case, for instance, that probabilities are too small to provide a difference
    Public resourceWaitingEntries As Integer = 0 'to see how many entities take this route- in case, for instance, that probabilities are too small to provide a difference
    Public allEntries As Integer = 0
    Public queueExits As Integer = 0
    Public allExits As Integer = 0
    Public remName As String = ""
    Public codeName As String = "" 'used if the program is encoded
    ''' <summary>
    ''' Stays -1 until resources are chosen; loops up to NneededResources - 1 then run no times.
    ''' </summary>
    Public NneededResources As Integer = -1 'if this is zero or more, means this delay is a process and resources are needed
    Public Structure NeededStr
        Public Res As ResourceClass
        Public Quant As Single
        Public released As Boolean
    End Structure
    Public NeededResources() As NeededStr
    Public ExDuration As ExpressionClass
    Public Ex4Qrank() As ExpressionClass
    Public durationFromFile As Boolean = False  'duration may be deterministic or come from file
    Public ERC As ExcelReaderClass
    Public queueSelection As RuleClass
    Public queueEntryDelays() As DelayClass
    Public delaySelection As RuleClass
    Public delayExitDelays() As DelayClass
    Public PreTasks() As TaskClass
    Public PostTasks() As TaskClass
    Public Priority As Integer
    Public HTMLi As Integer 'index in HTML file to refer to

    Public ArenaX As Long        'these are coordinates in arena file
    Public ArenaY As Long        'these are coordinates in arena file
    Public ArenaErase As Boolean        'need to erase it?
    Public ArenaMname As String         'Arena name of the module
    Public ArenaPanel As String = "" 'as read in Arena, mainly for records
    Public ArenaReadTime As String 'as read in Arena - for records only
    Public ArenaModule As Arena.Module
    Public ArenaMatchCounter As Integer


    Public ArenaDuration As String    'note that Arena does not have the concept of same task for multiple resources, so it is one or more tasks they simply match from the list of all tasks in arena file
    Public ArenaGhostBef As Integer  'number of ghost delays need here, then the other was a different one - or duplicative see below. For adjustment reasons(in FileWRite) the duplicative ones put at the end 
    Public ArenaGhostAft As Integer  'and number of ghost delays less than this one - 

    Public OurQnumber As Integer = -1 ' only one of FSM's was picked in the F4 sheet
    Public OurQlevel As StochasticClass 'if continuous queues this is the level, or if not continuous the number in queue when 0 is consider nor currently working (i.e. this delay is queued)
    Public OurComQlevel As Statistic
    Public OurComQmax As Statistic 'need to keep the max queue level in HIP
    Public OurNinProces As Integer = 0 'this might be 0, 1 or 2, so need to simulate this as well
    Enum ProcessState
        Starving = 0 'processing delay is starving
        Failed = 1 'processing delay == busy, failed to start, waiting
        Working = 2 'still not touched, or successfully started. However, for all intents and purposes, defcons and FSMS do nto change the state of such so it remains Working These are states that the queues can be in
    End Enum
    Public OurLastProcessState As ProcessState = ProcessState.Starving

    Public OurFileNumber As Double
    Public rewind As Boolean
    Public OurStarvTime As StochasticClass 'to see what percentage of time we are allocated and idle
    Public OurComStarvTime As Statistic

    Public Dtrace As TraceClass

    ''' <summary>
    ''' True if any needed resource is marked to be released.
    ''' </summary>
    Public Function hasReleaseables() As Boolean 'this resource has releaseables
        If NeededResources Is Nothing Then Return False
        For i As Integer = 0 To NneededResources - 1
            If NeededResources(i).released Then Return True
        Next
        hasReleaseables = False
    End Function
    ''' <summary>
    ''' Starts undefined with a duration expression of "1" and Priority 2, the value qInfo treats as
    ''' default and leaves out of the detail table.
    ''' </summary>
    Public Sub New(ByVal newName As String, ByVal X As Single, ByVal Y As Single)
        Name = newName
        XofNW = X
        YofNW = Y
        kind = DelayCause.undefined
        queueSelection = Nothing
        ExDuration = New ExpressionClass("1")
        WidthFactor = 1
        Priority = 2
        HTMLi = -1

    End Sub
    Public Sub setCenterPoint(ByVal x1 As Single, ByVal y1 As Single)
        ' CType from Single to Integer rounds to the nearest integer with ties to even, so 2.5
        ' gives 2 and 3.5 gives 4.
        cPoint.X = CType(x1, Integer)
        cPoint.Y = CType(y1, Integer)
    End Sub
    Public Function getCenterPoint() As Point
        getCenterPoint = cPoint
    End Function

    Public Function getH() As Single
        getH = Height
    End Function
    Public Sub setH(ByVal H As Single)
        Height = H
    End Sub
    Public Function getW() As Single
        getW = Width
    End Function
    Public Sub setW(ByVal W As Single)
        Width = W
    End Sub
    Public Function getX() As Single
        getX = XofNW
    End Function
    Public Sub setX(ByVal X As Single)
        XofNW = X
    End Sub
    Public Function getY() As Single
        getY = YofNW
    End Function
    Public Sub setY(ByVal Y As Single)
        YofNW = Y
    End Sub
    Public Function getName() As String
        getName = Name
    End Function
    Public Sub setName(ByVal N As String)
        Name = N
    End Sub

    ''' <summary>
    ''' Needs NneededResources of at least 1 with NeededResources(0) set. The first resource uses
    ''' the designer row and each further one adds a 24 px row, so 3 resources make the form and
    ''' both close buttons 48 px lower.
    ''' </summary>
    Public Sub setQuantities(ByVal F As ResourceQuantity)
        Dim S4 As System.Drawing.Size = F.Size 'noting that this does repeat the ceation of a point but only 4 times so sould not be that bad
        F.Lbl1lines.Text = "In " & Name & ", for processing a single entity we need -"
        If durationFromFile Then
            F.txtFile.Text = ExDuration.Expression
            F.txtFile.Enabled = True
            F.rbtnFile.Checked = True
            F.txtDuration.Text = ""
            F.txtDuration.Enabled = False
            F.rbtExpression.Checked = False
            F.rbtnRewind.Checked = rewind
            F.rbtnStop.Checked = Not rewind
            F.fromFile = True
        Else
            F.txtFile.Enabled = False
            F.rbtnFile.Checked = False
            F.txtFile.Text = "Enter here the file name"
            F.txtDuration.Text = ExDuration.Expression
            F.txtDuration.Enabled = True
            F.rbtExpression.Checked = True
            F.fromFile = False
        End If
        F.LblRes1.Text = NeededResources(0).Res.Name
        S4.Height = S4.Height + (NneededResources - 1) * 24
        F.Size = S4
        Dim LocBtnClose As System.Drawing.Point = F.BtnClose.Location
        LocBtnClose.Y = LocBtnClose.Y + (NneededResources - 1) * 24
        F.BtnClose.Location = LocBtnClose
        LocBtnClose = F.BtnCloseNoSave.Location
        LocBtnClose.Y = LocBtnClose.Y + (NneededResources - 1) * 24
        F.BtnCloseNoSave.Location = LocBtnClose
        F.txtBxRes1.Text = CStr(NeededResources(0).Quant)
        F.ChBx1.Checked = NeededResources(0).released
        S4.Height = S4.Height + (NneededResources - 1) * 24
        ' Placed after the resize so the corner position uses the final form size.
        F.Location = Utility.location4corner(F.Size, Utility.FourCorners.SW)
        ' With one resource no extra rows are built and F.Q and F.C are not assigned.
        If NneededResources = 1 Then Return
        Dim LblArr(NneededResources - 2) As System.Windows.Forms.Label
        Dim TxtArr(NneededResources - 2) As System.Windows.Forms.TextBox
        Dim ChBoxArr(NneededResources - 2) As System.Windows.Forms.CheckBox
        Dim i As Integer
        ' Extra rows copy the size of the first row and step down 24 px each from its position.
        Dim S As System.Drawing.Size = F.LblRes1.Size
        Dim L As System.Drawing.Point = F.LblRes1.Location
        Dim S2 As System.Drawing.Size = F.txtBxRes1.Size
        Dim L2 As System.Drawing.Point = F.txtBxRes1.Location
        Dim S3 As System.Drawing.Size = F.ChBx1.Size
        Dim L3 As System.Drawing.Point = F.ChBx1.Location

        For i = 1 To NneededResources - 1
            LblArr(i - 1) = New System.Windows.Forms.Label
            TxtArr(i - 1) = New System.Windows.Forms.TextBox
            ChBoxArr(i - 1) = New System.Windows.Forms.CheckBox
            LblArr(i - 1).Text = NeededResources(i).Res.Name
            TxtArr(i - 1).Text = CStr(NeededResources(i).Quant)
            ChBoxArr(i - 1).Text = ""
            ChBoxArr(i - 1).CheckState = System.Windows.Forms.CheckState.Checked
            ChBoxArr(i - 1).Checked = NeededResources(i).released

            LblArr(i - 1).Size = S
            TxtArr(i - 1).Size = S2
            ChBoxArr(i - 1).Size = S3
            L.Y = L.Y + 24
            L2.Y = L2.Y + 24
            L3.Y = L3.Y + 24
            LblArr(i - 1).Location = L
            TxtArr(i - 1).Location = L2
            ChBoxArr(i - 1).Location = L3
            TxtArr(i - 1).TextAlign = HorizontalAlignment.Right
            F.Controls.AddRange(New System.Windows.Forms.Control() {LblArr(i - 1), TxtArr(i - 1), ChBoxArr(i - 1)})
            LblArr(i - 1).Visible = True
        Next i
        ' F.Q and F.C hold only the extra rows, indexed from 0 for the second resource.
        F.Q = TxtArr
        F.C = ChBoxArr
    End Sub
    ''' <summary>
    ''' Out-of-range numbers are ignored. Removing the only task sets the array to Nothing, the
    ''' value the other members test for an empty list, and later tasks move down one place in
    ''' order.
    ''' </summary>
    Public Sub erasePreTask(ByVal taskNo As Integer) 'when one is deleted
        If PreTasks Is Nothing Then Return
        Dim upb As Integer = UBound(PreTasks)
        If taskNo < 0 Or taskNo > upb Then Return
        If upb = 0 Then PreTasks = Nothing : Return
        If taskNo = upb Then ReDim Preserve PreTasks(upb - 1) : Return
        For i As Integer = taskNo To upb - 1
            PreTasks(i) = PreTasks(i + 1)
        Next i
        ReDim Preserve PreTasks(upb - 1)
    End Sub
    ''' <summary>
    ''' Works like erasePreTask for the post-task list.
    ''' </summary>
    Public Sub erasePostTask(ByVal taskNo As Integer) 'when one is deleted
        If PostTasks Is Nothing Then Return
        Dim upb As Integer = UBound(PostTasks)
        If taskNo < 0 Or taskNo > upb Then Return
        If upb = 0 Then PostTasks = Nothing : Return
        If taskNo = upb Then ReDim Preserve PostTasks(upb - 1) : Return
        For i As Integer = taskNo To upb - 1
            PostTasks(i) = PostTasks(i + 1)
        Next i
        ReDim Preserve PostTasks(upb - 1)
    End Sub
    Public Sub AddExistingTask(ByVal T As TaskClass) 'this sub to be used here or by the format ersion, not in the interface
        If T Is Nothing Then Return
        Dim i As Integer
        If T.toDoBefore Then
            If PreTasks Is Nothing Then
                ReDim PreTasks(0) : PreTasks(0) = T
            Else
                i = UBound(PreTasks) + 1
                ReDim Preserve PreTasks(i)
                PreTasks(i) = T
            End If
        Else
            If PostTasks Is Nothing Then
                ReDim PostTasks(0) : PostTasks(0) = T
            Else
                i = UBound(PostTasks) + 1
                ReDim Preserve PostTasks(i)
                PostTasks(i) = T
            End If
        End If
    End Sub


    Public Function AddNewTask(ByVal isBefore As Boolean, ByVal whatTask As String, ByVal Line1 As String, ByVal Line2 As String, ByVal Line3 As String) As TaskClass
        AddNewTask = New TaskClass(isBefore, whatTask, Line1, Line2, Line3)
        AddExistingTask(AddNewTask)
    End Function
    ''' <summary>
    ''' Index of the first Separate task, or -1 when there is none.
    ''' </summary>
    Public Function indexOfSplitTaskPre() As Integer
        Dim i As Integer
        indexOfSplitTaskPre = -1
        If PreTasks Is Nothing Then Return -1
        For i = 0 To UBound(PreTasks)
            If PreTasks(i).getKind = TaskClass.taskKind.Separate Then indexOfSplitTaskPre = i : Exit For
        Next i
    End Function
    Public Function indexOfSplitTaskPost() As Integer
        Dim i As Integer
        indexOfSplitTaskPost = -1
        If PostTasks Is Nothing Then Return -1
        For i = 0 To UBound(PostTasks)
            If PostTasks(i).getKind = TaskClass.taskKind.Separate Then indexOfSplitTaskPost = i : Exit For
        Next i
    End Function
    Public Sub ask4qauntities(ByVal nRes As System.Windows.Forms.ListBox.SelectedIndexCollection, ByVal ListBox1 As System.Windows.Forms.ListBox) 'this sub is the button's clock code
        'if quantities already entered you should show them to the user if everything is the same. if not, too bad, you just erase everything and start anew

        'temp copy of properties which are about to be erased 
        'If NneededResources > 0 Then data are saved in arrays, integers, to be used in case the same resources are used and quantities already input
        Dim Nk As Integer = NneededResources
        ' Old names, quantities and release flags are kept so a resource picked again keeps its
        ' earlier values; a new one gets quantity 1 and released.
        Dim resArr() As String
        Dim quantArr() As Single
        Dim Rb() As Boolean
        If Nk > 0 Then
            ReDim resArr(Nk - 1)
            ReDim quantArr(Nk - 1)
            ReDim Rb(Nk - 1)
        End If

        For i As Integer = 0 To Nk - 1
            resArr(i) = NeededResources(i).Res.Name
            quantArr(i) = NeededResources(i).Quant
            Rb(i) = NeededResources(i).released
        Next
        ' The array is rebuilt in the order the list box reports the selected indices.
        ReDim NeededResources(nRes.Count - 1)
        Dim k As Integer = 0
        For Each ix As Integer In nRes
            NeededResources(k).Res = Find.resourceClassByName(CStr(ListBox1.Items(ix)), True, "")
            Dim RESix As Integer = Utility.indexOf(ListBox1.Items(ix), resArr)  'this is tos ee whether this resource existed from previous selection
            If RESix < 0 Then
                NeededResources(k).Quant = 1
                NeededResources(k).released = True
            Else
                NeededResources(k).Quant = quantArr(RESix)
                NeededResources(k).released = Rb(RESix)
            End If
            k = k + 1
        Next
        NneededResources = nRes.Count
        Dim Q As New ResourceQuantity
        Q.D = Me
        setQuantities(Q)
        ' The dialog is modal, so the selection is cleared only after it closes.
        Q.ShowDialog()
        Q.Dispose()
        ListBox1.SelectedIndex = -1
    End Sub
    Public Function procInfo(ByRef Stage As Integer()) As String(,)
        'Stage is a single array refrrring to line numbers. Its index goes as far as entries are made, but as soon as one is no longer made, then we abandon the  favor of PK
        'You assume that the Delay is already checked for sequence, i.e. you should do no checks here on sequence - stage meaningless here
        If kind <> DelayCause.process Then Return Nothing

        Dim i As Integer, k As Integer
        ' Row 0 holds the label and row 1 the value of each column, and Stage keeps one code per
        ' column. For example a remark plus resources gives three columns with Stage = {2,5,5}.
        Dim outstr(1, 0) As String
        ReDim Stage(0)
        i = 0
        ' A plain ReDim is enough here because nothing has been stored yet.
        If remName <> "" Then ReDim outstr(1, 1) : ReDim Stage(1) : outstr(0, 0) = HTMLtext(3) : outstr(1, 0) = remName : Stage(0) = GlobalStepping.StepKind.DeleyDef : i = 1

        outstr(0, i) = HTMLtext(8) 'duration need to show by either deterministic time, by exp, by file
        If durationFromFile Then
            ' Appending to the Nothing cell works because VB string concatenation treats Nothing
            ' as an empty string.
            outstr(1, i) += outPrinTxt(7) & ExDuration.Expression
            If rewind Then outstr(1, i) += outPrinTxt(69)
        Else
            outstr(1, i) += ExDuration.Expression
        End If
        Stage(i) = GlobalStepping.StepKind.ResourceDef

        If NneededResources > 0 Then
            i = UBound(outstr, 2) + 1
            ReDim Preserve outstr(1, i) : ReDim Preserve Stage(i)
            Stage(i) = GlobalStepping.StepKind.ResourceDef
            outstr(0, i) = HTMLtext(9) : outstr(1, i) = ""
            For k = 0 To UBound(NeededResources)
                ' Produces text such as "2 Crane, 1 Operator", with the marker text after each
                ' resource that is not released.
                outstr(1, i) += CStr(NeededResources(k).Quant) & " " & NeededResources(k).Res.Name
                If NeededResources(k).released = False Then
                    ' Mid from position 2 with length Len-4 drops the first character and the last
                    ' three.
                    outstr(1, i) += " (" & Mid(outPrinTxt(34), 2, Len(outPrinTxt(34)) - 4) & ")" 'take out quotation marks
                End If
                If k < UBound(NeededResources) Then outstr(1, i) += ", "
            Next k
        End If

        Return outstr
    End Function

    Public Function qInfo(ByRef Stage As Integer()) As String(,)
        'Stage is a single array refrrring to line numbers. Its index goes as far as entries are made, but as soon as one is no longer made, then we abandon the  favor of PK

        Dim enteringDs() As EntityClass = enteringTo(Me)
        ' Only queue-like delays get a table; enteringDs is computed above even when this returns
        ' Nothing.
        If getReason() = DelayCause.process Or getReason() = DelayCause.undefined Then Return Nothing
        Dim i As Integer = 0, k As Integer
        Dim outstr(1, 0) As String
        ReDim Stage(0)
        If remName <> "" Then ReDim outstr(1, 1) : ReDim Stage(1) : outstr(0, 0) = HTMLtext(3) : outstr(1, 0) = remName : Stage(0) = GlobalStepping.StepKind.DeleyDef : i = 1
        outstr(0, i) = HTMLtext(4)
        outstr(1, i) = reasonString(getReason())
        Stage(i) = GlobalStepping.StepKind.DelayReason
        ' FIFO is the default and gets no row.
        If QueueDiscipline <> qDiscipline.FIFO Then
            i = UBound(outstr, 2) + 1
            ReDim Preserve outstr(1, i) : ReDim Preserve Stage(i)
            outstr(0, i) = HTMLtext(5)
            ' LIFO needs no attribute; the min and max value disciplines append the attribute or
            ' expression they rank by.
            If QueueDiscipline = DelayClass.qDiscipline.LIFO Then
                ' Mid(..., 3) drops the first two characters of the template.
                outstr(1, i) = Mid(outPrinTxt(9), 3) & qDiscText(CInt(QueueDiscipline))
            Else
                outstr(1, i) = Mid(outPrinTxt(9), 3) & qDiscText(CInt(QueueDiscipline)) & outPrinTxt(10) & QueueDiscipAttrib
            End If
            Stage(i) = GlobalStepping.StepKind.Qcharcteristics
        End If

        If Priority <> 2 Then
            i = UBound(outstr, 2) + 1
            ReDim Preserve outstr(1, i) : ReDim Preserve Stage(i)
            outstr(0, i) = HTMLtext(6)
            outstr(1, i) = PriorityText(Priority)
            Stage(i) = GlobalStepping.StepKind.CommonRes
        End If

        If Not exitCondition Is Nothing Then
            i = UBound(outstr, 2) + 1
            ReDim Preserve outstr(1, i) : ReDim Preserve Stage(i)
            outstr(0, i) = HTMLtext(7)
            ' Any other exit kind leaves the row with its label and an empty value.
            Select Case exitCondition.exitDetailKind
                Case ExitDetail.exitDetailKinds.batch
                    outstr(1, i) = outPrinTxt2(4, 0) & exitCondition.ExText.Expression & outPrinTxt2(4, 1)
                    If exitCondition.isTemporary Then : outstr(1, i) += outPrinTxt(46) : Else : outstr(1, i) += outPrinTxt(47) : End If
                    outstr(1, i) += outPrinTxt2(4, 2)
                    ' Last is the default batch attribute source and is not printed.
                    If exitCondition.attrComesFrom <> ExitDetail.batchAttribute.Last Then outstr(1, i) += preBatchAttrib & BatchAttrString(CInt(exitCondition.attrComesFrom))
                    If exitCondition.isSameAttr Then outstr(1, i) += outPrinTxt2(5, 0) & exitCondition.batchAttrName & outPrinTxt2(5, 1)

                Case ExitDetail.exitDetailKinds.condition
                    outstr(1, i) += exitCondition.ExText.Expression
                    If exitCondition.remName <> "" Then outstr(1, i) += " // " & exitCondition.remName

                Case ExitDetail.exitDetailKinds.synchronizing
                    outstr(1, i) += outPrinTxt(48) & exitCondition.ExText.Expression
                    If exitCondition.isSameAttr Then outstr(1, i) += outPrinTxt2(5, 0) & exitCondition.batchAttrName & outPrinTxt2(5, 1)
            End Select
            Stage(i) = GlobalStepping.StepKind.Qcharcteristics
        End If


        If enteringDs Is Nothing = False Then
            i = UBound(outstr, 2) + 1
            ReDim Preserve outstr(1, i) : ReDim Preserve Stage(i)

            outstr(0, i) = HTMLtext(15)
            For k = 0 To UBound(enteringDs)
                outstr(1, i) += enteringDs(k).Name
                If k < UBound(enteringDs) Then outstr(1, i) += ", "
            Next k
            Stage(i) = GlobalStepping.StepKind.EntitiesData
        End If

        Return outstr
    End Function
    Public Function HTMLshape() As String
        Dim i As Integer
        HTMLshape = "<area shape=""rect"" coords="""
        HTMLshape += Trim(CStr(CInt(Math.Round(XofNW)))) & ","
        HTMLshape += Trim(CStr(CInt(Math.Round(YofNW)))) & ","
        ' Coordinates are left, top, right, bottom, rounded with Math.Round (ties go to even). For
        ' example X=10.4, Y=20.6, Width=50, WidthFactor=1.2, Height=30 gives "10,21,70,51".
        HTMLshape += Trim(CStr(CInt(Math.Round(XofNW + Width * WidthFactor)))) & ","
        HTMLshape += Trim(CStr(CInt(Math.Round(YofNW + Height)))) & """ title="""
        ' HTMLdet is shared by all shapes, so the new entry's index is taken first and used as the
        ' "#L" anchor; the entry is filled only after the link is written, and the order of calls
        ' decides the anchor numbers.
        If HTMLdet Is Nothing Then i = 0 : ReDim HTMLdet(i) Else i = UBound(HTMLdet) + 1 : ReDim Preserve HTMLdet(i)
        HTMLshape += Name & """ href=""#L" & Trim(CStr(i)) & """></a>"

        Dim D2(,) As String
        Dim iHTML() As Integer
        If kind = DelayCause.process Then
            D2 = procInfo(iHTML) : HTMLdet(i).headLine = HTMLtext(1) & Name
        Else
            D2 = qInfo(iHTML)
            If isQueueType() Then HTMLdet(i).headLine = HTMLtext(2) & Name Else HTMLdet(i).headLine = Name
        End If
        HTMLdet(i).contents = HTMLtabulate(D2)
    End Function
    Public Function HTMLpreShape() As String
        Dim i, k As Integer
        ' Circle of radius 2 centred 2 px left of the box at half height. For example X=10, Y=20,
        ' Height=30 gives "8,35,2".
        HTMLpreShape = "<area shape=""circle"" coords="""
        HTMLpreShape += Trim(CStr(CInt(Math.Round(XofNW - 2)))) & ","
        HTMLpreShape += Trim(CStr(CInt(Math.Round(YofNW + Height / 2)))) & ",2"" title="""
        If HTMLdet Is Nothing Then i = 0 : ReDim HTMLdet(i) Else i = UBound(HTMLdet) + 1 : ReDim Preserve HTMLdet(i)
        HTMLpreShape += Name & """ href=""#L" & Trim(CStr(i)) & """></a>"

        HTMLdet(i).headLine = HTMLtext(58) & Name
        If PreTasks Is Nothing Then
            HTMLdet(i).contents = "<BR>" & HTMLtext(60) & "<BR>"
        Else
            HTMLdet(i).contents = "<BR>"
            Dim line1(0) As String : line1(0) = ""
            listAdds(True, -1, Me, line1)
            ' Each element of line1 after listAdds becomes one line of the detail block.
            For k = 0 To UBound(line1)
                HTMLdet(i).contents += line1(k) & "<BR>"
            Next
        End If
    End Function
    Public Function HTMLpostShape() As String
        Dim i, k As Integer
        ' Circle of radius 2 centred 2 px right of the scaled right edge at half height, mirroring
        ' HTMLpreShape.
        HTMLpostShape = "<area shape=""circle"" coords="""
        HTMLpostShape += Trim(CStr(CInt(Math.Round(XofNW + Width * WidthFactor + 2)))) & ","
        HTMLpostShape += Trim(CStr(CInt(Math.Round(YofNW + Height / 2)))) & ",2"" title="""
        If HTMLdet Is Nothing Then i = 0 : ReDim HTMLdet(i) Else i = UBound(HTMLdet) + 1 : ReDim Preserve HTMLdet(i)
        HTMLpostShape += Name & """ href=""#L" & Trim(CStr(i)) & """></a>"

        HTMLdet(i).headLine = HTMLtext(59) & Name
        If PostTasks Is Nothing Then
            HTMLdet(i).contents = "<BR>" & HTMLtext(60) & "<BR>"
        Else
            HTMLdet(i).contents = "<BR>"
            Dim line1(0) As String : line1(0) = ""
            listAdds(False, -1, Me, line1)
            For k = 0 To UBound(line1)
                HTMLdet(i).contents += line1(k) & "<BR>"
            Next
        End If
    End Function
End Class
