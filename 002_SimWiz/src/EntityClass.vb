' Holds the definition of one entity type for the simulation: its name and display settings,
' expressions for when and how many entities arrive, a holding cost, and statistics gathered while
' the model runs. The constructor fills in defaults. properName decides whether the code name or
' the plain name is shown.
Option Strict Off
Option Explicit On 
Public Class EntityClass
    Public Name As String
    Public ExInterArrival As ExpressionClass
    Public firstDelay As DelayClass
    Public ExEntPerArr As ExpressionClass
    Public ExMaxArr As ExpressionClass
    Public holdCost As Single
    Public ExFirstArr As ExpressionClass
    Public ArenaInterArrival As String = ""
    Public ArenaEntPerArr As String = ""
    Public ArenaMaxArr As String = ""
    Public ArenaHoldCost As String = ""
    Public ArenaFirstArr As String = ""
    Public picName As String
    Public remName As String
    Public codeName As String = ""
    Public entityColor As Color = Color.Blue


    Enum EntityPicType
        DefaultKind
        Arena
        Propriatory
    End Enum

    Public innerGener As Boolean
    Public ERC As ExcelReaderClass
    Public rewind As Boolean
    Public Sequence As String

    Public Scedule As ScedulClass
    Public OurNumberCreatedSoFar As Integer = 0
    Public OurNumberEbtries As Integer = 0
    Public OurWitingTime As Statistic 'in the queue
    Public OurSojournTime As Statistic
    Public OurComWitingTime As Statistic 'In the queue
    Public OurComSojournTime As Statistic
    Public OurComNpassed As Statistic ' how many entered per trajectory
    Public OurFileNumber As Integer
    Public OurProcCost As Statistic
    Public OurWaitCost As Statistic
    Public OurComProcCost As Statistic
    Public OurComWaitCost As Statistic


    ''' <summary>
    ''' Returns codeName only when isEncoded is true and codeName has been set; otherwise it falls
    ''' back to Name.
    ''' </summary>
    Public Function properName(ByVal isEncoded As Boolean) As String
        If isEncoded And codeName <> "" Then Return codeName Else Return Name
    End Function

    ''' <summary>
    ''' By default, one entity arrives every 1 time unit, starting at time 0.0. The maximum-arrivals
    ''' expression is empty and firstDelay is left unset. The holding cost is zero and the entity is
    ''' drawn in blue with the Areport.gif picture.
    ''' </summary>
    Public Sub New(ByVal newName As String)
        MyBase.New()
        Name = newName
        ExInterArrival = New ExpressionClass("1")
        firstDelay = Nothing
        ExEntPerArr = New ExpressionClass("1")
        ExMaxArr = New ExpressionClass("")
        ExFirstArr = New ExpressionClass("0.0")
        holdCost = 0.0
        picName = "Areport.gif"
        innerGener = True
        entityColor = Color.Blue
        remName = ""
    End Sub


End Class
