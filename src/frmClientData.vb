' The form holds client data controls plus a pair of routines that pin it to the screen's top-left
' corner and later put it back. cmdLockWorkstation saves the current bounds into the four m_Last
' fields, makes the form topmost, moves it to the origin and sets the screen-saver-running system
' flag through the user32 declaration. cmdUnlockWorkstation reads those same fields back and
' clears the flag, so it relies on the lock routine having run first. TwipsToPixels converts twips
' to pixels using the form's horizontal DPI.
Imports System.Runtime.InteropServices

Partial Public Class frmClientData
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Text6 As System.Windows.Forms.TextBox
    Friend WithEvents cboStates As System.Windows.Forms.ComboBox
    Friend WithEvents Text5 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Text4 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Text2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents Text17 As System.Windows.Forms.TextBox
    Friend WithEvents Text13 As System.Windows.Forms.TextBox
    Friend WithEvents Text12 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Text11 As System.Windows.Forms.TextBox
    Friend WithEvents Text14 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Text10 As System.Windows.Forms.TextBox
    Friend WithEvents Text9 As System.Windows.Forms.TextBox
    Friend WithEvents Text15 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveClientDataAndSendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveDataFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboSoftware As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Text8 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Text7 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboTitle As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label

    ''' <summary>
    ''' These bounds are written only by cmdLockWorkstation and read by cmdUnlockWorkstation. Until
    ''' the lock runs they stay 0.
    ''' </summary>
    Private m_LastLeft As Single
    Private m_LastTop As Single
    Private m_LastWidth As Single
    Private m_LastHeight As Single
    ''' <summary>
    ''' This is the ANSI entry point. Both callers ignore the integer result and never read the
    ''' value returned through lpvParam.
    ''' </summary>
    Private Declare Function SystemParametersInfo Lib "USER32" _
   Alias "SystemParametersInfoA" (ByVal uAction As Integer, ByVal _
  uParam As Integer, ByRef lpvParam As Integer, ByVal fuWinIni As _
  Integer) As Integer

    ''' <summary>
    ''' Nothing in this class raises this event, and the sub below has no Handles clause.
    ''' </summary>
    Private Event DontDoThat As DontDoThatEventHandler
    Private Sub frmClientData_DontDoThat()
    End Sub

    ''' <summary>
    ''' The bounds are captured before Left and Top change. Capturing them afterward would store the
    ''' origin and lose the original position.
    ''' </summary>
    Private Sub cmdLockWorkstation()
        Const SPI_SCREENSAVERRUNNING As Long = 97
        'This is one way of locking out the task bar.
        'Store off the current location and size of the form
        'So it can be placed back after locking the workstation.
        m_LastLeft = Me.Bounds.Left
        m_LastTop = Me.Bounds.Top
        m_LastWidth = Me.Bounds.Width
        m_LastHeight = Me.Bounds.Height
        TopMost = True
        'Move the form to the top left corner of the screen.
        Me.Left = 0
        Me.Top = 0
        ' This is only a target for the ByRef argument. Its value is not used afterward.
        Dim oldValue As Long
        ' True is passed as uParam, which converts to -1 in an Integer, so the running flag is set.
        ' cmdUnlockWorkstation passes 0 to clear it.
        SystemParametersInfo(SPI_SCREENSAVERRUNNING, True, oldValue, 0)
    End Sub

    ''' <summary>
    ''' 1440 twips make one inch, so pixels are twips × DpiX / 1440. For example, 720 twips at 96
    ''' DPI gives 720 × 96 / 1440 = 48 pixels. CInt rounds any fraction.
    ''' </summary>
    Private Function TwipsToPixels(ByVal intTwips As Integer) As Integer
        ' Each call creates a Graphics and disposes of it so that DpiX can be read. Only the
        ' horizontal DPI is used, even for vertical values.
        Dim G As Graphics = Me.CreateGraphics()
        TwipsToPixels = CInt(intTwips * G.DpiX / 1440)
        G.Dispose()
    End Function

    Private Sub cmdUnlockWorkstation()
        Const SPI_SCREENSAVERRUNNING As Long = 97
        Dim oldValue As Long
        'Place the form back at its original location and size.
        Me.Location = New Point(CInt(m_LastLeft), CInt(m_LastTop))
        Me.Size = New Size(CInt(m_LastWidth), CInt(m_LastHeight))
        ' TopMost is not reset here, so the form keeps the value set during locking.
        SystemParametersInfo(SPI_SCREENSAVERRUNNING, 0, oldValue, 0)
    End Sub
End Class
