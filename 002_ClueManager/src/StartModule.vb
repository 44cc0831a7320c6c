Imports System.Threading

''' <summary>
''' Main module
''' </summary>
Public Module StartModule
    ''' <summary>
    ''' Has the Main form opened?
    ''' </summary>
    Public blnFirstTime As Boolean = True
    ''' <summary>
    ''' Filename passed in from command line. Can be blank
    ''' </summary>
    Public glbFileName As String = ""
    ''' <summary>
    ''' Reference to the timeline form
    ''' </summary>
    Public mfrmTimeline As Form
    ''' <summary>
    ''' Single instance mutex
    ''' </summary>
    Private SingleInstanceMutex As Mutex

    ''' <summary>
    ''' Main routine
    ''' </summary>
    <STAThread()> _
    Public Sub Main(ByVal args() As String)
        ' Take the first argument, thought to be a filename, as a global variable
        If args.Length Then glbFileName = args(0)

        ' Set up the ThreadException Handler
        ' Add the event handler for handling non-UI thread exceptions to the event. 
        Dim currentDomain As AppDomain = AppDomain.CurrentDomain
        ' Both handlers are registered first so that failures during startup are also reported:
        ' this one covers non-UI threads, ThreadException covers the Windows Forms UI thread.
        AddHandler currentDomain.UnhandledException, AddressOf MYExceptionHandler
        AddHandler Application.ThreadException, AddressOf MYThreadHandler

        ' The trailing backslash is expected by later path joins, and DLLMissing reads this
        ' folder, so it must be set before the DLL check.
        Globals.ApplicationFolder = Application.StartupPath & "\"

        ' This runs before the mutex is created, so a copy that exits here never blocks a later
        ' launch.
        If DLLsMissing() Then End

        ' Create a mutex that is owned by this thread.
        Dim firstInstance As Boolean
        ' Every copy uses the same mutex name, and only the first creator gets firstInstance =
        ' True.
        SingleInstanceMutex = New Mutex(True, "ClueManager.exe", firstInstance)

        'If we are already running get outta here
        If firstInstance = False Then
            MsgBox(Title & " is already running.", MsgBoxStyle.Exclamation, Title)
            End
        End If

        'Run the code
        Application.Run(New frmClueManager)

        'Keep the mutex alive until this thread exits.
        GC.KeepAlive(SingleInstanceMutex)
    End Sub

    Private Sub Main_Shown()
        'Set the focus to the timeline - once.
        mfrmTimeline.ShowInTaskbar = False
        ' Setting TopMost and then clearing it raises the timeline above other windows once
        ' without leaving it pinned.
        mfrmTimeline.TopMost = True
        With mfrmTimeline
            .Focus()
            .BringToFront()
            .TopMost = False
        End With
    End Sub


    ''' <summary>
    ''' Catch all unhandled exceptions
    ''' </summary>
    Private Sub MYExceptionHandler(ByVal sender As Object, ByVal e As System.UnhandledExceptionEventArgs)
        Dim ex As Exception = CType(e.ExceptionObject, Exception)
        mydebug.ReportBug(ex.Message, ex.StackTrace, True)
        End
    End Sub

    ''' <summary>
    ''' Catch all unhandles thread exceptions
    ''' </summary>
    Private Sub MYThreadHandler(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        'Show the exception to the user so they can tell us what's happened
        mydebug.ReportBug(e.Exception.Message, e.Exception.StackTrace, True)
        End
    End Sub

    ''' <summary>
    ''' Check for files that are essential to running this program
    ''' </summary>
    Private Function DLLsMissing() As Boolean
        ' Stops at the first missing file, so the user sees one message per launch.
        If DLLMissing("ICSharpCode.SharpZipLib.dll") Then Return True
        If DLLMissing("extlistview.dll") Then Return True
        If DLLMissing("mivevia.dll") Then Return True
        If DLLMissing("Interop.MSScriptControl.dll") Then Return True
        If DLLMissing("Interop.Scripting.dll") Then Return True
        If DLLMissing("PrintableListView.dll") Then Return True
        Return False
    End Function

    Private Function DLLMissing(ByVal strDLLFilename As String) As Boolean
        Dim strFullPathAndFilename As String = CombinePathAndBaseFileName(ApplicationFolder, strDLLFilename)
        If Not System.IO.File.Exists(strFullPathAndFilename) Then
            MsgBox(Title & " is unable to run because the file '" & strDLLFilename & "' is missing." & vbCr & _
            "It should be in the same folder as ClueManager.exe:" & vbCr & ApplicationFolder, MsgBoxStyle.Critical, Title)
            Return True
        End If
        Return False
    End Function
End Module
