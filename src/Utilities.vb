Imports System.Runtime.InteropServices

Module Utilities

    ' USER32 functions used to give the Windows shell back after cmdLockWorkstation. The names are
    ' passed as LPStr, so that vbNullString reaches USER32 as NULL ("any name").
    Private Declare Function FindWindow Lib "USER32" _
   Alias "FindWindowA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpClassName As String, _
  <MarshalAs(UnmanagedType.LPStr)> ByVal lpWindowName As String) As IntPtr
    Private Declare Function FindWindowEx Lib "USER32" _
   Alias "FindWindowExA" (ByVal hWndParent As IntPtr, ByVal hWndChildAfter As IntPtr, _
  <MarshalAs(UnmanagedType.LPStr)> ByVal lpszClass As String, _
  <MarshalAs(UnmanagedType.LPStr)> ByVal lpszWindow As String) As IntPtr
    Private Declare Function ShowWindow Lib "USER32" _
   (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Integer

    Private Const SW_SHOW As Integer = 5

    ''' <summary>
    ''' Makes a text fit a Windows file name. Invalid characters are changed to ~
    ''' </summary>
    Public Function iReplace(ByVal sText As String) As String
        For Each sInvalid As String In New String() {"\", "/", ":", "*", "?", """", "<", ">", "|"}
            sText = Replace(sText, sInvalid, "~")
        Next
        iReplace = sText
    End Function

    ''' <summary>
    ''' The value of WmiProperty on the first instance WMI returns for WmiClass, "" where there is none.
    ''' </summary>
    Public Function GetWmiDeviceSingleValue(ByVal WmiClass As String, ByVal WmiProperty As String) As String
        Dim objWMIService As Object
        Dim colItems As Object

        GetWmiDeviceSingleValue = ""
        objWMIService = CreateObject("WbemScripting.SWbemLocator").ConnectServer(".", "root\cimv2")
        colItems = objWMIService.ExecQuery("SELECT " & WmiProperty & " FROM " & WmiClass)
        For Each objItem As Object In colItems
            ' A property WMI leaves empty comes back as Nothing, which & turns into "".
            GetWmiDeviceSingleValue = objItem.Properties_(WmiProperty).Value & ""
            Exit For
        Next
    End Function

    ''' <summary>
    ''' Shows the Start button again, the "Button" child of the taskbar window.
    ''' </summary>
    Public Sub ShowStart()
        Dim hStart As IntPtr
        hStart = FindWindowEx(FindWindow("Shell_TrayWnd", vbNullString), IntPtr.Zero, "Button", vbNullString)
        ShowWindow(hStart, SW_SHOW)
    End Sub

    ''' <summary>
    ''' Shows the taskbar window again.
    ''' </summary>
    Public Sub UnhideWin()
        ShowWindow(FindWindow("Shell_TrayWnd", vbNullString), SW_SHOW)
    End Sub

End Module
