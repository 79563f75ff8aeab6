' Builds a two-sheet Excel workbook through late-bound COM automation, fills one sheet with
' machine details read by GetWmiDeviceSingleValue and the Excel version helpers, and fills the
' other with the values typed into this form. Both sheets are protected with passwords from the
' application settings. The hardware sheet is hidden, and the workbook structure is locked. After
' checking that software and company name are filled in, it saves the workbook as an .xls file
' under C:\CustomerData, puts the path in Text17, quits Excel and opens frmSend.
Imports System.Configuration

Partial Public Class frmClientData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every Excel object here is typed As Object, so member names are resolved only at run time
    ''' and a misspelt member fails when it is called, not at compile time.
    ''' </summary>
    Private Sub SaveClientDataAndSendToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveClientDataAndSendToolStripMenuItem.Click

        Dim ComputerSystemProduct_Name As String
        Dim ComputerSystemProduct_UUID As String
        Dim ComputerSystemProduct_IdentifyingNumber As String
        Dim ProcessorID As String
        Dim VolumeSerialNumber As String
        Dim BIOS_SerialNumber As String
        Dim strData_FileName As String
        Dim strData_FileName_with_path As String
        Dim strFile_Extension As String
        Dim lng_FileFormat As Long

        Dim Excel_App_Object As Object
        Dim Operating_System_Name As String
        Dim Operating_System_Serial_Number As String
        Dim HDD_SerialNumber As String
        Dim PhysicalMedia_SerialNumber As String

        Excel_App_Object = CreateObject("Excel.Application")

        Dim lng_Original_SheetsInNewWorkbook As Integer
        'Save original number of sheets
        With Excel_App_Object
            lng_Original_SheetsInNewWorkbook = .SheetsInNewWorkbook
            .SheetsInNewWorkbook = 2    'Set to create 2 sheets in new workbook
        End With

        'Add New WorkBooks
        Dim New_Excel_Workbook As Object
        New_Excel_Workbook = Excel_App_Object.Workbooks.Add

        With Excel_App_Object
            .SheetsInNewWorkbook = lng_Original_SheetsInNewWorkbook     'Restore to original number
        End With

        'creates with active sheet
        Dim Excel_Sheet As Object
        ' The active sheet of a new workbook is its first sheet, so Excel_Sheet is the first of
        ' the two.
        Excel_Sheet = New_Excel_Workbook.ActiveSheet
        Excel_Sheet.Select() 'Select worksheet
        'Name worksheet
        Excel_Sheet.Name = "Data"
        ' Text format ("@") must be in place before values are written, so that long numeric
        ' serials and IDs with leading zeros are stored as text rather than converted to numbers.
        Excel_Sheet.Range("A:B").EntireColumn.NumberFormat = "@"
        New_Excel_Workbook.ActiveSheet.Name = "Sheet 1"

        ComputerSystemProduct_UUID = GetWmiDeviceSingleValue("Win32_ComputerSystem", "Model")

        Excel_Sheet.Cells(22, 1).Value = "PC Model"
        Excel_Sheet.Cells(22, 2).Value = ComputerSystemProduct_UUID

        'Write data to spreadsheet
        Excel_Sheet.Cells(1, 1).Value = "User Name"
        Excel_Sheet.Cells(1, 2).Value = Trim$(GetUserName1())

        ComputerSystemProduct_Name = GetWmiDeviceSingleValue("Win32_ComputerSystemProduct", "Name")
        Excel_Sheet.Cells(3, 1).Value = "Computer System Product Name"
        Excel_Sheet.Cells(3, 2).Value = ComputerSystemProduct_Name

        ComputerSystemProduct_UUID = GetWmiDeviceSingleValue("Win32_ComputerSystemProduct", "UUID")
        Excel_Sheet.Cells(4, 1).Value = "Computer System Product UUID"
        Excel_Sheet.Cells(4, 2).Value = ComputerSystemProduct_UUID

        ComputerSystemProduct_IdentifyingNumber = GetWmiDeviceSingleValue("Win32_ComputerSystemProduct", "IdentifyingNumber")
        Excel_Sheet.Cells(5, 1).Value = "Computer System Product ID No"
        Excel_Sheet.Cells(5, 2).Value = ComputerSystemProduct_IdentifyingNumber

        BIOS_SerialNumber = GetWmiDeviceSingleValue("Win32_BIOS", "SerialNumber")

        Excel_Sheet.Cells(6, 1).Value = "BIOS"
        Excel_Sheet.Cells(6, 2).Value = BIOS_SerialNumber

        ProcessorID = GetWmiDeviceSingleValue("Win32_Processor", "ProcessorID")
        Excel_Sheet.Cells(7, 1).Value = "Processor ID"
        Excel_Sheet.Cells(7, 2).Value = ProcessorID

        VolumeSerialNumber = GetWmiDeviceSingleValue("Win32_LogicalDisk", "VolumeSerialNumber")
        Excel_Sheet.Cells(8, 1).Value = "Volume Serial of C:"
        Excel_Sheet.Cells(8, 2).Value = VolumeSerialNumber

        Operating_System_Name = GetWmiDeviceSingleValue("Win32_OperatingSystem", "Name")
        Excel_Sheet.Cells(9, 1).Value = "Operating System Name"
        Excel_Sheet.Cells(9, 2).Value = Operating_System_Name
        Operating_System_Serial_Number = GetWmiDeviceSingleValue("Win32_OperatingSystem", "SerialNumber")

        Excel_Sheet.Cells(10, 1).Value = "Operating System Serial Number"
        Excel_Sheet.Cells(10, 2).Value = Operating_System_Serial_Number

        HDD_SerialNumber = GetWmiDeviceSingleValue("Win32_DiskDrive", "SerialNumber")
        Excel_Sheet.Cells(12, 1).Value = "Serial No of HDD via DiskDrive"
        Excel_Sheet.Cells(12, 2).Value = HDD_SerialNumber

        PhysicalMedia_SerialNumber = GetWmiDeviceSingleValue("Win32_PhysicalMedia", "SerialNumber")
        Excel_Sheet.Cells(13, 1).Value = "Serial No of HDD via PhysicalMedia"
        Excel_Sheet.Cells(13, 2).Value = PhysicalMedia_SerialNumber

        'Write data to spreadsheet
        Excel_Sheet.Cells(14, 1).Value = "Excel Version: "
        Excel_Sheet.Cells(14, 2).Value = IsExcelx64()

        Excel_Sheet.Cells(15, 1).Value = ExcelVersionName()
        Excel_Sheet.Cells(15, 2).Value = ExcelVersion()

        Excel_Sheet.Range("A:B").EntireColumn.Columns.AutoFit()
        Excel_Sheet.Range("A:B").EntireColumn.NumberFormat = "@"
        ' EntireRow of two whole columns covers every row, so all rows of this sheet are hidden.
        Excel_Sheet.Range("A:B").EntireRow.Hidden = True

        Excel_Sheet.Protect(ConfigurationManager.AppSettings("SheetPassword"))

        ' The hidden sheet stays inside the file. A workbook must keep at least one visible sheet,
        ' which the second sheet provides.
        Excel_Sheet.Visible = False
        Excel_App_Object.DisplayAlerts = False

        ' With the first sheet hidden, the active sheet here is expected to be the second sheet,
        ' which takes the name "Data".
        New_Excel_Workbook.ActiveSheet.Name = "Data"
        Dim Temp_Ws As Object
        Temp_Ws = New_Excel_Workbook.ActiveSheet

        Temp_Ws.Cells(1, 1).Value = Label1.Text
        Temp_Ws.Cells(1, 2).Value = Text1.Text
        Temp_Ws.Cells(2, 1).Value = Label2.Text
        Temp_Ws.Cells(2, 2).Value = Text2.Text
        Temp_Ws.Cells(3, 1).Value = Label3.Text
        Temp_Ws.Cells(3, 2).Value = Text3.Text
        Temp_Ws.Cells(4, 1).Value = Label4.Text
        Temp_Ws.Cells(4, 2).Value = Text4.Text
        Temp_Ws.Cells(5, 1).Value = Label5.Text
        Temp_Ws.Cells(5, 2).Value = Text5.Text
        Temp_Ws.Cells(6, 1).Value = Label6.Text
        ' A state is prefixed to the Text6 value only when the country is exactly "United States";
        ' for example "Ohio" and "44101" are written as "Ohio 44101".
        If cboCountry.Text = "United States" Then
            Temp_Ws.Cells(6, 2).Value = cboStates.Text & " " & Text6.Text
        Else
            Temp_Ws.Cells(6, 2).Value = Text6.Text
        End If
        Temp_Ws.Cells(7, 1).Value = Label7.Text
        Temp_Ws.Cells(7, 2).Value = cboCountry.Text
        Temp_Ws.Cells(8, 1).Value = Label9.Text
        Temp_Ws.Cells(8, 2).Value = cboTitle.Text
        Temp_Ws.Cells(9, 1).Value = Label10.Text
        Temp_Ws.Cells(9, 2).Value = Text7.Text
        Temp_Ws.Cells(10, 1).Value = Label11.Text
        Temp_Ws.Cells(10, 2).Value = Text8.Text
        Temp_Ws.Cells(11, 1).Value = Label12.Text
        Temp_Ws.Cells(11, 2).Value = Text9.Text
        Temp_Ws.Cells(12, 1).Value = Label13.Text
        Temp_Ws.Cells(12, 2).Value = Text10.Text
        Temp_Ws.Cells(13, 1).Value = Label14.Text
        Temp_Ws.Cells(13, 2).Value = Text11.Text
        Temp_Ws.Cells(14, 1).Value = Label15.Text
        Temp_Ws.Cells(14, 2).Value = Text12.Text
        Temp_Ws.Cells(15, 1).Value = Label16.Text
        Temp_Ws.Cells(15, 2).Value = Text13.Text
        Temp_Ws.Cells(16, 1).Value = Label17.Text
        Temp_Ws.Cells(16, 2).Value = Text14.Text
        Temp_Ws.Cells(17, 1).Value = Label18.Text
        Temp_Ws.Cells(17, 2).Value = Text15.Text
        Temp_Ws.Cells(18, 1).Value = Label19.Text
        Temp_Ws.Cells(18, 2).Value = cboSoftware.Text


        ' Autofit both columns used
        Temp_Ws.Range("A:B").EntireColumn.Columns.AutoFit()
        Temp_Ws.Range("A:B").EntireColumn.NumberFormat = "@"

        Temp_Ws.Protect(ConfigurationManager.AppSettings("SheetPassword"))

        ' The two True arguments lock structure and windows, so the hidden sheet cannot be
        ' unhidden or renamed without the workbook password.
        New_Excel_Workbook.Protect(ConfigurationManager.AppSettings("WorkbookPassword"), True, True)
        Excel_App_Object.DisplayAlerts = True
        Excel_App_Object.Visible = True

        ' These checks run after Excel has already been made visible, so exiting here leaves that
        ' Excel instance open with the unsaved workbook.
        If cboSoftware.Text = "" Then
            MsgBox("You must select software first!!!")
            Exit Sub
        End If

        If Text1.Text = "" Then
            MsgBox("You must fill in Company Name first!!!")
            Exit Sub
        End If

        ' create the data file's name
        strData_FileName = cboSoftware.Text & " ~ (" & Text1.Text & ") ~ ClientData"

        ' check for blank text in the data file name
        strData_FileName = iReplace(strData_FileName)

        Dim CDrive_Path As String
        CDrive_Path = "C:\CustomerData"
        ' Only the Else branch acts: it creates the folder when it is missing and makes it the
        ' current directory.
        If FolderExists(CDrive_Path) Then
        Else
            If Not FolderExists(CDrive_Path) Then
                MkDir(CDrive_Path)
                ChDir(CDrive_Path)
            End If
        End If

        ' determine file extension
        If Val(Excel_App_Object.Version) < 12 Then
            strFile_Extension = ".xls"
            lng_FileFormat = -4143
        Else
            strFile_Extension = ".xls"
            lng_FileFormat = 56
        End If

        ' For example, software "Pro" and company "Acme" give C:\CustomerData\Pro ~ (Acme) ~
        ' ClientData.xls, assuming iReplace leaves those characters unchanged.
        strData_FileName_with_path = CDrive_Path & "\" & strData_FileName & strFile_Extension

        Excel_App_Object.DisplayAlerts = False
        ' Alerts are off, so an existing file with the same name is replaced without a
        ' confirmation prompt.
        New_Excel_Workbook.SaveAs(strData_FileName_with_path, FileFormat:=lng_FileFormat)

        Text17.Text = strData_FileName_with_path

        Excel_App_Object.DisplayAlerts = False

        ' The references are cleared before Quit. Because the workbook was just saved, Quit does
        ' not stop to ask about unsaved changes.
        Excel_Sheet = Nothing
        Temp_Ws = Nothing
        New_Excel_Workbook = Nothing

        'At this point you should see a hidden worksheet and a renamed worksheet
        Excel_App_Object.Quit()
        Excel_App_Object = Nothing

        ' The remaining calls run only on the path where the file was saved, and frmSend is opened
        ' last.
        cmdUnlockWorkstation()

        ShowStart()

        ShowStart()

        iDefault()

        frmSend.Show()
    End Sub

End Class
