''' <summary>
''' Holds the program's shared state in one module, whose members are implicitly shared: each field
''' below is a single program-wide variable with no locking, which any code can read or overwrite.
''' Most entries are flags and strings with simple defaults, plus untyped ArrayList collections that
''' start empty rather than Nothing. The rest are record types for events, players, rounds, courses
''' and pools, a few Windows constants, and a user32 keystroke declaration.
''' </summary>
Module GALVOVIOVariables
    Public bCheckForSetTees As Boolean = False
    Public sTeeValuesAfterReset As String = ""
    Public bIsHolderLoaded As Boolean = False

    Public bRowHeightNeedsAdjusted As Boolean = False
    Public bMainDocumentIsLoaded As Boolean = False
    Public iMinRowHeight As Integer = 0
    Public iMaxRowHeight As Integer = 0
    Public bAllThreesomes As Boolean = True
    Public bMiscScoresOrEdited As Boolean = False
    Public bLocalVersion As Boolean = False
    Public bGameSelected As Boolean = False
    Public sSelectedGame As String = ""
    Public sSelectedCourseFromPosting As String = ""
    Public sSelectedCourseIDFromPosting As String = ""
    Public sIniFileName As String = ""
    Public sWebsitePath As String = ""
    Public bIsConnected As Boolean = False
    Public sAddedCourse As String = ""
    Public sBaseIniFileName As String = ""
    ''' <summary>
    ''' Declared As Object while holding a Boolean, so reads return a boxed value and any test on it
    ''' relies on Visual Basic's late-bound conversion rather than a typed comparison.
    ''' </summary>
    Public bMainFormIsLoaded As Object = False
    ''' <summary>
    ''' ArrayList stores Object, so items read back must be cast to whatever type was added; nothing
    ''' here restricts what goes in.
    ''' </summary>
    Public ParticipantList As ArrayList = New ArrayList()
    Public sMyHTMLString As String = ""
    Public bCoursesChanged As Boolean = False
    Public bNextEventNeedsRefreshed As Boolean = False
    Public bTeeSheetNeedsRefreshed As Boolean = False
    Public bPairingsNeedsRefreshed As Boolean = False
    Public bPostingsNeedsRefreshed As Boolean = False
    Public bDataEditorNeedsRefreshed As Boolean = False
    Public bTeeTimesGeneratedButNotPosted As Boolean = False
    Public sAccessCode As String = ""
    Public bCreatedOwnPairings As Boolean = False
    Public sWriteToPath As String = ""

    Public sMajorityTee As String = ""
    Public sNoteToAdd As String = ""
    Public myTeeTimes As ArrayList = New ArrayList()
    Public sBaseWebSitePath As String = ""
    Public sCurrentLeague As String = ""
    Public bObtainedGoodEventData As Boolean = False
    Public sScoreCardText As String = ""
    Public sActiveScoreCardText As String = ""
    Public bViewerNeedsRefreshed As Boolean = False
    Public sPlayingOrder As String = ""
    ''' <summary>
    ''' Despite the string prefix this is an ArrayList, created empty so callers can Add without a
    ''' null check.
    ''' </summary>
    Public sPlayerACRs As ArrayList = New ArrayList
    ''' <summary>
    ''' Starts at 113 rather than 0, so a read before any assignment yields 113.
    ''' </summary>
    Public iAvgCourseRate As Integer = 113
    Public sCourseBeingEdited As String = ""
    Public pageready As Integer = 0
    Public bAutoPrinting As Boolean = False
    Public orgMarginLeft As String = ""
    Public orgMarginRight As String = ""
    Public orgMarginTop As String = ""
    Public orgMarginBottom As String = ""
    Public sSavedOrder As String = ""
    Public sSavedScoreCards As String = ""
    Public bPostingIsLoaded As Boolean = False
    Public bEventsIsLoaded As Boolean = False
    Public sSavedPostingData As String = ""
    Public sSavedPoolData As String = ""
    Public bIsMiscPosting As Boolean = False
    Public bDataHasChanged As Boolean = False
    Public sSavedLastGame As String = ""
    Public iEventNumber As Integer = 0
    Public bGettingGHIN As Boolean = False
    Public bSettingFlights As Boolean = False
    ''' <summary>
    ''' An Integer count despite its prefix, starting at 1 rather than 0.
    ''' </summary>
    Public bCurNumOfFlights As Integer = 1
    ''' <summary>
    ''' A structure value, so it exists without New; its string fields are Nothing and its numbers
    ''' zero until assigned.
    ''' </summary>
    Public myFutureEvent As FutureEvent
    Public myFutureEventList As ArrayList = New ArrayList
    Public bUseVersaTab As Boolean = False
    Public bCreateActiveCards As Boolean = False
    Public bSaveDocuments As Boolean = False
    Public mySavedOrders As ArrayList = New ArrayList
    Public sCurrentDocument As String = ""
    Public bScoreCardErrorShown As Boolean = False
    Public bDataMayHaveChanged As Boolean = False
    Public myEventData As EventData
    Public bShowPhotos As Boolean = True
    ''' <summary>
    ''' Being a value type, assigning myEventData to another variable copies it, so edits to the
    ''' copy never reach the shared field.
    ''' </summary>
    Public Structure EventData
        Dim ID As Integer
        Dim NextCourseNum As Integer
        Dim LastCourseNum As Integer
        Dim NextDate As DateTime
        Dim LastDate As DateTime
        Dim Notes As String
        Dim FirstTime As String
        Dim Times As Integer
        Dim Fiscal As DateTime
        Dim Pot As Double
        Dim NextCourseName As String
        Dim LastCourseName As String
        Dim LeagueName As String
        Dim TeeTimeFrequency As Double
        Dim UsePersonalHdcp As Boolean
        Dim TeeSheetHeader As String
        Dim TeeSheetPlayer As String
        Dim TeeSheetNote As String
        Dim LeagueType As Integer
        Dim UseableScores As Integer
        Dim MaxScores As Integer
        Dim NineHoleLeague As Boolean
        Dim DataIsSaved As Boolean
        Dim NextAction As String
        Dim MaxHdcp As Integer
        Dim LastRoster As String
        Dim RosterStatus As String
        Dim AllRandom As Boolean
        Dim PrintBirdieGrid As Boolean
        Dim UseFutureEvents As Boolean
        Dim AdminNote As String
    End Structure
    ''' <summary>
    ''' Both flags default to False until something sets them.
    ''' </summary>
    Public myOptionalMessageBoxes As OptionalMessageBoxes
    Public Structure OptionalMessageBoxes
        Dim FillInRedBoxPostingReminder As Boolean
        Dim ScoreCardDataMissing As Boolean
    End Structure
    ''' <summary>
    ''' Name and value follow the Windows OLECMDID command identifier; only the optical zoom command
    ''' is defined.
    ''' </summary>
    Public Enum Exec
        OLECMDID_OPTICAL_ZOOM = 63
    End Enum
    ''' <summary>
    ''' Values 0 to 3 match the Windows OLECMDEXECOPT execution options for a command.
    ''' </summary>
    Public Enum ExecOpt
        OLECMDEXECOPT_DODEFAULT = 0
        OLECMDEXECOPT_PROMPTUSER = 1
        OLECMDEXECOPT_DONTPROMPTUSER = 2
        OLECMDEXECOPT_SHOWHELP = 3
    End Enum
    ''' <summary>
    ''' The values of myEventData.LeagueType: 1 is a slope-index league, 2 a quota league. eLeagueType is
    ''' the same number under the name the VersaTab page uses.
    ''' </summary>
    Public Enum LeagueTypes
        Slope = 1
        Quota = 2
    End Enum
    Public Enum eLeagueType
        eMatchPlay = 1
    End Enum
    ''' <summary>
    ''' Injects one synthetic key event into the system input stream; a key-down sent without a
    ''' matching key-up leaves the key reported as held.
    ''' </summary>
    Public Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Byte, ByVal dwExtraInfo As Byte)
    ''' <summary>
    ''' &amp;HD is the Windows virtual-key code for Enter; the flags below choose press (0) or
    ''' release (2).
    ''' </summary>
    Public Const VK_RETURN As Byte = &HD
    Public Const KEYEVENTF_KEYDOWN As Byte = &H0
    Public Const KEYEVENTF_KEYUP As Byte = &H2


    ''' <summary>
    ''' Neither flag has an initializer, so both start as the Boolean default, False.
    ''' </summary>
    Public bUseGalvovioESHandicap As Boolean
    Public bUseGNewWorldHandicap As Boolean


    Public Structure FutureEvent 'potential upcomingEvents
        Dim ID As Long
        Dim EventDate As Date
        Dim EventData As String
        Dim EventCourse As Integer
        Dim EventTime As String
        Dim TeeTimes As String
        Dim Note As String
        Dim SavedOrder As String
    End Structure
    ''' <summary>
    ''' Value type: a Guest copied out of a list is a separate copy, so changes must be stored back.
    ''' </summary>
    Public Structure Guest
        Dim first As String
        Dim last As String
        Dim member As String
        Dim handicap As Double
        Dim rounddate As Date
        Dim followsmember As Boolean
        Dim tee As String
        Dim acr As Double
    End Structure
    Public Structure Member
        Dim membernumber As String
        Dim playingstatus As String
        Dim tee As String
    End Structure
    Public Structure Score
        Dim score As Integer
        Dim cr As Integer
        Dim sr As Double
    End Structure
    Public Structure Round
        Dim rd As String
        Dim score As Integer
        Dim points As Integer
        Dim sr As Double
        Dim cr As Integer
        Dim cn As Integer
        ''' <summary>
        ''' One statement declares six separate Double fields.
        ''' </summary>
        Dim p1, p2, p3, p4, p5, p6 As Double
        Dim id As Integer
    End Structure
    Public Structure HdcpStruct
        Dim a As Double
        Dim b As Double
        Dim c As Double
        Dim d As Double
    End Structure
    Public Structure Rect
        Dim Top As Integer
        Dim Left As Integer
        Dim Width As Integer
        Dim Height As Integer
    End Structure
    ''' <summary>
    ''' Single shared instance whose four Double fields start at 0.
    ''' </summary>
    Public Hdcps As HdcpStruct
    ''' <summary>
    ''' P is Nothing until it is dimensioned, and qty is a separate count that resizing the array
    ''' does not update.
    ''' </summary>
    Public Structure Pools
        Dim P() As Pool
        Dim qty As Integer
    End Structure
    Public myPools As Pools
    Public Structure Pool
        Dim used As Boolean
        Dim name As String
    End Structure
    Public Structure Flight
        Dim qty As Integer
        Dim data As String
    End Structure
    Public myFlights As Flight
    ''' <summary>
    ''' ToString returns Name, so list and combo controls that display items through ToString show
    ''' the name while the ID stays on the object.
    ''' </summary>
    Public Class CourseInfo
        Public Name As String
        Public ID As Integer
        Overrides Function ToString() As String
            Return Name
        End Function
    End Class
    ''' <summary>
    ''' Same display pattern as CourseInfo, with a Long ID.
    ''' </summary>
    Public Class EventInfo
        Public Name As String
        Public ID As Long
        'note: leaving this public as a string breaks the isNumberGood() function
        Overrides Function ToString() As String
            Return Name
        End Function
    End Class
    Public Class MemberNumName
        Public FirstName As String
        Public LastName As String
        Public MemberNumber As Integer
        ''' <summary>
        ''' Gives "last, first"; LastName "Doe" and FirstName "Jan" give "Doe, Jan", and with both
        ''' unset &amp; treats Nothing as empty, giving ", ".
        ''' </summary>
        Overrides Function ToString() As String
            Return LastName & ", " & FirstName
        End Function
    End Class
    ''' <summary>
    ''' Mens, par and ladies data are kept as strings, so any numeric use must parse them.
    ''' </summary>
    Public Structure CourseHandicapDataStruct
        Dim courseid As Integer
        Dim mens As String
        Dim par As String
        Dim ladies As String
        Dim mshow As Boolean
        Dim lshow As Boolean
    End Structure
End Module
