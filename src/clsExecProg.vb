''' <summary>
''' Starts an external program through System.Diagnostics.Process and records whether the start
''' failed and, when known, its exit code. Callers set ProgName, ProgParas, WorkDir and WinMode
''' first, then call ExecProg, which copies them into a new Process on every call. EPError,
''' EPErrorNum and IsRunning then report on the most recent launch.
''' </summary>
Public Class clsExecProg

    Private Const SEE_MASK_NOCLOSEPROCESS As Integer = &H40
    Private Const SEE_MASK_FLAG_NO_UI As Integer = &H400
    Private Const STARTF_FORCEOFFFEEDBACK As Integer = &H80
    Private Const STARTF_FORCEONFEEDBACK As Integer = &H40
    Private Const STARTF_RUNFULLSCREEN As Integer = &H20
    Private Const STARTF_USECOUNTCHARS As Integer = &H8
    Private Const STARTF_USEFILLATTRIBUTE As Integer = &H10
    Private Const STARTF_USEPOSITION As Integer = &H4
    Private Const STARTF_USESHOWWINDOW As Integer = &H1
    Private Const STARTF_USESIZE As Integer = &H2
    Private Const STARTF_USESTDHANDLES As Integer = &H100
    Private Const NORMAL_PRIORITY_CLASS As Integer = &H20
    Private Const INFINITE As Short = -1

    Private Structure STARTUPINFO
        Public cb As Integer
        Public lpReserved As String
        Public lpDesktop As String
        Public lpTitle As String
        Public dwX As Integer
        Public dwY As Integer
        Public dwXSize As Integer
        Public dwYSize As Integer
        Public dwXCountChars As Integer
        Public dwYCountChars As Integer
        Public dwFillAttribute As Integer
        Public dwFlags As Integer
        Public wShowWindow As Short
        Public cbReserved2 As Short
        Public lpReserved2 As Integer
        Public hStdInput As Integer
        Public hStdOutput As Integer
        Public hStdError As Integer
    End Structure

    Private Structure PROCESS_INFORMATION
        Public hProcess As Integer
        Public hThread As Integer
        Public dwProcessID As Integer
        Public dwThreadID As Integer
    End Structure

    Private ep_ProcInfo As PROCESS_INFORMATION
    Private ep_StartupInfo As STARTUPINFO
    Private ep_ShellExecInfo As SHELLEXECUTEINFO
    Private ep_ErrorNum As Integer
    ''' <summary>
    ''' Holds the most recently launched process and stays Nothing until ExecProg runs, which is how
    ''' IsRunning answers False before any launch.
    ''' </summary>
    Private prc As Process
    Private ep_ProgName As String
    Private ep_ProgParas As String
    Private ep_WorkDir As String
    Private ep_Error As Boolean
    Private ep_WinMode  As ProcessWindowStyle

    Private Declare Function WaitForSingleObject Lib "kernel32" _
            (ByVal hHandle As Integer, _
            ByVal dwMilliseconds As Integer) As Integer

    Public ReadOnly Property EPErrorNum () As Integer
        Get
            EPErrorNum = ep_ErrorNum
        End Get
    End Property
    Public ReadOnly Property EPError() As Boolean
        Get
            EPError = ep_Error
        End Get
    End Property
    Public ReadOnly Property IsRunning() As Boolean
        Get
            IsRunning  = False
            If prc is  Nothing Then
            Else
                IsRunning = Not prc.HasExited
            End If
        End Get
    End Property
    Public WriteOnly Property ProgName() As String
        Set(ByVal NewName As String)
            ep_ProgName = NewName
        End Set
    End Property
    Public WriteOnly Property ProgParas() As String
        Set(ByVal NewParas As String)
            ep_ProgParas = NewParas
        End Set
    End Property
    Public Property WinMode() As ProcessWindowStyle
        Get
            WinMode = ep_WinMode
        End Get
        Set(ByVal Mode As ProcessWindowStyle)
            ep_WinMode = Mode
        End Set
    End Property
    Public WriteOnly Property WorkDir() As String
        Set(ByVal NewPath As String)
            ep_WorkDir = NewPath
        End Set
    End Property

    Public Sub ExecProg()

        ' Any statement that raises an error is skipped and the method carries on, so callers
        ' learn of failures only through EPError and EPErrorNum, never through an exception.
        On Error Resume Next

        prc = New Process()
        With prc
            ' With no program name, ProgParas is taken as the whole file to start and no arguments
            ' are passed, e.g. ProgName "" and ProgParas "report.txt" starts report.txt itself.
            If ep_ProgName <> "" Then
                .StartInfo.FileName = ep_ProgName
                .StartInfo.Arguments = ep_ProgParas
            Else
                .StartInfo.FileName = ep_ProgParas
            End If

            .StartInfo.WorkingDirectory = ep_WorkDir
            .StartInfo.WindowStyle = ep_WinMode
            ' When the start goes through the shell, a file that can't be opened is reported to
            ' the user in a Windows dialog.
            .StartInfo.ErrorDialog = True

            ' Preset to True so that, if Start raises an error and the next assignment is skipped,
            ' the launch still counts as failed.
            ep_Error = True
            ' Start returns False when no new process was started, which leaves ep_Error True.
            ep_Error = Not .Start()
            ' A program that has already finished by this point has its exit code stored; one
            ' still running leaves ep_ErrorNum at its previous value.
            If ep_Error Or .HasExited Then ep_ErrorNum = .ExitCode
        End With
    End Sub
End Class
