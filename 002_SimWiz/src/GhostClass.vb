Option Strict Off
Option Explicit On 
''' <summary>
''' Coordinates and indices start at -1, apart from any zero or positive value assigned later.
''' </summary>
Public Class GhostClass
	Public ArenaX As Long
	Public ArenaY As Long
	Public ArenaMname As String
	Public ArenaPanel As String
	Public relativeDelay As DelayClass
	Public relativePosition As Integer 'before etc.
	Public isExtra As Boolean 'determines if reference is to a repertuar or a delay
	Public ArenaReadTime As String
	Public separteKind As separateKinds = separateKinds.undefined 'when a seperate is expanded
	Public ArenaModule As Arena.Module 'an Arena module
	Public putName As Boolean 'when reading name of file to be used as the created entity name
    Public entityCreated As EntityClass
	Public URrequired As Boolean 'marks when Rand$ is to be replaced with U(0,1)
	Public ReadTimeRequired As Boolean
	Public preIndex As Integer
	Public postIndex As Integer
	Public fileNo As Integer 'when used as definition of files i/o
	Public firstLine As String 'when used as definition of files i/o
	Public secondLine As String 'when used as definition of files i/o
	Public sequenced As Boolean 'when ghost is to be sequenced
	Public seqNumOfEntityEntrance As Integer
	Public read4CreatNot4Del As Boolean 'the ghost location is used when the entity is created or when it leaves
	Public isFromCountSum As Boolean
	Enum separateKinds
		Reading
		Splitting
		Unbatching
		undefined
	End Enum
	'NOTE: only basic data is passed to the constructors
	Public Sub New(ByVal PanelName As String, ByVal modName As String, ByVal D As DelayClass, ByVal where As Integer, ByVal isNameTransferred As Boolean)
		ArenaMname = modName
		ArenaPanel = PanelName
		relativePosition = where
		relativeDelay = D
		ArenaX = -1
		ArenaY = -1
		isExtra = False
		ArenaReadTime = ""
		putName = isNameTransferred
		URrequired = False
		ReadTimeRequired = False
		preIndex = -1
		postIndex = -1
        sequenced = False
		seqNumOfEntityEntrance = -1
		isFromCountSum = False
	End Sub
End Class
