' Helper routines for the client data form. Win32 calls read the Windows user name and expand
' short paths, and late-bound Excel automation reports bitness, version and country settings; each
' Excel helper starts its own instance through CreateObject. Small string and folder helpers split
' a file name from a path and test whether a folder exists. The three exit handlers share one
' shutdown order, calling UnhideWin and ShowStart before Application.Exit ends the program. The
' hook types and delegate describe the layout and callback signature of a Win32 low-level keyboard
' hook.
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Data.OleDb

Partial Public Class frmClientData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Buffer length in characters that GetLongFileName hands to GetLongPathName.
    ''' </summary>
    Private Const MAX_PATH As Integer = 255
    ''' <summary>
    ''' ANSI entry point; the ByVal String buffer is filled in place with a null-terminated name,
    ''' and nSize carries the buffer length in.
    ''' </summary>
    Private Declare Function GetUserName Lib "advapi32.dll" _
   Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize _
  As Integer) As Integer
    ''' <summary>
    ''' ANSI entry point; it writes the long form of lpszShortPath into lpszLongPath and returns the
    ''' number of characters written, or 0 on failure.
    ''' </summary>
    Private Declare Function GetLongPathName Lib "kernel32" _
   Alias "GetLongPathNameA" (ByVal lpszShortPath As String, ByVal _
  lpszLongPath As String, ByVal cchBuffer As Integer) As Integer

    ''' <summary>
    ''' Value that Form_QueryUnload copies into its Cancel argument.
    ''' </summary>
    Public sCancelMode As Integer

    Private Sub cmdExit_Click(sender As Object, e As EventArgs)
        Call UnhideWin()
        Call ShowStart()
        Call Application.Exit()

    End Sub

    Private Sub cmdExit2_Click(sender As Object, e As EventArgs)
        Call UnhideWin()
        Call ShowStart()
        Call Application.Exit()
    End Sub

    Private Sub Form_QueryUnload(Cancel As Integer, UnloadMode As Integer)
        Cancel = Me.sCancelMode
    End Sub
    Private Function IsExcelx64() As String

        Dim ExcelApp As Object = CreateObject("Excel.Application")
        Dim hInst As Long
        Dim flg64Bit As Boolean

        'try to force an error
        hInst = -1
        ' With errors suppressed, a failed hInstance read leaves hInst at the -1 set above instead
        ' of raising, and the test below relies on that.
        On Error Resume Next
        hInst = ExcelApp.hInstance
        On Error GoTo 0

        ' hInst is still -1 only when the read failed, so that case is reported as 64-bit and
        ' every successful read as 32-bit.
        If hInst = -1 Then
            flg64Bit = True
            IsExcelx64 = "64-bit Excel"
        Else
            flg64Bit = False
            IsExcelx64 = "32-bit Excel"
        End If

    End Function
    Private Function ExcelCountryCode()
        Dim ExcelApp As Object = CreateObject("Excel.Application")
        ExcelCountryCode = ExcelApp.xlCountryCode()
    End Function

    Private Function ExcelCountrySetting()
        Dim ExcelApp As Object = CreateObject("Excel.Application")
        ExcelCountrySetting = ExcelApp.xlCountrySetting()
    End Function
    Public Function ExcelVersion()
        Dim ExcelApp As Object = CreateObject("Excel.Application")
        ' Val reads the leading number of the version text, so "16.0" gives 16.
        ExcelVersion = Val(ExcelApp.Version)
    End Function
    Public Function ExcelVersionName()
        Dim ExcelApp As Object = CreateObject("Excel.Application")

        ' Uses the same Val conversion as ExcelVersion; any number without its own Case, such as
        ' 13, falls to "Not known".
        Select Case Val(ExcelApp.Version)
            Case 8
                Return "Excel 97"
            Case 9
                Return "Excel 2000"
            Case 10
                Return "Excel 2002"
            Case 11
                Return "Excel 2003"
            Case 12
                Return "Excel 2007"
            Case 14
                Return "Excel 2010"
            Case 15
                Return "Excel 2013"
            Case 16
                Return "Excel 2016"
            Case Else
                Return "Not known"
        End Select
    End Function


    Public Function GetUserName1() As String
        ' Reads the USERNAME environment variable instead of asking Windows through GetUserName,
        ' as UserName does.
        Return Environ("username")
    End Function

    Public Function UserName()
        ' Return Windows User Name
        Dim strBuf As String = New String(" "c, 25)
        Dim lngLen As Long
        ' The API writes a null-terminated name into the 25-space buffer, so the text before the
        ' first null is the name, e.g. "abc" followed by a null gives "abc".
        lngLen = GetUserName(strBuf, 25)
        UserName = Strings.Left(strBuf, InStr(strBuf, vbNullChar) - 1)
    End Function

    Public Function FileName(WithPath As String)
        Dim Pos As Integer
        Dim NewText As String
        Dim NewPos As Integer

        ' this function extract the file name from full Pathname. NewText is used for the trimming duty til we find the last "\" then leaves the file name.
        ' used for send-to email

        NewText = WithPath
        ' Each pass drops everything up to the first "\", e.g. "C:\a\b.txt" (length 10, "\" at 3)
        ' becomes "a\b.txt", then "b.txt"; input without "\" comes back unchanged.
        Do While InStr(NewText, "\")

            Pos = Len(NewText)
            NewPos = InStr(NewText, "\")

            NewText = Strings.Right(NewText, Pos - NewPos)

        Loop

        FileName = NewText
    End Function

    Public Function GetTempDir() As String

        GetTempDir = System.IO.Path.GetTempPath()

    End Function
    Public Function GetLongFileName(ByVal FullPath As String) As String

        Dim luBuff As String
        Dim lLen As Long

        ' The buffer is filled with nulls, and only the first lLen characters returned by the API
        ' are kept.
        luBuff = StrDup(MAX_PATH, Chr(0))
        lLen = GetLongPathName(FullPath, luBuff, Len(luBuff))

        ' On failure lLen is 0, nothing is assigned, and the function returns Nothing.
        If lLen > 0 And Err.Number = 0 Then
            GetLongFileName = Strings.Left(luBuff, CInt(lLen))
        End If

    End Function


    Public Function FolderExists(ByVal pathname) As Boolean

        ' Directory.Exists gives False for an empty, invalid or missing path, so those cases
        ' return False.
        If System.IO.Directory.Exists(pathname) = True Then
            FolderExists = True
        Else
            FolderExists = False
        End If

    End Function

    ''' <summary>
    ''' Pair with iDefault so the wait cursor is cleared after the long step.
    ''' </summary>
    Private Sub iHourglass()
        Me.Cursor = Cursors.WaitCursor
    End Sub

    Private Sub iDefault()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' exit the application
        Call UnhideWin()
        Call ShowStart()
        Call Application.Exit()
    End Sub

    ''' <summary>
    ''' Sequential layout keeps the fields in declared order, so the class can be marshaled from the
    ''' lParam pointer that a low-level keyboard hook receives.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Class KBDLLHOOKSTRUCT
        Public vkCode As UInteger
        Public scanCode As UInteger
        Public flags As KBDLLHOOKSTRUCTFlags
        Public time As UInteger
        Public dwExtraInfo As UIntPtr
    End Class

    Private Enum BlockingOptions As Integer
        WhileRuning = 0
        WhileFormOrOneOfItsControlsIsFocused = 1
    End Enum

    Private Delegate Sub DontDoThatEventHandler()

    Public Enum HookType As Integer
        WH_JOURNALRECORD = 0
        WH_JOURNALPLAYBACK = 1
        WH_KEYBOARD = 2
        WH_GETMESSAGE = 3
        WH_CALLWNDPROC = 4
        WH_CBT = 5
        WH_SYSMSGFILTER = 6
        WH_MOUSE = 7
        WH_HARDWARE = 8
        WH_DEBUG = 9
        WH_SHELL = 10
        WH_FOREGROUNDIDLE = 11
        WH_CALLWNDPROCRET = 12
        ''' <summary>
        ''' Value 13 selects the low-level keyboard hook, whose callback gets a pointer to a
        ''' KBDLLHOOKSTRUCT.
        ''' </summary>
        WH_KEYBOARD_LL = 13
        WH_MOUSE_LL = 14
    End Enum
    ''' <summary>
    ''' The bits combine; e.g. &amp;HA0 is LLKHF_UP plus LLKHF_ALTDOWN, a key released while Alt was
    ''' held.
    ''' </summary>
    <Flags()>
    Public Enum KBDLLHOOKSTRUCTFlags As UInteger
        LLKHF_EXTENDED = &H1
        LLKHF_INJECTED = &H10
        LLKHF_ALTDOWN = &H20
        LLKHF_UP = &H80
    End Enum

    ''' <summary>
    ''' Callback shape for the low-level hook, where lParam points at a KBDLLHOOKSTRUCT.
    ''' </summary>
    Private Delegate Function LowLevelKeyboardProc(nCode As Integer, wParam As Integer, <[In]> lParam As IntPtr) As Integer
End Class
