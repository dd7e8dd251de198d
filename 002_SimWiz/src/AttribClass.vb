Public Class AttribClass
    'one attrib-object is added each time a new attribute or variable is added
    'to the list of attributes, including those that are automatically added
    'via the error function underMouse.

    'this impedes leaving semantic errors, even when adding or changing
    'attributes, because it takes you to the Var/Attrib dialog box
    ' and the "OK" button does not close the window until the user has fixed the error.

    'possibly useful internal variables:

    Public name As String 'the attrib name or varname

    Public VarNotAttrib As Boolean 'true if name refers to the name of
    'a variable instead of an attrib

    Public isTimeFunction As Boolean
    Public remName As String   'remember name of TimeFunction or indexed var
    Public codeName As String = ""
    'if anything else but ""
    'the codeName variable contains the decoded/encoded version of the
    'attributename - eg. Att.1 corresponds to Att. ServTime, etc.

    'toErase marks a variable or attribute as eligible for erasing
    'when the tool erases items that are not needed
    Public toErase As Boolean

    Public maxRowN, maxColN As Integer
    Public Ex(,) As ExpressionClass     'the expression parsed in polish notation
    Public ArenaExpression(,) As String
    '['rowHndl, colHndl] = [0,0], [0,1], [0,2], etc
    Public rowIndexKind, colIndexKind As indexKind
    Public Scedule As ScedulClass
    Public canBeLeftSide As Boolean
    Public isTimeAveraged As Boolean = False

    Public OurSSSattribIndex As Integer
    Public OurStochastic As StochasticClass
    Public OurComStochastic As Statistic
    Public OurComMax As Statistic

    Public Vtrace As TraceClass

    ''' <summary>
    ''' Member order matches indexName, and matches indexNameShort from entity onward.
    ''' </summary>
    Public Enum indexKind
        numeric  'acts as a number for expressing index
        entity  'refers to entity attributes or entity types
        delay  'accessed as number, refers to delay with number
        resource  'refers to Res object
        jobstep  'accessed as number, refers to job stage with number
    End Enum
    Public Shared indexName() As String = _
        {"Number", "Entity Type", "Delay", "Resource", "Job Step"}
    Public Shared indexNameShort() As String = _
        {"Entity", "Delay", "Resource", "JobStep"}

    Public Shared Function indexKindFromName(ByVal S As String) As indexKind
        Dim i As Integer
        For i = 0 To UBound(indexName)
            If indexName(i) = S Then
                ' The position in indexName is the enum value. No match returns -1, which is not a
                ' member.
                Return i
            End If
        Next
        Return -1
    End Function
    Public Shared Function indexKindFromShort(ByVal S As String) As indexKind
        Dim i As Integer
        For i = 0 To UBound(indexNameShort)
            If indexNameShort(i) = S Then
                ' indexNameShort omits "Number", so position i maps to member i + 1. No match
                ' returns 0, which is numeric.
                Return i + 1
            End If
        Next
        Return 0
    End Function

    Public Function properName(ByVal isEncoded As Boolean) As String
        If Not isEncoded Then
            Return name
        Else
            ' An empty codeName means there is no encoded name.
            If codeName = "" Then
                Return name
            Else
                Return codeName
            End If
        End If
    End Function
    Sub New(ByVal theName As String, ByVal isAvariable As Boolean)
        name = theName
        VarNotAttrib = isAvariable
        toErase = False
        canBeLeftSide = False
    End Sub

    Function isScalarConstant() As Boolean 'examples: "amount"=6, v="seed1"=231
        If VarNotAttrib And Not isTimeFunction And Not isTimeAveraged Then
            ' Only a 1 by 1 variable can be a scalar constant.
            If maxColN + maxRowN > 0 Then
                Return False
            End If
            If IsNumeric(Ex(0, 0).Expression) Then
                Return True        'returns "6"
            End If
        End If
        Return False
    End Function

    Function canBeLeftHandSide() As Boolean
        If VarNotAttrib And Not isTimeFunction And Not isTimeAveraged Then   'is variable
            Dim row As Integer
            Dim col As Integer
            For row = 0 To maxRowN
                For col = 0 To maxColN
                    ' A variable qualifies only if every cell of its 0..maxRowN by 0..maxColN grid
                    ' is a plain number, and Ex must cover that whole range.
                    If Not IsNumeric(Ex(row, col).Expression) Then
                        Return False
                    End If
                Next
            Next
            Return True
        ElseIf Not VarNotAttrib And Not isTimeFunction Or isTimeAveraged Then
            Return True
        End If
        Return False
    End Function

End Class
