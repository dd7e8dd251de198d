Module modANOVA
    Public modelnames() As anovaS
    ''' <summary>
    ''' One entry per model variant. result holds one response per replication, and mean is filled
    ''' by analyze.
    ''' </summary>
    Public Structure anovaS
        Dim fname As String
        Dim modelName As String
        Dim respRoot As String
        Dim respFunc As String
        Dim repls As Integer
        Dim is4min As Boolean
        Dim result() As Double
        Dim mean As Double
    End Structure
    ''' <summary>
    ''' Looks at the entry before the last one. With fewer than two entries it returns False.
    ''' </summary>
    Public Function isSameResponseAsBefore() As Boolean
        If modelnames Is Nothing Then Return False
        Dim i As Integer
        Dim iModelResponse As Integer
        i = UBound(modelnames)
        If i = 0 Then Return False

        i -= 1
        Dim responseRootLast As String, responseFuncLast As String
        Dim isErased As Boolean
        responseRootLast = modelnames(i).respRoot : responseFuncLast = modelnames(i).respFunc
        iModelResponse = nameIndexByName(responseRootLast, isErased)
        ' When the response root is not a single defined name, the answer depends only on whether
        ' it matches edHeadLines(6).
        If iModelResponse < 0 Or isErased Then
            ' if response does not exist
            If Trim(ExperimentDesign.edHeadLines(6)) = responseRootLast Then
                Return True ' the common good
            Else
                Return False ' not the common good
            End If
        End If

        'here response is defined

        Dim resKind As String = AllNames(0, iModelResponse)

        Select Case resKind
            Case varKindVerbose(varKinds.delay) 'Queue or process
                If isMember(responseFuncLast, ExperimentDesign.edQueueSub) Or _
                   isMember(responseFuncLast, ExperimentDesign.edProcSub) Then Return True ' the common good
            Case varKindVerbose(varKinds.entity) 'Entity
                If isMember(responseFuncLast, ExperimentDesign.edEntitySub) Then Return True ' the common good
            Case varKindVerbose(varKinds.resource) 'Resource
                If isMember(responseFuncLast, ExperimentDesign.edResSub) Then Return True ' the common good
            Case varKindVerbose(varKinds.statistic), varKindVerbose(varKinds.stochastic), varKindVerbose(varKinds.sumCount)
                If responseFuncLast = "" Then Return True
        End Select
        Return False
    End Function
    ''' <summary>
    ''' Fills Order with variant indices, best first, and sets limitBest to the last position whose
    ''' mean is not significantly different from the best. It needs LQ from analyze.
    ''' </summary>
    Private Sub orderResults()
        If ExperimentDesign.LQ Is Nothing Then Exit Sub

        Dim i As Integer, modelLess As Integer, modelBest As Integer, jBest As Integer, jLatestRemoved As Integer
        Dim errorRow As Integer
        Dim bestMean As Double

        jLatestRemoved = UBound(modelnames)
        ReDim ExperimentDesign.Order(jLatestRemoved)
        Dim isRemoved(jLatestRemoved) As Boolean ' sets defaulted to False
        For i = 0 To jLatestRemoved
            isRemoved(i) = False
        Next i
        ' Each pass picks the best remaining variant: highest mean when isResponse2Max, lowest
        ' otherwise. On ties the lower index wins because the comparisons are strict.
        For i = 0 To jLatestRemoved
            modelBest = -1
            For modelLess = 0 To jLatestRemoved
                If Not isRemoved(modelLess) Then
                    If modelBest = -1 Then
                        modelBest = modelLess
                        bestMean = modelnames(modelLess).mean
                    Else
                        If isResponse2Max Then
                            If bestMean < modelnames(modelLess).mean Then
                                modelBest = modelLess
                                bestMean = modelnames(modelLess).mean
                            End If
                        Else
                            If bestMean > modelnames(modelLess).mean Then
                                modelBest = modelLess
                                bestMean = modelnames(modelLess).mean
                            End If
                        End If
                    End If
                End If
            Next modelLess
            If modelBest >= 0 Then
                ExperimentDesign.Order(i) = modelBest
                isRemoved(modelBest) = True
            End If
        Next i

        ' The Error row, which analyze always places just before Total.
        errorRow = UBound(ExperimentDesign.LQ) - 1

        'determine yourself which to take to the next round

        jBest = ExperimentDesign.Order(0)

        ' If no variant differs significantly, all variants count as best.
        ExperimentDesign.limitBest = jLatestRemoved
        For i = 1 To jLatestRemoved
            modelLess = ExperimentDesign.Order(i)
            ' This is the squared t statistic for two means using the pooled error mean square,
            ' tested with 1 and the error df. Means 10 and 11, MSE 2 and 5 replications each give
            ' F = 1 / (2 * 0.4) = 1.25.
            If pValueF((modelnames(modelLess).mean - modelnames(jBest).mean) ^ 2 / _
                (ExperimentDesign.LQ(errorRow).MS * (1 / modelnames(modelLess).repls + 1 / modelnames(jBest).repls)), _
                1, ExperimentDesign.LQ(errorRow).df) < pValue Then  'significant
                ' Scanning stops at the first significant difference, so every later variant in
                ' Order is excluded as well.
                ExperimentDesign.limitBest = i - 1
                Exit For
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Runs each variant in turn and needs at least two entries.
    ''' </summary>
    Public Sub makeANOVA2way()
        'developed from makePoint.vb

        'input pure independent run
        'output variance
        If modelnames Is Nothing Then Exit Sub
        If UBound(modelnames) < 1 Then Exit Sub
        'run all simulation number twice


        nThisRun = 1
        AllReplics = 0
        For designI = 0 To UBound(modelnames)
            AllReplics += modelnames(designI).repls
        Next

        Dim res As Integer

        For designI = 0 To UBound(modelnames)


            'take next model (first, as it sets Nreplications)
            LoadModel(modelnames(designI).fname, False)

            ' At least two replications are kept, and every result array is sized from this shared
            ' count rather than from repls.
            If Nreplications < 2 Then Nreplications = 2

            ReDim modelnames(designI).result(Nreplications - 1)
            replicI = 0

            'put specific input
            ResponseRoot = modelnames(designI).respRoot
            ResponseFunc = modelnames(designI).respFunc
            theForm.lastLine(True) 'so you can continue the use of the program

            ' make n replications
            'also need to ini ModelLogic.formel before running
            isInitialized = False
            res = OurSimualtionOK(False, True)
            ' Values below -2 abort the remaining variants with a message. A value of -2 or -1
            ' skips initializeSim and moves on to the next variant.
            If res < -2 Then
                MsgBox(edErrMasg(3), MsgBoxStyle.Exclamation, edErrMasg(0))
                Exit Sub


            ElseIf res >= 0 Then
                'if it is not a listing 
                initializeSim()

            End If
            theForm.lastLine(False) 'so you can continue the use of the program

        Next designI
        'end ANOVA
    End Sub

    ''' <summary>
    ''' Nothing is written and no analysis runs when the dialog is cancelled.
    ''' </summary>
    Public Sub printOutAnova()
        'this sub combines the printing of all inputs, results and analysis
        'that were perform

        'open file
        Dim saveFileDialog As New System.Windows.Forms.SaveFileDialog
        Dim filename As String
        Dim designNum As Integer, iNumRepl As Integer
        'Filter options:
        ' this filter will allow for all files but not specify which type
        'The second option specifies txt files (*.txt) and all
        'other file types
        saveFileDialog.Filter _
            = "txt files (*.txt)|*.txt|All files (*.*)|*.*"
        'Specify the file to be save
        saveFileDialog.FileName = thisModel & "ANOVA.txt"

        'Test if the user pressed Ok or Cancel
        If (saveFileDialog.ShowDialog() = _
            System.Windows.Forms.DialogResult.OK) Then

            'File name assigned to the string variable
            filename = saveFileDialog.FileName
            ' File number 1 is fixed here, and printAnovaTable receives the same number.
            FileOpen(1, filename, OpenMode.Output)
            Try
                For designNum = 0 To UBound(modelnames)
                    If Not modelnames(designNum).result Is Nothing Then
                        'print only if you got results
                        Print(1, MyFormat(modelnames(designNum).modelName, ColWidthTime, Justify.Left))
                        For iNumRepl = 0 To UBound(modelnames(designNum).result)
                            If iNumRepl > 0 Then Print(1, "  ") 'separate replications
                            Print(1, MyFormat(modelnames(designNum).result(iNumRepl), ColWidthTime, decPlacesTime))
                        Next
                        PrintLine(1, "")
                    End If
                Next

                'take care of ANOVA calculations 
                analyze() 'place result in ANOVA Table
                'print mean and variance

                printAnovaTable(ExperimentDesign.LQ, 1) 'print results obout pvalues
                Print(1, vbCrLf)
                ' LQ(0) is the variant row. When its p-value is above the threshold, only the
                ' no-difference message is written and no ranking is done.
                If ExperimentDesign.LQ(0).pValue > pValue Then 'not significant
                    PrintLine(1, ExperimentDesign.edErrMasg(15))
                Else ' sifnificant



                    'if diff use boxes procedure to find settle on a set of best
                    PrintLine(1, ExperimentDesign.edErrMasg(16))
                    'order results 
                    orderResults() 'in ascending order - for minimization best first

                    'print best
                    For designNum = 0 To ExperimentDesign.limitBest
                        PrintLine(1, modelnames(ExperimentDesign.Order(designNum)).modelName)
                    Next designNum

                End If
            Finally
                'closing file
                FileClose(1)
            End Try
            ' Opens the closed report with the application associated with its extension.
            openWrittenFile(filename)
        End If  'is positive that wants to save

    End Sub
    ''' <summary>
    ''' The last row (Total) prints df and SS only, the row before it (Error) adds MS, and earlier
    ''' rows add F and p-value.
    ''' </summary>
    Public Sub printAnovaTable(ByVal LQ() As ClassRegression.AnovaRow, ByVal fileNo As Integer)
        If LQ Is Nothing Then Exit Sub
        Dim j As Integer, iBound As Integer
        iBound = UBound(LQ)

        PrintLine(fileNo, vbCrLf + vbCrLf _
            + MyFormat(ExperimentDesign.ANOVAhead(4), 22, Justify.Left) & "  " _
            & MyFormat(ExperimentDesign.ANOVAhead(5), 3, Justify.Right) & "  " _
            & MyFormat(ExperimentDesign.ANOVAhead(6), 8, Justify.Right) & "  " _
            & MyFormat(ExperimentDesign.ANOVAhead(7), 8, Justify.Right) & "  " _
            & MyFormat(ExperimentDesign.ANOVAhead(8), 6, Justify.Right) & "  " _
            & MyFormat(ExperimentDesign.ANOVAhead(9), 10, Justify.Right))

        For j = 0 To iBound
            Print(fileNo, MyFormat(LQ(j).Name, 22, Justify.Left) & "  " _
             & (MyFormat(LQ(j).df, 3, 0) & "  " _
             & (MyFormat(LQ(j).SS, 8, 2))))
            If j < iBound Then
                Print(fileNo, "  " & MyFormat(LQ(j).MS, 8, 3))
                If j < iBound - 1 Then
                    PrintLine(fileNo, "  " & MyFormat(LQ(j).F, 6, 2) _
                        & "  " & MyFormat(LQ(j).pValue, 10, 8))
                Else
                    Print(fileNo, vbCrLf)
                End If

            Else
                Print(fileNo, vbCrLf)

            End If

        Next j
        Exit Sub
    End Sub
    ''' <summary>
    ''' Sums are taken per variant, and mean holds the sum until it is divided after the loop.
    ''' SStotal holds the grand sum and SSnoise the sum of squares, so Total SS = SSnoise -
    ''' SStotal^2/N.
    ''' </summary>
    Private Sub analyze()
        If modelnames Is Nothing Then Exit Sub
        If UBound(modelnames) < 1 Then Exit Sub

        Dim nreplic As Integer = UBound(modelnames(0).result) 'number of replications
        Dim j As Integer, haveSameNreps As Boolean = True
        Dim k As Integer, kLast As Integer
        Dim designI As Integer
        Dim SStotal As Double = 0.0R, SSnoise As Double = 0.0R, Q As Double = 0.0R, q2 As Double
        Dim qDiff As Double
        Dim NtotalReps As Integer = 0
        Dim nWithResults As Integer = 0
        'caluclating total and correction factor and replication term of ANOVA
        For designI = 0 To UBound(modelnames)
            If Not modelnames(designI).result Is Nothing Then
                If nreplic <> UBound(modelnames(designI).result) Then
                    haveSameNreps = False
                End If
                NtotalReps += UBound(modelnames(designI).result) + 1
                nWithResults += 1
                modelnames(designI).mean = 0.0R ' used to store sum to be later averaged
                For j = 0 To UBound(modelnames(designI).result)
                    SStotal += modelnames(designI).result(j)
                    SSnoise += modelnames(designI).result(j) ^ 2
                    modelnames(designI).mean += modelnames(designI).result(j) ' sum
                Next j
                ' Q collects sum^2/n for each variant to give the between-variant SS.
                Q += modelnames(designI).mean ^ 2 / (UBound(modelnames(designI).result) + 1)
                modelnames(designI).mean /= (UBound(modelnames(designI).result) + 1)
            End If
        Next designI

        nreplic += 1 'switch to size of replicaiton
        '/////////////////////////////////////////////////////////////////
        'calculating the interaction term if possible
        'or setting up its location 
        qDiff = 0.0R
        ' With equal replication counts, replication j of every variant forms a block, giving the
        ' rows variant, replication, error and total. Otherwise the replication row is dropped and
        ' LQ has three rows.
        If haveSameNreps Then
            For j = 0 To nreplic - 1
                q2 = 0.0R
                For designI = 0 To UBound(modelnames)
                    If Not modelnames(designI).result Is Nothing Then q2 += modelnames(designI).result(j)
                Next designI
                qDiff += q2 ^ 2
            Next j
            kLast = 3
        Else
            nreplic = 0
            kLast = 2
        End If
        '//////////////////////////////////////////
        'starts fillint out ANOV table
        ReDim ExperimentDesign.LQ(kLast)

        ExperimentDesign.LQ(0).Name = ExperimentDesign.ANOVAhead(23)
        If haveSameNreps Then
            ExperimentDesign.LQ(1).Name = ExperimentDesign.ANOVAhead(24)
        End If
        ExperimentDesign.LQ(kLast - 1).Name = ExperimentDesign.ANOVAhead(2) '"Error"
        ExperimentDesign.LQ(kLast).Name = ExperimentDesign.ANOVAhead(3) '"Total"
        ExperimentDesign.LQ(kLast).SS = SSnoise - SStotal ^ 2 / NtotalReps
        ExperimentDesign.LQ(kLast).df = NtotalReps - 1
        ExperimentDesign.LQ(0).SS = Q - SStotal ^ 2 / NtotalReps
        ExperimentDesign.LQ(0).df = nWithResults - 1
        If haveSameNreps Then
            ' Replication SS is the sum of squared column sums divided by the number of variants,
            ' minus the correction term.
            ExperimentDesign.LQ(1).SS = qDiff / nWithResults - SStotal ^ 2 / NtotalReps
            ExperimentDesign.LQ(1).df = nreplic - 1

            ExperimentDesign.LQ(kLast - 1).SS = ExperimentDesign.LQ(kLast).SS - (ExperimentDesign.LQ(0).SS + ExperimentDesign.LQ(1).SS)
            ' Error takes what is left of Total. With 3 variants and 4 replications: total df 11,
            ' variant df 2, replication df 3, error df 6.
            ExperimentDesign.LQ(kLast - 1).df = ExperimentDesign.LQ(kLast).df - (ExperimentDesign.LQ(0).df + ExperimentDesign.LQ(1).df)
        Else
            ExperimentDesign.LQ(kLast - 1).SS = ExperimentDesign.LQ(kLast).SS - ExperimentDesign.LQ(0).SS
            ExperimentDesign.LQ(kLast - 1).df = ExperimentDesign.LQ(kLast).df - ExperimentDesign.LQ(0).df
        End If
        For k = 0 To kLast - 1
            ExperimentDesign.LQ(k).MS = ExperimentDesign.LQ(k).SS / ExperimentDesign.LQ(k).df
        Next k

        ' F and p exist only for rows above Error, each tested against the Error MS and df.
        For k = 0 To kLast - 2
            'using MSE in denominator
            ExperimentDesign.LQ(k).F = ExperimentDesign.LQ(k).MS / ExperimentDesign.LQ(kLast - 1).MS
            ExperimentDesign.LQ(k).pValue = pValueF(ExperimentDesign.LQ(k).F, ExperimentDesign.LQ(k).df, ExperimentDesign.LQ(kLast - 1).df)
        Next k
        Exit Sub
    End Sub

End Module
