''' <summary>
''' Builds and runs a designed simulation experiment over a set of controls, then analyzes and
''' reports the response. DesignAnExperiment fills Xpoints with two-level factorial rows plus
''' middle-level rows and picks a replication count. makeReplications then sets the controls to each
''' row's values, runs the simulation, restores the original values and writes a report. The report
''' path works on shared module state: isQuadraticJustified fits linear and quadratic regressions to
''' standardized data into LinReg, QuadReg and LQ. orderResults ranks rows by mean response into
''' Order and limitBest, and the print helpers read all of these through file number 1. The
''' selection helpers bind controlV and ResponseStatistic through dialogs, and fishOutStatistic
''' reads the current value of the chosen response.
''' </summary>
Module ExperimentDesign
    ''' <summary>
    ''' Indexes edHeadLines, so each member's position must match the array entry it names; for
    ''' example, totcost picks "  Total Cost".
    ''' </summary>
    Public Enum edHeeadLinesE
        ent
        qu
        proc
        res
        user
        gen
        totcost
        response
        min
        max
        ortho
    End Enum
    ''' <summary>
    ''' Group headings have no leading spaces, but "  Total Cost" does, which is why code Trims it
    ''' or uses Mid(..., 3) to get the bare "Total Cost".
    ''' </summary>
    Public edHeadLines() As String = {"Entity Response:", "Queue Response:", _
                                       "Process Response:", _
                                        "Resource Costs:", "User Defined Response:", _
                                        "General:", "  Total Cost", "Response:", "minimize ", "maximize ", _
                                        "Orthogonal up to line "}

    ''' <summary>
    ''' Sub-function names per response kind. Positions matter: IsFinshResponseOK maps a list index
    ''' to them, and fishOutStatistic and idnexOfFunc match ResponseFunc against them by text.
    ''' </summary>
    Public edEntitySub() As String = {"Number of Passes", "Waiting Time", _
                                        "Sojourn Time", "Process Cost", "Waiting Cost"}
    Public edQueueSub() As String = {"Maximal Queue", "Queue Size"}
    Public edProcSub() As String = {"Idle Time"}
    Public edResSub() As String = {"Per Use", "Busy Time", "Consumed"}
    ''' <summary>
    ''' Messages are looked up by index, such as 0 as a box title, 3 for a failing model run, 11 for
    ''' a failed regression, and 12 to 14 as report headings.
    ''' </summary>
    Public edErrMasg() As String = {"Error in input", _
                                "This choice is not allowed, please, try again and choose an indented line", _
                                "Unrecognized symbol, please, check the model", _
                                "The model(s) seem(s) to be in error. Please, check first the model(s) and only then experiment with it/them", _
                                "Please, select a line from the right list", _
                                "Too many parameters are selected. Maximum six may be selected.", _
                                "At least two models should be compared.", _
                                "No model is selected.", _
                                "This model has has an object with a same name as the previously selected response name. Should this object be the the response also in this model?", _
                                "This model has has no object with a name and function that is the same as those of the previously selected response. If you wish to select a new resonse name for this model, press OK. (Note that responses should have the same meaning accross all compared models!) If you wish to erase this model from the list, press CANCEL.", _
                                "No two models should have identical names!", _
                                "A numerical error occured in ANOVA calculation. Try to rerun. If the error persists try to change responses.", _
                                "The best combination(s) of controls tried in this experiment:", _
                                "Response is standardized by dividing deviation from mean by the standard deviation", _
                                "Controls are standardized by attaching -1 to low, +1 to high levels", _
                                "There is no significant difference among models compared.", _
                                "The best model(s) in this experiment:"}

    ''' <summary>
    ''' Report labels by index: 0 to 3 name the LQ rows, 10 to 18 head and fill the linear
    ''' recommendation table, and 19 to 22 are result sentences.
    ''' </summary>
    Public ANOVAhead() As String = {"Linear Regression", "Quadratic Contribution", "Residual", "Total", "Source", "df", _
                                    "SS", "MS", "F", "p Value", "Parameter", "Beta", "StdDev.", "t", "p Value", _
                                    "Recommendation", "the larger the better", "the smaller the better", _
                                    "any value is fine", _
                                    "Quadratic part is not significant at level ", _
                                    "A quadratic response surface is fitted after all variables are standardized:", _
                                    "The optimal point of the fitted surface:", _
                                    "The best solution is one of the combination(s) above.", _
                                    "Models", "Streams"}
    ''' <summary>
    ''' One experimental control, bound to an attribute (Attr) or a resource (Res). Lo and Hi are
    ''' the factorial levels, and TrueMidl is the centre used for standardizing, so Lo maps to -1.
    ''' origVal is put back after the runs, isDiscrete floors midpoints and prints without decimals,
    ''' and isMiddle adds a middle level and a squared term.
    ''' </summary>
    Structure ControlS
        Dim Attr As AttribClass
        Dim Res As ResourceClass
        Dim name As String
        Dim origVal As Double
        Dim Lo, Hi As Double
        Dim isDiscrete, isMiddle As Boolean
        Dim TrueMidl As Double
    End Structure
    ''' <summary>
    ''' Set once printBests has written its table, so a second call from findBestLin adds nothing;
    ''' DesignAnExperiment clears it for a new design.
    ''' </summary>
    Private printedBest As Boolean
    ''' <summary>
    ''' Response label for the equation: total cost, or a response with no sub-function, prints as
    ''' the root alone; anything else prints as "root.function".
    ''' </summary>
    Private Function finalResponse() As String
        If ResponseRoot = Trim(edHeadLines(edHeeadLinesE.totcost)) Or ResponseFunc = "" Then
            finalResponse = ResponseRoot
        Else
            finalResponse = ResponseRoot & "." & ResponseFunc
        End If
    End Function
    ''' <summary>
    ''' Writes the rows that orderResults judged best: Order(1) to Order(limitBest) give the row
    ''' numbers, and columns 1 to n give their control values, so orderResults must have run first.
    ''' </summary>
    Private Sub printBests()
        If printedBest Then Exit Sub
        PrintLine(1, vbNewLine & edErrMasg(12))
        For i As Integer = 0 To UBound(controlV)
            Print(1, "  " & MyFormat(controlV(i).name, ColWidthTime, Justify.Middle))
        Next
        Print(1, vbNewLine)
        Dim j, col As Integer
        For i As Integer = 1 To limitBest
            j = Order(i)
            For col = 1 To 1 + UBound(controlV)
                ' Discrete controls print with zero decimals.
                If controlV(col - 1).isDiscrete Then
                    Print(1, MyFormat(Xpoints(j, col), ColWidthTime, 0) & "  ")
                Else
                    Print(1, MyFormat(Xpoints(j, col), ColWidthTime, decPlacesTime) & "  ")
                End If
            Next
            Print(1, vbNewLine)
        Next
        Print(1, vbNewLine)
        printedBest = True
    End Sub
    ''' <summary>
    ''' Writes the raw data with one line per replicate: the response from that replicate's column,
    ''' then the row's control values. A 4-row design with 3 replicates gives 12 lines.
    ''' </summary>
    Private Sub printXY()
        Dim first, second, last As Integer
        Dim i, j, col, k As Integer

        ' last counts the response columns. When there are none, second = 1 still prints each
        ' row's controls once, and the UBound check on k skips the missing response.
        last = UBound(Xpoints, 2) - (1 + UBound(controlV))
        If last <= 0 Then
            second = 1
        Else
            second = last
        End If
        ' Column layout of Xpoints: column 0 holds the row mean (set by orderResults), columns 1
        ' to first hold the controls, and later columns hold one response per replicate. Row 0 is
        ' not used.
        first = 1 + UBound(controlV)
        Dim s As String
        ' The header names only the sub-function, not the root.function form of finalResponse.
        If ResponseRoot = Trim(edHeadLines(edHeeadLinesE.totcost)) Or ResponseFunc = "" Then
            s = ResponseRoot 'this is to get "Total Cost" root and not "Cost"
        Else
            s = ResponseFunc
        End If
        Print(1, MyFormat(s, ColWidthTime, Justify.Left))
        For col = 0 To UBound(controlV)
            Print(1, "  " & MyFormat(controlV(col).name, ColWidthTime, Justify.Middle))
        Next
        Print(1, vbNewLine)
        For i = 1 To UBound(Xpoints)
            k = first + 1
            For j = 1 To second
                If UBound(Xpoints, 2) >= k Then
                    Print(1, MyFormat(Xpoints(i, k), ColWidthTime, decPlacesTime))
                End If
                For col = 1 To first
                    If controlV(col - 1).isDiscrete Then
                        Print(1, MyFormat(Xpoints(i, col), ColWidthTime, 0) & "  ")
                    Else
                        Print(1, MyFormat(Xpoints(i, col), ColWidthTime, decPlacesTime) & "  ")
                    End If
                Next
                k = k + 1
                Print(1, vbNewLine)
            Next
        Next
    End Sub
    ''' <summary>
    ''' designI is the design row being run, used directly as the loop counter. replicI is the first
    ''' response column, set before each run.
    ''' </summary>
    Public designI, replicI As Integer
    ''' <summary>
    ''' replic is the number of replicates per row and also the number of response columns. N1stCol
    ''' is the number of controls, which is the last control column. ortogonalUp2 is how many
    ''' leading rows form the orthogonal part.
    ''' </summary>
    Dim ortogonalUp2, replic, N1stCol As Integer
    ''' <summary>
    ''' Design matrix sized by DesignAnExperiment; see printXY for the column layout.
    ''' </summary>
    Public Xpoints(,) As Double
    ''' <summary>
    ''' Both regressions work on standardized data: LinReg uses the controls alone, and QuadReg adds
    ''' pairwise products and squares. isQuadraticJustified rebuilds both on each call.
    ''' </summary>
    Private LinReg, QuadReg As ClassRegression
    ''' <summary>
    ''' The caller has already evaluated isQuadraticJustified, so LinReg, QuadReg and LQ are set
    ''' even if the dialog is cancelled. Every print helper writes to file number 1, so they must
    ''' all run between FileOpen and FileClose.
    ''' </summary>
    Private Sub printDesign(ByVal isQuadratic As Boolean)
        If Xpoints Is Nothing Then Exit Sub
        Dim myDf As New SaveFileDialog
        myDf.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"
        myDf.FileName = thisModel & "Design.txt"
        If myDf.ShowDialog = DialogResult.OK Then
            Dim modelFile As String = myDf.FileName()
            FileOpen(1, modelFile, OpenMode.Output)
            ' Must come before printBests and findBestQuad, which read Order and limitBest.
            orderResults()
            printXY()
            printAnovaTable(LQ, 1)
            ' LQ is Nothing after a failed fit. Then only the linear analysis is tried, and
            ' findBestLin returns early if LinReg is unsolved.
            If LQ IsNot Nothing Then
                printBests()
                If isQuadratic Then
                    findBestQuad()
                Else
                    ' The quadratic part is not significant, so the report states the threshold
                    ' and falls back to the linear recommendations.
                    PrintLine(1, vbNewLine & ANOVAhead(19) & CStr(pValue) & vbNewLine)
                    findBestLin()
                End If
            ElseIf LinReg IsNot Nothing Then
                findBestLin()
            End If
            FileClose(1)
            openWrittenFile(modelFile)
        End If
    End Sub
    ''' <summary>
    ''' Runs every design row: it binds the row's values to the controls and runs the simulation
    ''' with replic replications. Afterwards it restores the original values and Nreplications, then
    ''' writes the report. N rows times replic gives AllReplics runs, so 8 rows with 3 replicates
    ''' make 24.
    ''' </summary>
    Public Sub makeReplications()
        If Xpoints Is Nothing Then Exit Sub
        Dim i, j As Integer
        ' Nreplications is overwritten with replic for each row and is put back from OurN after
        ' the loop.
        Dim OurN As Integer = Nreplications
        Dim mError As Boolean

        Dim N As Integer = UBound(Xpoints)
        AllReplics = replic * N
        nThisRun = 1
        For designI = 1 To N
            For i = 0 To UBound(controlV)
                If controlV(i).Attr IsNot Nothing Then
                    ' The attribute is fetched again by name before its first expression is
                    ' replaced by the design value as literal text, which is then parsed like
                    ' model input.
                    controlV(i).Attr = attribClassByName(controlV(i).name, True, False, NameInventory.varKinds.variable)
                    controlV(i).Attr.Ex(0, 0) = New ExpressionClass(CStr(Xpoints(designI, i + 1)))
                    controlV(i).Attr.Ex(0, 0).ParseMe(mError)
                ElseIf controlV(i).Res IsNot Nothing Then
                    controlV(i).Res = resourceClassByName(controlV(i).name, False, "")
                    controlV(i).Res.fixedCapacity = Xpoints(designI, i + 1)
                End If
            Next

            ' First response column: with 2 controls and 3 replicates, UBound is 5, so replicI =
            ' 3.
            replicI = UBound(Xpoints, 2) + 1 - replic
            Nreplications = replic
            isInitialized = False
            Dim res As Integer = OurSimualtionOK(True, False)
            ' Results of -2 and -1 skip initializeSim and move on to the next row.
            If res < -2 Then 'meaning buggy models, not buggy experimantal design
                MsgBox(edErrMasg(3), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, edErrMasg(0))
                Exit Sub
            ElseIf res >= 0 Then
                initializeSim()
            End If
        Next
        ' Puts each bound control back to origVal, leaving the model as it was before the
        ' experiment.
        For i = 0 To UBound(controlV)
            If controlV(i).Attr IsNot Nothing Then
                controlV(i).Attr.Ex(0, 0) = New ExpressionClass(CStr(controlV(i).origVal))
            ElseIf controlV(i).Res IsNot Nothing Then
                controlV(i).Res.fixedCapacity = controlV(i).origVal
            End If
        Next
        Nreplications = OurN
        ' isQuadraticJustified runs before printDesign and fits both models; its result chooses
        ' the quadratic or the linear report.
        printDesign(isQuadraticJustified)
    End Sub
    ''' <summary>
    ''' Mean and standard deviation of all responses. orderResults divides raw mean differences by
    ''' stdevY, so they are in the same standardized units as the residual MS.
    ''' </summary>
    Private meanY, stdevY As Double
    ''' <summary>
    ''' Fits linear and full quadratic models to standardized data and builds LQ, an ANOVA that
    ''' splits the regression into a linear part and an added quadratic part. It returns True only
    ''' when the quadratic part's p-value is below pValue. On a failed fit it shows a message,
    ''' returns False and leaves LQ Nothing.
    ''' </summary>
    Private Function isQuadraticJustified() As Boolean
        LQ = Nothing
        LinReg = Nothing
        QuadReg = Nothing
        Dim i, j, col, k, yI, lastCol As Integer
        ' There are nQuad observations because each design row is repeated once per replicate, so
        ' the control matrix and the response vector line up row by row.
        Dim nPoints As Integer = UBound(Xpoints)
        Dim nQuad As Integer = nPoints * replic
        Dim mexpQuad(,) As Double
        Dim myYvec(nQuad - 1) As Double
        yI = 0
        k = 0
        meanY = 0
        stdevY = 0
        lastCol = UBound(Xpoints, 2)
        N1stCol = UBound(controlV) + 1
        ReDim mexpQuad(nQuad - 1, N1stCol - 1)
        For i = 1 To nPoints
            For j = 1 To replic
                For col = 1 To N1stCol
                    ' Standardizes a control value: with Lo = 10 and TrueMidl = 15, the value 10
                    ' maps to -1, 15 to 0 and 20 to +1.
                    mexpQuad(k, col - 1) = _
                        (Xpoints(i, col) - controlV(col - 1).TrueMidl) / _
                        (controlV(col - 1).TrueMidl - controlV(col - 1).Lo)
                Next
                k += 1
            Next
            ' Row i's replicate responses, in column order, fill the same positions as the replic
            ' matrix rows just written for it.
            For j = N1stCol + 1 To lastCol
                myYvec(yI) = Xpoints(i, j)
                meanY += myYvec(yI)
                stdevY += myYvec(yI) ^ 2
                yI += 1
            Next
        Next
        ' meanY still holds the plain sum here, so this is the one-pass sample variance. For
        ' responses 1, 2 and 3, the sum 6 and the squares 14 give (14 - 36/3)/2 = 1. Only
        ' afterwards is the sum turned into the mean.
        stdevY = (stdevY - meanY ^ 2 / nQuad) / (nQuad - 1)
        stdevY = Math.Sqrt(stdevY)
        meanY /= nQuad
        ' Responses become z-scores, so coefficients and mean squares are in standard-deviation
        ' units.
        For i = 0 To UBound(myYvec)
            myYvec(i) = (myYvec(i) - meanY) / stdevY
        Next

        LinReg = New ClassRegression(myYvec, mexpQuad, False)
        LinReg.solve()
        Dim NmidControls As Integer = 0
        For i = 0 To UBound(controlV)
            If controlV(i).isMiddle Then NmidControls += 1
        Next
        ' Widens the matrix, keeping the linear columns, to controls plus squared middles plus
        ' pairs; 3 controls with 2 middles give 3 + 2 + 3 = 8 columns. ReDim Preserve may only
        ' grow the last dimension, and that is the one grown here.
        ReDim Preserve mexpQuad(nQuad - 1, CInt(N1stCol + NmidControls + N1stCol * (N1stCol - 1) / 2 - 1))
        For i = 0 To nQuad - 1
            col = N1stCol
            ' Pairwise products come first, in the order (0,1), (0,2), (1,2) and so on. theQuadIs
            ' and findBestQuad read the coefficients in this same order.
            For j = 0 To N1stCol - 1
                For k = j + 1 To N1stCol - 1
                    mexpQuad(i, col) = mexpQuad(i, j) * mexpQuad(i, k)
                    col += 1
                Next
            Next
            ' Then comes one squared column per middle control, in control order. A control with
            ' only two levels gets no square, since two levels cannot show curvature.
            For k = 1 To N1stCol
                If controlV(k - 1).isMiddle Then
                    mexpQuad(i, col) = mexpQuad(i, k - 1) ^ 2
                    col += 1
                End If
            Next
        Next
        QuadReg = New ClassRegression(myYvec, mexpQuad, False)
        QuadReg.solve()
        If Not (LinReg.isSolved And QuadReg.isSolved) Then
            MsgBox(edErrMasg(11), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
            isQuadraticJustified = False
            Exit Function
        End If

        ' LQ row 0 is the linear regression from LinReg. Row 1 is the quadratic gain, the
        ' difference of the two regressions' df and SS. Rows 2 and 3 are QuadReg's residual and
        ' total. For example, regression SS of 12 (linear) and 15 (quadratic) leave 3 for row 1.
        LQ = New ClassRegression.AnovaRow(3) {}
        LQ(0).df = LinReg.ANOVA(0).df
        LQ(0).SS = LinReg.ANOVA(0).SS
        LQ(1).df = QuadReg.ANOVA(0).df - LinReg.ANOVA(0).df
        LQ(1).SS = QuadReg.ANOVA(0).SS - LinReg.ANOVA(0).SS
        LQ(2).df = QuadReg.ANOVA(1).df
        LQ(2).SS = QuadReg.ANOVA(1).SS
        LQ(3).df = QuadReg.ANOVA(2).df
        LQ(3).SS = QuadReg.ANOVA(2).SS
        For i = 0 To 3
            LQ(i).Name = ANOVAhead(i)
        Next
        ' The total row gets no MS or F.
        For i = 0 To 2
            LQ(i).MS = LQ(i).SS / LQ(i).df
        Next
        ' Both the linear and the quadratic part are tested against the quadratic model's residual
        ' MS, with F on (row df, residual df).
        For i = 0 To 1
            LQ(i).F = LQ(i).MS / LQ(2).MS
            LQ(i).pValue = pValueF(LQ(i).F, LQ(i).df, LQ(2).df)
        Next
        If LQ(1).pValue < pValue Then
            isQuadraticJustified = True
        Else
            isQuadraticJustified = False
        End If
    End Function
    ''' <summary>
    ''' Quadratic-versus-linear ANOVA rows from isQuadraticJustified, or Nothing when no fit
    ''' succeeded.
    ''' </summary>
    Public LQ() As ClassRegression.AnovaRow
    ''' <summary>
    ''' Order(i) is the design row ranked i-th by mean response, counted from 1. limitBest is how
    ''' many leading ranks count as best.
    ''' </summary>
    Public Order() As Integer
    Public limitBest As Integer
    'BEWARE!!!! only after having run makeReplications,
    'can you reliably print 'best'
    Private Sub orderResults()
        Dim startFrom, i, j, tmpI, maxI As Integer
        Dim maxV As Double
        ' startFrom is the first response column, and second is the number of replicates.
        startFrom = 1 + UBound(controlV) + 1
        Dim second As Integer = UBound(Xpoints, 2) - (1 + UBound(controlV))
        If second <= 0 Then Exit Sub 'ie., not replicated!
        maxI = UBound(Xpoints)
        ReDim Order(maxI)
        Dim isTaken(maxI) As Boolean
        For i = 1 To maxI
            Xpoints(i, 0) = 0
            For j = startFrom To UBound(Xpoints, 2) 'calcualting mean of a new line
                Xpoints(i, 0) += Xpoints(i, j)
            Next
            Xpoints(i, 0) /= second
            Order(i) = i
            isTaken(i) = False
        Next
        ' Selection sort: each pass takes the untaken row with the largest mean when maximizing,
        ' or the smallest otherwise. Comparisons are strict, so on ties the earlier row wins. When
        ' maximizing, means of 10, 12, 8 and 11 give Order = 2, 4, 1, 3.
        For i = 1 To maxI
            tmpI = -1
            For j = 1 To maxI
                If Not isTaken(j) Then
                    If tmpI = -1 Then
                        tmpI = j
                        maxV = Xpoints(j, 0)
                    Else
                        If isResponse2Max Then
                            If maxV < Xpoints(j, 0) Then
                                tmpI = j
                                maxV = Xpoints(j, 0)
                            End If
                        Else
                            If maxV > Xpoints(j, 0) Then
                                tmpI = j
                                maxV = Xpoints(j, 0)
                            End If
                        End If
                    End If
                End If
            Next
            If tmpI > 0 Then
                Order(i) = tmpI
                isTaken(tmpI) = True
            End If
        Next
        ' tStar is the standard error of the difference between two row means of `second`
        ' replicates, sqrt(2·MS/second). It uses the linear residual when there is no quadratic
        ' ANOVA or its part is not significant, and the quadratic residual otherwise. With MS 0.5
        ' and 3 replicates, tStar ≈ 0.577.
        Dim tStar As Double
        Dim errorDf As Integer
        If LQ Is Nothing Then
            If LinReg Is Nothing Then Exit Sub
            tStar = Math.Sqrt(LinReg.ANOVA(1).MS * 2 / second)
            errorDf = LinReg.ANOVA(1).df
        ElseIf LQ(1).pValue > pValue Then
            tStar = Math.Sqrt(LinReg.ANOVA(1).MS * 2 / second)
            errorDf = LinReg.ANOVA(1).df
        Else
            tStar = Math.Sqrt(LQ(2).MS * 2 / second)
            errorDf = LQ(2).df
        End If
        ' Walks down the ranking and stops at the first point whose standardized distance from the
        ' best is significant at pValue on an F(1, errorDf) test. limitBest is the count of points
        ' before it; if none differs, every point counts as best.
        limitBest = maxI
        For i = 2 To maxI
            j = Order(i)
            ' The mean difference is scaled by stdevY to match MS. A difference of 2 with stdevY 4
            ' gives 0.5, and 0.25 / 0.333 = 0.75 is the F(1, errorDf) value, which is the squared
            ' t.
            If pValueF(((Xpoints(j, 0) - Xpoints(Order(1), 0)) / stdevY) ^ 2 / tStar ^ 2, 1, errorDf) < _
                        pValue Then
                limitBest = i - 1
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Prints the point that ClassMinQinBox returns for Q, b and the start Xst, mapped back from
    ''' standardized units by x·(TrueMidl − Lo) + TrueMidl, the inverse of the scaling used in
    ''' fitting. minimizer is declared Object, so X is bound at run time.
    ''' </summary>
    Private Sub printOptimum(ByVal Q(,) As Double, ByVal b() As Double, _
                                ByVal Xst() As Double)
        Dim i As Integer
        Dim minimizer As Object = New ClassMinQinBox(Q, b, Xst)
        PrintLine(1, "")
        PrintLine(1, ANOVAhead(21))
        For i = 0 To UBound(controlV)
            Print(1, "  " & MyFormat(controlV(i).name, ColWidthTime, Justify.Middle))
        Next
        Print(1, vbNewLine)
        For i = 0 To UBound(controlV)
            Print(1, _
                MyFormat(CDbl(minimizer.X(i) * _
                                (controlV(i).TrueMidl - _
                                    controlV(i).Lo) + _
                                controlV(i).TrueMidl), _
                        ColWidthTime, decPlacesTime) & "  ")
        Next
        Print(1, vbNewLine)
    End Sub
    ''' <summary>
    ''' Writes the fitted surface in standardized units: intercept Beta(0), linear terms Beta(1) to
    ''' Beta(n), then pair and square terms in the fitting's column order. Terms with |Beta| up to
    ''' 0.0005 are dropped, and negative ones are written as " - " with the absolute value, as in
    ''' "Cost = 1.2 + 0.5 A - 0.3 A * B".
    ''' </summary>
    Private Function theQuadIs() As String
        Dim str As String
        Dim j, i, betaIdx, nControls As Integer
        str = vbNewLine & edErrMasg(13) & vbNewLine & edErrMasg(14) & vbNewLine & _
                vbNewLine & finalResponse() & " = " & _
                Trim(MyFormat(QuadReg.Beta(0), ColWidthTime, decPlacesTime))
        nControls = 1 + UBound(controlV)
        For i = 1 To nControls
            If QuadReg.Beta(i) > 0.0005 Then
                str = str & " + " & _
                        Trim(MyFormat(QuadReg.Beta(i), 10, 3)) & _
                        " " & controlV(i - 1).name
            ElseIf QuadReg.Beta(i) < -0.0005 Then
                str = str & " - " & _
                        Trim(MyFormat(Math.Abs(QuadReg.Beta(i)), 10, 3)) & _
                        " " & controlV(i - 1).name
            End If
        Next
        ' Pair coefficients start after the intercept and the n linear ones; with 3 controls they
        ' begin at index 4.
        betaIdx = 1 + nControls
        For j = 0 To nControls - 1
            For i = j + 1 To nControls - 1
                If QuadReg.Beta(betaIdx) > 0.0005 Then
                    str = str & " + " & _
                            Trim(MyFormat(QuadReg.Beta(betaIdx), 10, 3)) & _
                            " " & controlV(j).name & _
                            " * " & controlV(i).name
                ElseIf QuadReg.Beta(betaIdx) < -0.0005 Then
                    str = str & " - " & _
                            Trim(MyFormat(Math.Abs(QuadReg.Beta(betaIdx)), 10, 3)) & _
                            " " & controlV(j).name & _
                            " * " & controlV(i).name
                End If
                betaIdx += 1
            Next
        Next
        ' betaIdx advances only for middle controls, because only they have a squared coefficient.
        For i = 0 To nControls - 1
            If controlV(i).isMiddle Then
                If QuadReg.Beta(betaIdx) > 0.0005 Then
                    str = str & " + " & _
                            Trim(MyFormat(QuadReg.Beta(betaIdx), 10, 3)) & _
                            " " & controlV(i).name & "^2"
                ElseIf QuadReg.Beta(betaIdx) < -0.0005 Then
                    str = str & " - " & _
                            Trim(MyFormat(Math.Abs(QuadReg.Beta(betaIdx)), 10, 3)) & _
                            " " & controlV(i).name & "^2"
                End If
                betaIdx += 1
            End If
        Next
        Return str
    End Function
    ''' <summary>
    ''' Recasts the fitted surface as minimizing x'Qx + b'x, then uses Q's curvature to choose
    ''' between printing a surface optimum and pointing back to the best tried rows.
    ''' </summary>
    Private Sub findBestQuad()
        PrintLine(1, ANOVAhead(20) & theQuadIs())
        If QuadReg Is Nothing Then Exit Sub
        If QuadReg.Beta Is Nothing Then Exit Sub
        Dim maxI As Integer = UBound(controlV)
        Dim Q(maxI, maxI) As Double
        Dim bv(maxI), xstar(maxI) As Double
        Dim sign As Integer
        Dim ind As Integer
        ' Maximizing is handled as minimizing the negated surface.
        If isResponse2Max Then
            sign = -1
        Else
            sign = 1
        End If
        ' Skips the intercept and linear coefficients: with 3 controls (maxI 2), the pair
        ' coefficients start at 4.
        ind = 2 + maxI
        For i As Integer = 0 To maxI
            For j As Integer = i + 1 To maxI
                ' Half of each pair coefficient goes to Q(i,j) and half to Q(j,i), because x'Qx
                ' counts the pair twice and the halves add back to Beta. Diagonal entries take the
                ' square coefficient whole, or 0 for controls without one.
                Q(i, j) = 0.5 * sign * QuadReg.Beta(ind)
                Q(j, i) = Q(i, j)
                ind += 1
            Next
        Next
        For i As Integer = 0 To maxI
            bv(i) = sign * QuadReg.Beta(i + 1)
            ' The starting point is the top-ranked observed row, standardized with Hi − TrueMidl
            ' as the half range.
            xstar(i) = (Xpoints(Order(1), i + 1) - controlV(i).TrueMidl) / _
                            (controlV(i).Hi - controlV(i).TrueMidl)
            If controlV(i).isMiddle Then
                Q(i, i) = sign * QuadReg.Beta(ind)
                ind += 1
            Else
                Q(i, i) = 0
            End If
        Next
        ' When ClassSymEigen reports Q convex, the surface has a minimum, and that point is
        ' printed.
        Dim eigvvQ As New ClassSymEigen(Q)
        If eigvvQ.isConvex() Then
            printOptimum(Q, bv, xstar)
            Exit Sub
        End If

        ' When −Q is convex the surface is concave, and a concave function on a box is smallest at
        ' a corner, so the report refers back to the best tried combinations. With mixed curvature
        ' the optimum is printed anyway.
        Dim negQ(maxI, maxI) As Double
        For i As Integer = 0 To maxI
            For j As Integer = 0 To maxI
                negQ(i, j) = -Q(i, j)
            Next
        Next
        eigvvQ = New ClassSymEigen(negQ)
        If eigvvQ.isConvex() Then
            PrintLine(1, ANOVAhead(22))
            Exit Sub
        End If
        printOptimum(Q, bv, xstar)
    End Sub
    ''' <summary>
    ''' For each control, prints the linear coefficient, its standard deviation, t, p-value and
    ''' advice on direction, then the best rows.
    ''' </summary>
    Private Sub findBestLin()
        If LinReg Is Nothing Then Exit Sub
        If Not LinReg.isSolved Then Exit Sub

        Dim i As Integer
        Dim ind As Integer
        Dim halfRange, betaT, betaSt, sig As Double
        PrintLine(1, _
                MyFormat(ANOVAhead(10), 10, Justify.Left) & _
                "  " & _
                MyFormat(ANOVAhead(11), 8, Justify.Right) & _
                "  " & _
                MyFormat(ANOVAhead(12), 7, Justify.Right) & _
                "  " & _
                MyFormat(ANOVAhead(13), 7, Justify.Right) & _
                "  " & _
                MyFormat(ANOVAhead(14), 10, Justify.Right) & _
                "  " & _
                ANOVAhead(15))
        For i = 0 To UBound(controlV)
            ' The coefficient's standard deviation is the square root of the matching diagonal
            ' entry of Correlation. t is Beta divided by it, and the p-value is F(1, residual df)
            ' on t squared.
            betaSt = Math.Sqrt(LinReg.Correlation(i + 1, i + 1))
            betaT = LinReg.Beta(i + 1) / betaSt
            ' Beta and its deviation are printed multiplied by the half range TrueMidl − Lo, while
            ' t and p use the unscaled values.
            halfRange = controlV(i).TrueMidl - controlV(i).Lo
            sig = pValueF(betaT ^ 2, 1, LinReg.ANOVA(1).df)
            ' A non-significant control gets "any value is fine". Otherwise the sign of Beta and
            ' the goal decide the advice; for example, a negative coefficient while minimizing
            ' gives "the larger the better".
            If sig >= pValue Then
                ind = 18
            ElseIf LinReg.Beta(i + 1) < 0 Then
                If isResponse2Max Then
                    ind = 17
                Else
                    ind = 16
                End If
            Else
                If isResponse2Max Then
                    ind = 16
                Else
                    ind = 17
                End If
            End If
            PrintLine(1, _
                MyFormat(controlV(i).name, 10, Justify.Left) & _
                "  " & _
                MyFormat(LinReg.Beta(i + 1) * halfRange, 8, 2) & _
                "  " & _
                MyFormat(betaSt * halfRange, 7, 2) & _
                "  " & _
                MyFormat(betaT, 7, 2) & _
                "  " & _
                MyFormat(sig, 10, 4) & _
                "  " & _
                ANOVAhead(ind))
        Next
        printBests()
    End Sub

    ''' <summary>
    ''' Returns True at once when Entities(0).OurComNpassed is already set. Otherwise it checks the
    ''' model and calls areStartValuesOK on success. Any stage other than Introduction or Epilogue
    ''' sends the user to that stage and returns False.
    ''' </summary>
    Public Function IsInitiationOK() As Boolean
        If Entities(0).OurComNpassed IsNot Nothing Then Return True

        'following code is equivalent to: If Not isModelOK() then Exit Sub
        Dim stage As StepKind
        Dim mErr As String
        ' --------------------------------
        stage = isModelOK(True, mErr)
        ' --------------------------------
        Select Case stage
            Case StepKind.Introduction
                Return False
            Case StepKind.Epilogue
                ' OK!
                areStartValuesOK()
                Return True
            Case Else
                goToStageNo(stage)
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Builds the design in Xpoints: 2^n factorial corner rows, then centre and axial rows for
    ''' controls with a middle level, and chooses replic. A control list and a response statistic
    ''' are both required.
    ''' </summary>
    Public Sub DesignAnExperiment()
        If controlV Is Nothing Then
            MsgBox(extraMsgTxt(9), MsgBoxStyle.OkOnly Or _
                       MsgBoxStyle.Exclamation, _
                  MsgBoxHeads(MsgBoxHeadTypes.cannotProcess))
            Exit Sub
        End If
        If ResponseStatistic Is Nothing Then
            MsgBox(extraMsgTxt(10), MsgBoxStyle.OkOnly Or _
                       MsgBoxStyle.Exclamation, _
                  MsgBoxHeads(MsgBoxHeadTypes.cannotProcess))
            Exit Sub
        End If
        printedBest = False
        Dim nphantom, N, nmiddle, nquad As Integer
        Dim NumberG As Integer
        Dim ortoI, bitMasks() As Integer
        Dim i, j As Integer
        Dim k As Integer
        ' bitMasks holds six masks, one per control, so a design covers at most six controls.
        NumberG = 1 + UBound(controlV)
        bitMasks = {1, 2, 4, 8, 16, 32}
        N = CInt(2 ^ NumberG) 'orthogonal up to this number
        nmiddle = 0
        For i = 0 To NumberG - 1
            If controlV(i).isMiddle Then nmiddle += 1
        Next
        ' nquad counts the intercept, linear and pair coefficients; adding nmiddle squares gives
        ' the size of the quadratic model.
        nquad = CInt(1 + NumberG + NumberG * (NumberG - 1) / 2)
        ' nphantom is the extra pair of rows needed when some but not all controls have a middle
        ' level and axial rows follow as well (nmiddle > 1).
        If NumberG = nmiddle Then
            nphantom = 0
        ElseIf nmiddle > 1 Then
            nphantom = 2
        Else
            nphantom = 0
        End If
        ' Chooses replic so that rows × replic ≥ coefficients + 15, leaving at least 15 residual
        ' degrees of freedom in the quadratic fit, counting the intercept. With two controls, both
        ' middle: N = 4, 8 rows, nquad 4, so replic = ceil(21/8) = 3, giving 24 runs for 6
        ' coefficients.
        replic = CInt(Math.Ceiling((nquad + nmiddle + 15) / (N + 2 * nmiddle + nphantom)))
        If replic < 1 Then replic = 1
        If nmiddle = NumberG Then
            ortogonalUp2 = N + 2 * nmiddle
        Else
            ortogonalUp2 = N
        End If

        ' Rows run from 1 to N + 2·nmiddle + nphantom. Columns 1 to NumberG hold controls and the
        ' next replic hold responses, while row 0 and column 0 stay free.
        ReDim Xpoints(N + 2 * nmiddle + nphantom, NumberG + replic)
        ' Corner row i+1 sets control j high when bit j of i is set; with two controls, rows 1 to
        ' 4 are (Lo,Lo), (Hi,Lo), (Lo,Hi), (Hi,Hi).
        For i = 0 To N - 1
            For j = 0 To NumberG - 1
                If (i And bitMasks(j)) = bitMasks(j) Then
                    Xpoints(i + 1, j + 1) = controlV(j).Hi
                Else
                    Xpoints(i + 1, j + 1) = controlV(j).Lo
                End If
            Next
        Next
        k = N + 1
        ' Without a middle control these rows would only repeat corners, and Xpoints has no room.
        If NumberG > nmiddle And nmiddle > 0 Then
            ' Two rows with every middle control at its midpoint and the other controls all low,
            ' then all high.
            For ortoI = 0 To 1
                For j = 0 To NumberG - 1
                    If controlV(j).isMiddle Then
                        If controlV(j).isDiscrete Then
                            ' Discrete midpoints are floored, so Lo 1 and Hi 4 give 2.
                            Xpoints(k, j + 1) = Math.Floor((controlV(j).Hi + controlV(j).Lo) / 2)
                        Else
                            Xpoints(k, j + 1) = (controlV(j).Hi + controlV(j).Lo) / 2
                        End If
                    ElseIf ortoI = 0 Then
                        Xpoints(k, j + 1) = controlV(j).Lo
                    Else
                        Xpoints(k, j + 1) = controlV(j).Hi
                    End If
                Next
                k += 1
            Next
        End If
        ' With one control, both extra rows sit at its midpoint, and a discrete midpoint that is
        ' not whole (Lo 1, Hi 4) limits orthogonality to the corners. With several middle
        ' controls, each gets two axial rows: that control at Lo then Hi, other middle controls at
        ' their midpoints, and the rest low then high. A single middle control among several adds
        ' nothing here.
        For i = 0 To NumberG - 1
            If controlV(i).isMiddle Then
                If NumberG = 1 Then
                    j = 0
                    For k = N + 1 To N + 2 * nmiddle
                        If controlV(j).isDiscrete Then
                            Xpoints(k, j + 1) = Math.Floor((controlV(j).Hi + controlV(j).Lo) / 2)
                            If Xpoints(k, j + 1) <> (controlV(j).Hi + controlV(j).Lo) / 2 Then ortogonalUp2 = N
                        Else
                            Xpoints(k, j + 1) = (controlV(j).Hi + controlV(j).Lo) / 2
                        End If
                    Next
                ElseIf nmiddle > 1 Then
                    For ortoI = 0 To 1
                        For j = 0 To NumberG - 1
                            If i = j Then
                                If ortoI = 0 Then
                                    Xpoints(k, j + 1) = controlV(j).Lo
                                Else
                                    Xpoints(k, j + 1) = controlV(j).Hi
                                End If
                            ElseIf controlV(j).isMiddle Then
                                If controlV(j).isDiscrete Then
                                    Xpoints(k, j + 1) = Math.Floor((controlV(j).Hi + controlV(j).Lo) / 2)
                                    If Xpoints(k, j + 1) <> (controlV(j).Hi + controlV(j).Lo) / 2 Then _
                                        ortogonalUp2 = N
                                Else
                                    Xpoints(k, j + 1) = (controlV(j).Hi + controlV(j).Lo) / 2
                                End If
                            ElseIf ortoI = 0 Then
                                Xpoints(k, j + 1) = controlV(j).Lo
                            Else
                                Xpoints(k, j + 1) = controlV(j).Hi
                            End If
                        Next
                        k += 1
                    Next
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' True only when there is a control list and every entry is bound to an attribute or a
    ''' resource.
    ''' </summary>
    Public Function isControlVfull() As Boolean
        If controlV Is Nothing Then Return False
        For i As Integer = 0 To UBound(controlV)
            If controlV(i).Attr Is Nothing And controlV(i).Res Is Nothing Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Copies controlV into the level dialog's six fixed slots, then hides the slots beyond the
    ''' number of controls.
    ''' </summary>
    Public Sub populateControlLevelsAndShow()
        Dim formBox As New ControlLevelsFrm
        For i As Integer = 0 To UBound(controlV)
            Select Case i
                Case 0
                    formBox.lblVar0.Text = controlV(i).name
                    formBox.txtLo0.Text = CStr(controlV(i).Lo)
                    formBox.txtHi0.Text = CStr(controlV(i).Hi)
                    formBox.chbx0.Checked = controlV(i).isDiscrete
                Case 1
                    formBox.lblVar1.Text = controlV(i).name
                    formBox.txtLo1.Text = CStr(controlV(i).Lo)
                    formBox.txtHi1.Text = CStr(controlV(i).Hi)
                    formBox.chbx1.Checked = controlV(i).isDiscrete
                Case 2
                    formBox.lblVar2.Text = controlV(i).name
                    formBox.txtLo2.Text = CStr(controlV(i).Lo)
                    formBox.txtHi2.Text = CStr(controlV(i).Hi)
                    formBox.chbx2.Checked = controlV(i).isDiscrete
                Case 3
                    formBox.lblVar3.Text = controlV(i).name
                    formBox.txtLo3.Text = CStr(controlV(i).Lo)
                    formBox.txtHi3.Text = CStr(controlV(i).Hi)
                    formBox.chbx3.Checked = controlV(i).isDiscrete
                Case 4
                    formBox.lblVar4.Text = controlV(i).name
                    formBox.txtLo4.Text = CStr(controlV(i).Lo)
                    formBox.txtHi4.Text = CStr(controlV(i).Hi)
                    formBox.chbx4.Checked = controlV(i).isDiscrete
                Case 5
                    formBox.lblVar5.Text = controlV(i).name
                    formBox.txtLo5.Text = CStr(controlV(i).Lo)
                    formBox.txtHi5.Text = CStr(controlV(i).Hi)
                    formBox.chbx5.Checked = controlV(i).isDiscrete
            End Select
        Next
        ' Starts at the first unused slot, so with 4 controls slots 4 and 5 are hidden.
        For i As Integer = 1 + UBound(controlV) To 5
            Select Case i
                Case 0
                    formBox.lblVar0.Visible = False
                    formBox.txtLo0.Visible = False
                    formBox.txtHi0.Visible = False
                    formBox.chbx0.Visible = False
                Case 1
                    formBox.lblVar1.Visible = False
                    formBox.txtLo1.Visible = False
                    formBox.txtHi1.Visible = False
                    formBox.chbx1.Visible = False
                Case 2
                    formBox.lblVar2.Visible = False
                    formBox.txtLo2.Visible = False
                    formBox.txtHi2.Visible = False
                    formBox.chbx2.Visible = False
                Case 3
                    formBox.lblVar3.Visible = False
                    formBox.txtLo3.Visible = False
                    formBox.txtHi3.Visible = False
                    formBox.chbx3.Visible = False
                Case 4
                    formBox.lblVar4.Visible = False
                    formBox.txtLo4.Visible = False
                    formBox.txtHi4.Visible = False
                    formBox.chbx4.Visible = False
                Case 5
                    formBox.lblVar5.Visible = False
                    formBox.txtLo5.Visible = False
                    formBox.txtHi5.Visible = False
                    formBox.chbx5.Visible = False
            End Select
        Next
        formBox.lblResponse.Text = Resonse4user()
        formBox.Location = location4corner(formBox.Size, FourCorners.SW)
        formBox.ShowDialog()
    End Sub
    ''' <summary>
    ''' Offers as candidates the resources from index 1 that have no schedule, plus the scalar
    ''' constant attributes. It then pre-selects, by name, those already in controlV.
    ''' </summary>
    Public Sub selectControls()
        Dim formBox As New ControlsFrm
        For i As Integer = 1 To Nresources - 1
            If Resources(i).Scedule Is Nothing Then
                formBox.ListBox1.Items.Add(Resources(i).Name)
            End If
        Next
        For i As Integer = 0 To Nattributes - 1
            If Attributes(i).isScalarConstant Then
                formBox.ListBox1.Items.Add(Attributes(i).name)
            End If
        Next
        If controlV IsNot Nothing Then 'mark the selected
            For i As Integer = 0 To formBox.ListBox1.Items.Count - 1
                For j As Integer = 0 To UBound(controlV)
                    If formBox.ListBox1.Items.Item(i) = controlV(j).name Then
                        formBox.ListBox1.SelectedIndex = i
                        Exit For
                    End If
                Next
            Next
        End If

        formBox.lblResponse.Text = Resonse4user()
        formBox.Location = location4corner(formBox.Size, FourCorners.SW)
        formBox.ShowDialog()
    End Sub
    ''' <summary>
    ''' Text describing the pending response, such as "Response: maximize Clerk Busy Time". It is
    ''' empty when the lookup finds an index but reports an error. Names not found, and kinds other
    ''' than delay, entity and resource, get no sub-function.
    ''' </summary>
    Public Function Resonse4user() As String
        Dim isErr As Boolean
        Dim nameI As Integer = nameIndexByName(ResponseRootT, isErr)
        If nameI >= 0 And isErr Then Return ""
        Dim s As String = edHeadLines(edHeeadLinesE.response) & " "
        If isResponse2MaxT Then
            s &= edHeadLines(edHeeadLinesE.max)
        Else
            s &= edHeadLines(edHeeadLinesE.min)
        End If
        s &= ResponseRootT
        If nameI < 0 Then Return s
        If AllNames(0, nameI) = varKindVerbose(varKinds.delay) Or _
           AllNames(0, nameI) = varKindVerbose(varKinds.entity) Or _
           AllNames(0, nameI) = varKindVerbose(varKinds.resource) Then
            Return s & " " & ResponseFuncT
        End If
        Return s
    End Function
    ''' <summary>
    ''' Reads the current value of the chosen response: total cost, or a statistic picked by the
    ''' response's kind and sub-function. With antithetic runs it takes element 0 of the antithetic
    ''' arrays instead. Unknown names, missing objects and unsupported kinds set isErr and return
    ''' -1.
    ''' </summary>
    Public Function fishOutStatistic(ByRef isErr As Boolean) As Double
        isErr = False
        ' Mid(..., 3) drops the two leading spaces of "  Total Cost".
        If ResponseRoot = Mid(edHeadLines(edHeeadLinesE.totcost), 3) Then
            If useAntithetic Then Return totalCost4anti(0)
            Return totalCost
        End If
        Dim nameI As Integer = nameIndexByName(ResponseRoot, isErr)
        If isErr Then Return -1
        Dim myDelay As DelayClass
        Dim myEntity As EntityClass
        Dim ind As Integer
        Dim isPre As Boolean
        Dim interI, taskI As Integer
        Dim myRes As ResourceClass
        Dim kind As String = AllNames(0, nameI)
        If kind = varKindVerbose(varKinds.delay) Then
            myDelay = delayClassByName(AllNames(1, nameI), False, "")
            If myDelay Is Nothing Then
                isErr = True
                Return -1
            End If
            ' Queues give the maximum for "Maximal Queue" and the time-averaged size otherwise.
            ' Process delays give their idle-time average, and other delays fall through to the
            ' error return.
            If myDelay.isQueueType Then
                If ResponseFunc = edQueueSub(0) Then
                    If useAntithetic Then Return myDelay.OurQlevel.maxi(0)
                    Return myDelay.OurQlevel.Maximum(isErr)
                End If
                If useAntithetic Then Return myDelay.OurQlevel.mean(0)
                Return myDelay.OurQlevel.TimeAverage(LastTime, isErr)
            End If
            If myDelay.getReason = DelayClass.DelayCause.process Then
                If useAntithetic Then Return myDelay.OurStarvTime.mean(0)
                Return myDelay.OurStarvTime.TimeAverage(LastTime, isErr)
            End If
        ElseIf kind = varKindVerbose(varKinds.entity) Then
            myEntity = entityClassByName(AllNames(1, nameI), "")
            If myEntity Is Nothing Then
                isErr = True
                Return -1
            End If
            ' Number of passes is the sojourn-time sample size. Any function not matched earlier
            ' returns the waiting cost.
            If ResponseFunc = edEntitySub(0) Then
                If useAntithetic Then Return myEntity.OurSojournTime.n(0)
                Return myEntity.OurSojournTime.SampleSize()
            End If
            If ResponseFunc = edEntitySub(1) Then
                If useAntithetic Then Return myEntity.OurWitingTime.mean(0)
                Return myEntity.OurWitingTime.Average(isErr)
            End If
            If ResponseFunc = edEntitySub(2) Then
                If useAntithetic Then Return myEntity.OurSojournTime.mean(0)
                Return myEntity.OurSojournTime.Average(isErr)
            End If
            If ResponseFunc = edEntitySub(3) Then
                If useAntithetic Then Return myEntity.OurProcCost.mean(0)
                Return myEntity.OurProcCost.Average(isErr)
            End If
            If useAntithetic Then Return myEntity.OurWaitCost.mean(0)
            Return myEntity.OurWaitCost.Average(isErr)
        ElseIf kind = varKindVerbose(varKinds.resource) Then
            myRes = resourceClassByName(AllNames(1, nameI), False, "")
            If myRes Is Nothing Then
                isErr = True
                Return -1
            End If
            ' Per Use and Consumed return running totals and Busy Time returns a time average;
            ' anything unmatched is treated as Consumed.
            If ResponseFunc = edResSub(0) Then
                If useAntithetic Then
                    Return myRes.calculateAntiMeans(myRes.OurNumberOfUses, Statistic.collectKind.neutral)
                End If
                Return myRes.OurNumberOfUses
            End If
            If ResponseFunc = edResSub(1) Then
                If useAntithetic Then Return myRes.OurTimeUsed.mean(0)
                Return myRes.OurTimeUsed.TimeAverage(LastTime, isErr)
            End If
            If useAntithetic Then
                Return myRes.calculateAntiMeans(myRes.OurUnitsConsumed, Statistic.collectKind.neutral)
            End If
            Return myRes.OurUnitsConsumed
        ElseIf kind = varKindVerbose(varKinds.stochastic) Then
            ind = AttribIndexByName(AllNames(1, nameI))
            If useAntithetic Then Return Attributes(ind).OurStochastic.mean(0)
            Return Attributes(ind).OurStochastic.TimeAverage(LastTime, isErr)
        ElseIf kind = varKindVerbose(varKinds.sumCount) Then
            ' StatisticsTaskIndexByName also returns the delay index in ind, and isPre chooses
            ' between that delay's pre-task and post-task lists.
            taskI = StatisticsTaskIndexByName(AllNames(1, nameI), ind, isPre)
            If taskI < 0 Then
                isErr = True
                Return -1
            End If
            If isPre Then
                If useAntithetic Then
                    interI = Delays(ind).PreTasks(taskI).MyInterTaskIndex
                    Return intTasks(interI).countSum(0)
                End If
                interI = Delays(ind).PreTasks(taskI).MyInterTaskIndex
                Return intTasks(interI).counter
            End If
            If useAntithetic Then
                interI = Delays(ind).PostTasks(taskI).MyInterTaskIndex
                Return intTasks(interI).countSum(0)
            End If
            interI = Delays(ind).PostTasks(taskI).MyInterTaskIndex
            Return intTasks(interI).counter
        ElseIf kind = varKindVerbose(varKinds.statistic) Then
            taskI = StatisticsTaskIndexByName(AllNames(1, nameI), ind, isPre)
            If taskI < 0 Then
                isErr = True
                Return -1
            End If
            If isPre Then
                If useAntithetic Then
                    interI = Delays(ind).PreTasks(taskI).MyInterTaskIndex
                    Return intTasks(interI).OurStatistic.mean(0)
                End If
                interI = Delays(ind).PreTasks(taskI).MyInterTaskIndex
                Return intTasks(interI).OurStatistic.Average(isErr)
            End If
            If useAntithetic Then
                interI = Delays(ind).PostTasks(taskI).MyInterTaskIndex
                Return intTasks(interI).OurStatistic.mean(0)
            End If
            interI = Delays(ind).PostTasks(taskI).MyInterTaskIndex
            Return intTasks(interI).OurStatistic.Average(isErr)
        End If
        isErr = True
        Return -1
    End Function
    ''' <summary>
    ''' Checks the model, then binds ResponseStatistic to the cumulative statistic for sub-function
    ''' number selectedI of the pending response. ResponseRootT must name an entry in AllNames, and
    ''' selectedI must index the kind's sub list. Queues set only the statistic, not ResponseFuncT,
    ''' and other kinds change nothing but still return True.
    ''' </summary>
    Public Function IsFinshResponseOK(ByVal selectedI As Integer) As Boolean
        Dim isErr As Boolean
        isInitialized = False
        If Not IsInitiationOK() Then Return False
        Dim nameI As Integer = nameIndexByName(ResponseRootT, isErr)
        If AllNames(0, nameI) = varKindVerbose(varKinds.delay) Then
            Dim myDelay As DelayClass = delayClassByName(AllNames(1, nameI), False, "")
            If myDelay Is Nothing Then Return False
            If myDelay.isQueueType Then
                Select Case selectedI
                    Case 0
                        ResponseStatistic = myDelay.OurComQmax
                    Case 1
                        ResponseStatistic = myDelay.OurComQlevel
                End Select
            ElseIf myDelay.getReason = DelayClass.DelayCause.process Then
                ResponseFuncT = edProcSub(0)
                ResponseStatistic = myDelay.OurComStarvTime
            End If
        ElseIf AllNames(0, nameI) = varKindVerbose(varKinds.entity) Then
            Dim myEntity As EntityClass = entityClassByName(AllNames(1, nameI), "")
            If myEntity Is Nothing Then Return False
            ResponseFuncT = edEntitySub(selectedI)
            Select Case selectedI
                Case 0
                    ResponseStatistic = myEntity.OurComNpassed
                Case 1
                    ResponseStatistic = myEntity.OurComWitingTime
                Case 2
                    ResponseStatistic = myEntity.OurComSojournTime
                Case 3
                    ResponseStatistic = myEntity.OurComProcCost
                Case 4
                    ResponseStatistic = myEntity.OurComWaitCost
            End Select
        ElseIf AllNames(0, nameI) = varKindVerbose(varKinds.resource) Then
            Dim myRes As ResourceClass = resourceClassByName(AllNames(1, nameI), False, "")
            If myRes Is Nothing Then Return False
            ResponseFuncT = edResSub(selectedI)
            Select Case selectedI
                Case 0
                    ResponseStatistic = myRes.OurComNumberOfUses
                Case 1
                    ResponseStatistic = myRes.OurComTimeUsed
                Case 2
                    ResponseStatistic = myRes.OurComUnitsConsumed
            End Select
        End If
        Return True
    End Function
    ''' <summary>
    ''' Position of ResponseFunc in the sub-function list for the response's kind. Returns -1 when
    ''' there is no response, the name is unknown, the kind is not delay, entity or resource, or
    ''' nothing matches.
    ''' </summary>
    Public Function idnexOfFunc() As Integer
        If ResponseRoot Is Nothing Then Return -1
        Dim subs() As String
        Dim myDelay As DelayClass
        Dim j As Integer
        Dim isErr As Boolean
        Dim nameI As Integer = nameIndexByName(ResponseRoot, isErr)
        If nameI < 0 Or isErr Then Return -1
        Dim kind As String = AllNames(0, nameI)
        If kind = varKindVerbose(varKinds.delay) Then
            myDelay = delayClassByName(AllNames(1, nameI), False, "")
            If myDelay.isQueueType Then
                subs = edQueueSub
            ElseIf myDelay.getReason = DelayClass.DelayCause.process Then
                subs = edProcSub
            End If
        ElseIf kind = varKindVerbose(varKinds.entity) Then
            subs = edEntitySub
        ElseIf kind = varKindVerbose(varKinds.resource) Then
            subs = edResSub
        Else
            Return -1
        End If
        For j = 0 To UBound(subs)
            If subs(j) = ResponseFunc Then Return j
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Prepares the sub-function step for the name at AllNamesJ. Delays, entities and resources
    ''' fill LB with their choices. Stochastic attributes, counters and statistics have no choice,
    ''' so ResponseStatistic is bound directly, LB and LL are hidden, and immediateClose is set.
    ''' Returns False when the model check fails, the task is missing or the kind is unknown.
    ''' </summary>
    Public Function IsSubSelectOK(ByVal AllNamesJ As Integer, ByVal LB As ListBox, ByVal LL As Label, _
                                  ByRef immediateClose As Boolean) As Boolean
        isInitialized = False
        If Not IsInitiationOK() Then Return False
        immediateClose = False
        Dim subs() As String
        Dim myDelay As DelayClass
        Dim ind As Integer
        Dim isPre As Boolean
        Dim interI, taskI As Integer
        Dim kind As String = AllNames(0, AllNamesJ)
        If kind = varKindVerbose(varKinds.delay) Then
            myDelay = delayClassByName(AllNames(1, AllNamesJ), False, "")
            If myDelay.isQueueType Then
                subs = edQueueSub
            ElseIf myDelay.getReason = DelayClass.DelayCause.process Then
                subs = edProcSub
            End If
        ElseIf kind = varKindVerbose(varKinds.entity) Then
            subs = edEntitySub
        ElseIf kind = varKindVerbose(varKinds.resource) Then
            subs = edResSub
        ElseIf kind = varKindVerbose(varKinds.stochastic) Then
            LL.Visible = False
            LB.Visible = False
            ind = AttribIndexByName(AllNames(1, AllNamesJ))
            ResponseStatistic = Attributes(ind).OurComStochastic
            immediateClose = True
        ElseIf kind = varKindVerbose(varKinds.sumCount) Then
            LL.Visible = False
            LB.Visible = False
            taskI = StatisticsTaskIndexByName(AllNames(1, AllNamesJ), ind, isPre)
            If taskI < 0 Then Return False
            If isPre Then
                interI = Delays(ind).PreTasks(taskI).MyInterTaskIndex
                ResponseStatistic = intTasks(interI).OurComCounter
            Else
                interI = Delays(ind).PostTasks(taskI).MyInterTaskIndex
                ResponseStatistic = intTasks(interI).OurComCounter
            End If
            immediateClose = True
        ElseIf kind = varKindVerbose(varKinds.statistic) Then
            LL.Visible = False
            LB.Visible = False
            taskI = StatisticsTaskIndexByName(AllNames(1, AllNamesJ), ind, isPre)
            If taskI < 0 Then Return False
            If isPre Then
                interI = Delays(ind).PreTasks(taskI).MyInterTaskIndex
                ResponseStatistic = intTasks(interI).OurComStatistic
            Else
                interI = Delays(ind).PostTasks(taskI).MyInterTaskIndex
                ResponseStatistic = intTasks(interI).OurComStatistic
            End If
            immediateClose = True
        Else
            Return False
        End If
        If immediateClose Then Return True
        For ind = 0 To UBound(subs)
            LB.Items.Add(subs(ind))
        Next
        Return True
    End Function
    ''' <summary>
    ''' Lists response candidates under unindented group headings with indented items, so headings
    ''' can be told apart, then pre-selects the current response. The dialog opens in the
    ''' lower-right corner for ANOVA use and lower-left otherwise.
    ''' </summary>
    Public Sub selectAresponse(Optional ByVal is4ANOVA As Boolean = False)
        Dim i As Integer
        Dim formBox As New ResponseFrm
        formBox.ListBox1.Items.Add(edHeadLines(edHeeadLinesE.ent))
        For i = 0 To Nentities - 1
            formBox.ListBox1.Items.Add("  " & Entities(i).Name)
        Next
        If countQueues() > 0 Then
            formBox.ListBox1.Items.Add(edHeadLines(edHeeadLinesE.qu))
            For i = 0 To Ndelays - 1
                If Delays(i).isQueueType Then
                    formBox.ListBox1.Items.Add("  " & Delays(i).getName)
                End If
            Next
        End If
        If countProcesses() > 0 Then
            formBox.ListBox1.Items.Add(edHeadLines(edHeeadLinesE.proc))
            For i = 0 To Ndelays - 1
                If Delays(i).getReason = DelayClass.DelayCause.process Then
                    formBox.ListBox1.Items.Add("  " & Delays(i).getName)
                End If
            Next
        End If
        ' Resource 0 is never listed, matching selectControls, which also starts at index 1.
        If Nresources > 1 Then
            formBox.ListBox1.Items.Add(edHeadLines(edHeeadLinesE.res))
            For i = 1 To Nresources - 1
                formBox.ListBox1.Items.Add("  " & Resources(i).Name)
            Next
        End If
        If UserCounterCount() + UserStatisticCount() + StochVarCount() + _
            countStochUserDefd() > 0 Then 'the program does not have a specific response for non-queues/processes delays
            formBox.ListBox1.Items.Add(edHeadLines(edHeeadLinesE.user))
            For i = 0 To NintTask - 1
                If intTasks(i).kind = TaskClass.taskKind.Count Or _
                   intTasks(i).kind = TaskClass.taskKind.Record Then
                    formBox.ListBox1.Items.Add("  " & intTasks(i).name)
                End If
            Next
            For i = 0 To Nattributes - 1
                If Attributes(i).isTimeAveraged Then
                    formBox.ListBox1.Items.Add("  " & Attributes(i).name)
                End If
            Next
        End If
        formBox.ListBox1.Items.Add(edHeadLines(edHeeadLinesE.gen))
        formBox.ListBox1.Items.Add(edHeadLines(edHeeadLinesE.totcost))

        ' Prefixing ResponseRoot with two spaces also finds total cost, whose list entry "  Total
        ' Cost" carries the same spaces. The sub-function is pre-selected only when ListBox2 is
        ' visible.
        If ResponseRoot IsNot Nothing Then
            i = formBox.ListBox1.Items.IndexOf("  " & ResponseRoot)
            If i >= 0 Then
                formBox.ListBox1.SelectedIndex = i
                If formBox.ListBox2.Visible And ResponseFunc IsNot Nothing Then
                    If ResponseFunc <> "" Then
                        i = formBox.ListBox2.Items.IndexOf(ResponseFunc)
                        If i >= 0 Then
                            formBox.ListBox2.SelectedIndex = i
                        End If
                    End If
                End If
            End If
        End If
        If is4ANOVA Then
            formBox.Location = location4corner(formBox.Size, FourCorners.SE)
        Else
            formBox.Location = location4corner(formBox.Size, FourCorners.SW)
        End If
        formBox.ShowDialog()
    End Sub

End Module
