' Holds one named task's running count and its statistics. The constructor creates only the
' Statistic objects its kind needs: a common counter for Count, and two statistics for Record.
' reInitialize starts a fresh count.
Option Strict On
Option Explicit On 

Public Class InterTaskClass

    Public name As String
    Public kind As TaskClass.taskKind
    Public counter As Double = 0
    Public countSum(2) As Double
    Public OurComCounter As Statistic
    Public OurStatistic, OurComStatistic As Statistic
    Public ERC As ExcelReaderClass
    Public ERCpointer As Integer = 0
    Public OurFileNo As Integer = -1
    ''' <summary>
    ''' Replaces OurStatistic whatever the kind, so a Count task gets one here as well. The three
    ''' sums survive unless alsoSum is True.
    ''' </summary>
    Public Sub reInitialize(ByVal alsoSum As Boolean)
        counter = 0
        OurStatistic = New Statistic(name)
        If alsoSum Then
            For k As Integer = 0 To 2 : countSum(k) = 0 : Next
        End If
    End Sub
    Public Sub New(ByVal myName As String, ByVal mykind As TaskClass.taskKind)
        name = myName
        kind = mykind
        If kind = TaskClass.taskKind.Count Then
            OurComCounter = New Statistic(name)
        End If
        If kind = TaskClass.taskKind.Record Then
            OurStatistic = New Statistic(name)
            OurComStatistic = New Statistic(name)
        End If

    End Sub
End Class
