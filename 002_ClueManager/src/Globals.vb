''' <summary>
''' Holds the program's shared state as public shared fields, so any code can read or change it
''' without passing it around: settings, file names, references to forms and list views, the clue
''' array and its counters. It also defines the ClueDetails record, the ClueDetailsNumber enum of
''' its field positions and the MenuReturnValues result enum. ClueNames, ClueDetailsNumber and the
''' fields of ClueDetails list the same 21 items in the same order, so an enum value can index the
''' matching label.
''' </summary>
Public Class Globals

    Public Shared Title As String = "Clue Manager"
    Public Shared Version As String = "0.10"
    Public Shared VersionDate As String = "Thursday, January 6, 2011"
    Public Shared ApplicationFolder As String
    Public Shared HelpFileName As String = "ClueManager.chm"
    Public Shared HelpExists As Boolean
    Public Shared IniFilename As String
    Public Shared CMIniFilename As String = "CM.ini"
    Public Shared mfrmClueManager As Form
    Public Shared mfrmClueLog As Form
    Public Shared mlvwClueDetails As ListView
    Public Shared mlvwClueNumber As ListView
    Public Shared mlvwCheckedDetails As ListView
    Public Shared mlvwClueLog As ListView
    ''' <summary>
    ''' New String(20) makes 21 slots with indexes 0 to 20, and each one lines up with
    ''' ClueDetailsNumber. For example, ClueNames(ClueDetailsNumber.ClueFound) is index 7, "Clue
    ''' Found". A new field must be added at the same position here, in the enum and in the
    ''' structure.
    ''' </summary>
    Public Shared ClueNames As String() = New String(20) {"Clue #", "Date Located", "Time Located", "Operational Period", "XRef", _
        "Team That Located Clue", "Person That Located Clue", "Clue Found", "Clue Location/Coordinates", "Detailed Clue Description or Notes", _
        "Photo", "Photographer", "Image Location", "Instructions To Team", "Other", "Action Taken", "Clue Resolved", "Authenticity Of Clue", _
        "PreparedBy", "DatePrepared", "TimePrepared"}
    ''' <summary>
    ''' With an explicit upper bound of 33, the initializer must supply exactly 34 items or the
    ''' compiler rejects it. Adding or removing an entry therefore means changing the bound too.
    ''' </summary>
    Public Shared CluesFound As String() = New String(33) {"Smell of fire", "Smell of rotting flesh", "Smoke", "Whistle", "Shout", "Gunshot", "Foot print", "Candy wrapper", "Shoe print", _
        "Hat", "Cap", "Baseball cap", "Cigarette butt", "Campfire", "Cigarette pack", "Backpack", "Daypack", "Water bottle", "Interview statement", "Witness sighting", _
        "Notes left by subject", "Jacket", "Camp", "Tent", "Vehicle", "Financial issues", "Criminal history", "Suspicion of crime", "Cell Phone Data", "Blood", _
        "Bodily fluid", "K9 scent alert", "Credit card activity", "Bank activity"}
    Public Shared IncidentName As String
    ''' <summary>
    ''' Defaults to True until other code changes it.
    ''' </summary>
    Public Shared MilitaryTime As Boolean = True
    Public Shared CommManagerEXEFilePath As String = ""
    Public Shared CommManagerEXEFolder As String = ""
    Public Shared SARTCardsEXEFilePath As String = ""
    Public Shared SARTCardsEXEFolder As String = ""
    Public Shared ICSSAREXEFilePath As String = ""
    Public Shared ICSSAREXEFolder As String = ""
    Public Shared WC3EXEFilePath As String = ""
    Public Shared WC3EXEFolder As String = ""
    Public Shared LastSortAscending As Boolean = False
    ''' <summary>
    ''' Typed by ClueDetailsNumber, so it names one of the 21 clue fields. Uninitialized, it holds
    ''' 0, which is ClueNumber.
    ''' </summary>
    Public Shared LastSortItem As ClueDetailsNumber
    Public Shared BeginDate As String = ">> "
    Public Shared EndDate As String = "<< "
    Public Shared LastDate As String = ""
    ''' <summary>
    ''' ReportBug reads this flag. When it is True, the report is compressed into FolderSaveName.
    ''' When it is False, only the text bug file and the desktop or C:\ wording are used.
    ''' </summary>
    Public Shared IncidentInProgress As Boolean = False
    Public Shared ClueNumberExists As Boolean = False
    Public Shared CopyEventSubjectArea As String = ""
    Public Shared MaximumNumberOfClues As Integer = 100
    Public Shared NumberOfClues As Integer = 0
    Public Shared NumberOfCheckedTimelines As Integer = 0
    Public Shared UpdateLog As Boolean = False
    ''' <summary>
    ''' Declared without bounds, the array is Nothing until other code dimensions it, so indexing it
    ''' before then fails.
    ''' </summary>
    Public Shared myClueDetails() As ClueDetails
    Public Shared NoSelectedPrinter As Boolean = False
    Public Shared OperationalPeriod As Integer = 1
    ''' <summary>
    ''' ReportBug puts ClueManagerBugReport.rar in this folder and compresses the whole folder into
    ''' it.
    ''' </summary>
    Public Shared FolderSaveName As String
    Public Shared ImageFileName As String
    Public Shared SelectedPrinter As String
    Public Shared MinimumDriveSize As Long = 50000
    Public Shared LowDriveSize As Long = 30000
    Public Shared IncidentFilename As String = "ClueCollection.cmg"
    Public Shared Blank As String = " "
    ''' <summary>
    ''' An enum field starts at its zero value, so this reads MenuReturnValues.Success until it is
    ''' assigned.
    ''' </summary>
    Public Shared Success As MenuReturnValues

    'Declare Structures, Enums
    Public Structure ClueDetails
        Dim ClueNumber As String
        Dim DateLocated As String
        Dim TimeLocated As String
        Dim OperationaPeriod As String
        Dim XRef As String
        Dim TeamThatLocatedClue As String
        Dim PersonThatLocatedClue As String
        Dim ClueFound As String
        Dim CoordinatesOfFind As String
        Dim OptionalNotes As String
        Dim Photo As String
        Dim Photographer As String
        Dim ImageLocation As String
        Dim InstructionsToTeam As String
        Dim Other As String
        Dim ActionTaken As String
        Dim ClueResolved As String
        Dim AuthenticityOfClue As String
        Dim PreparedBy As String
        Dim DatePrepared As String
        Dim TimePrepared As String
        Dim DetailsExist As Boolean
    End Structure

    ''' <summary>
    ''' Underlying values are Success 0, Failure 1 and Cancel 2.
    ''' </summary>
    Public Enum MenuReturnValues As Integer
        Success
        Failure
        Cancel
    End Enum

    ''' <summary>
    ''' Values run 0 to 20, in the same order as ClueNames and the ClueDetails fields.
    ''' </summary>
    Public Enum ClueDetailsNumber As Integer
        ClueNumber
        DateLocated
        TimeLocated
        OperationaPeriod
        XRef
        TeamThatLocatedClue
        PersonThatLocatedClue
        ClueFound
        CoordinatesOfFind
        OptionalNotes
        Photo
        Photographer
        ImageLocation
        InstructionsToTeam
        Other
        ActionTaken
        ClueResolved
        AuthenticityOfClue
        PreparedBy
        DatePrepared
        TimePrepared
    End Enum

End Class
