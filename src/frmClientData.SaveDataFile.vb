Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Configuration
Partial Public Class frmClientData
    Inherits System.Windows.Forms.Form

#Region "Save Data File Menu"
    ''' <summary>
    ''' Builds a two-sheet workbook from the form fields and this PC's WMI and Excel details, then
    ''' asks where to save it. On a successful save the form is reset and the application exits.
    ''' </summary>
    Private Sub SaveDataFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDataFileToolStripMenuItem.Click
        Dim sWorkbookName As String
        Dim sWorkbookSaveAsQuery As String
        Dim sFileFormatNum As Long
        Dim sFileName As String
        Dim xlBook
        Dim xlSheet
        Dim xlSheetData
        Dim sExtension As String
        Dim lNumberOfTotalSheets As Integer
        Const sAppFormTitle As String = "Creation of Application Form"
        Dim sOS As String
        Dim sOSserialNumber As String
        Dim sSystemUUID As String
        Dim sMotherBoard As String
        Dim sBios As String
        Dim sProcessorID As String
        Dim sHDDserialNo As String
        Dim sVolSerOfC As String

        Dim xlExcel
        xlExcel = CreateObject("Excel.Application")

        'Use the following code to specify defaults (Sheets) for a workbook
        With xlExcel
            ' SheetsInNewWorkbook is an Excel-wide setting, so it is saved, set to 2 only for this
            ' Add, and restored straight after.
            lNumberOfTotalSheets = .SheetsInNewWorkbook
            .SheetsInNewWorkbook = 2
            xlBook = xlExcel.Workbooks.Add()
            .SheetsInNewWorkbook = lNumberOfTotalSheets
        End With

        'Adding worksheet data
        'Start of Processing for Data worksheet
        xlSheetData = xlBook.ActiveSheet()
        xlSheetData.Select()
        xlSheetData.Name = "Data"
        ' The columns are formatted as text before any value is written, so serial numbers and IDs
        ' are kept as typed rather than turned into numbers.
        xlSheetData.Range("A:B").EntireColumn.NumberFormat = "@"

        'Renames the first worksheet as Sheet 1
        xlBook.ActiveSheet.Name = "Sheet 1"

        'Load system information
        sOS = GetWmiDeviceSingleValue("Win32_ComputerSystem", "Model")
        ' PC Model goes in row 22, apart from the block in rows 1 to 15.
        xlSheetData.Cells(22, 1).Value = "PC Model"
        xlSheetData.Cells(22, 2).Value = sOS

        'Get username
        xlSheetData.Cells(1, 1).Value = "User Name"
        xlSheetData.Cells(1, 2).Value = Trim(GetUserName1)

        'Model of PC - Model
        sMotherBoard = GetWmiDeviceSingleValue("Win32_ComputerSystemProduct", "Name")
        xlSheetData.Cells(3, 1).Value = "Computer System Product Name"
        xlSheetData.Cells(3, 2).Value = sMotherBoard

        'Motherboard SerialNo - uuid
        sSystemUUID = GetWmiDeviceSingleValue("Win32_ComputerSystemProduct", "UUID")
        xlSheetData.Cells(4, 1).Value = "Computer System Product UUID"
        xlSheetData.Cells(4, 2).Value = sSystemUUID

        'System Serial No/ID
        sOSserialNumber = GetWmiDeviceSingleValue("Win32_ComputerSystemProduct", "IdentifyingNumber")
        xlSheetData.Cells(5, 1).Value = "Computer System Product ID No"
        xlSheetData.Cells(5, 2).Value = sOSserialNumber

        '2. Bios Serial No
        sBios = GetWmiDeviceSingleValue("Win32_BIOS", "SerialNumber")
        xlSheetData.Cells(6, 1).Value = "BIOS"
        xlSheetData.Cells(6, 2).Value = sBios

        '5. ProcessorID
        sProcessorID = GetWmiDeviceSingleValue("Win32_Processor", "ProcessorID")
        xlSheetData.Cells(7, 1).Value = "Processor ID"
        xlSheetData.Cells(7, 2).Value = sProcessorID

        '6. Volume Serial
        sVolSerOfC = GetWmiDeviceSingleValue("Win32_LogicalDisk", "VolumeSerialNumber")
        xlSheetData.Cells(8, 1).Value = "Volume Serial of C:"
        xlSheetData.Cells(8, 2).Value = sVolSerOfC

        'Operating Systems info
        sOS = GetWmiDeviceSingleValue("Win32_OperatingSystem", "Name")
        xlSheetData.Cells(9, 1).Value = "Operating System Name"
        xlSheetData.Cells(9, 2).Value = sOS

        sOSserialNumber = GetWmiDeviceSingleValue("Win32_OperatingSystem", "SerialNumber")
        xlSheetData.Cells(10, 1).Value = "Operating System Serial Number"
        xlSheetData.Cells(10, 2).Value = sOSserialNumber

        'Physical HDD SerialNo
        sHDDserialNo = GetWmiDeviceSingleValue("Win32_DiskDrive", "SerialNumber")
        xlSheetData.Cells(12, 1).Value = "Serial No of HDD via DiskDrive"
        xlSheetData.Cells(12, 2).Value = sHDDserialNo

        'Physical HDD SerialNo (alternate)
        sHDDserialNo = GetWmiDeviceSingleValue("Win32_PhysicalMedia", "SerialNumber")
        xlSheetData.Cells(13, 1).Value = "Serial No of HDD via PhysicalMedia"
        xlSheetData.Cells(13, 2).Value = sHDDserialNo

        'Loads up Excel versions
        xlSheetData.Cells(14, 1).Value = "Excel Version: "
        xlSheetData.Cells(14, 2).Value = IsExcelx64
        xlSheetData.Cells(15, 1).Value = ExcelVersionName()
        xlSheetData.Cells(15, 2).Value = ExcelVersion()

        'This autofit must be done after the data has been entered into the worksheet.. else does not retain 
        xlSheetData.Range("A:B").EntireColumn.Columns.AutoFit()
        ' The text format is applied again after AutoFit so columns A and B stay text.
        xlSheetData.Range("A:B").EntireColumn.NumberFormat = "@"
        ' Range("A:B").EntireRow spans every row, so this hides all rows on the sheet.
        xlSheetData.Range("A:B").EntireRow.Hidden = True
        xlSheetData.Protect(ConfigurationManager.AppSettings("SheetPassword"))
        ' A workbook must keep at least one visible sheet, which is why it was created with two.
        ' Hiding the active sheet moves activation to the other one.
        xlSheetData.Visible = False
        'Stops Excel from showing further warning messages
        xlExcel.DisplayAlerts = False
        'End of processing for the Data Worksheet

        'Start of processing for the Application Worksheet
        xlBook.ActiveSheet.Name = "Data"
        xlSheet = xlBook.ActiveSheet()

        'Write the application form fields
        xlSheet.Cells(1, 1).Value = Label1.Text
        xlSheet.Cells(1, 2).Value = Text1.Text
        xlSheet.Cells(2, 1).Value = Label2.Text
        xlSheet.Cells(2, 2).Value = Text2.Text
        xlSheet.Cells(3, 1).Value = Label3.Text
        xlSheet.Cells(3, 2).Value = Text3.Text
        xlSheet.Cells(4, 1).Value = Label4.Text
        xlSheet.Cells(4, 2).Value = Text4.Text
        xlSheet.Cells(5, 1).Value = Label5.Text
        xlSheet.Cells(5, 2).Value = Text5.Text
        xlSheet.Cells(6, 1).Value = Label6.Text
        'For United States, combine State it
        If cboCountry.Text = "United States" Then
            xlSheet.Cells(6, 2).Value = cboStates.Text & " " & Text6.Text
        Else
            xlSheet.Cells(6, 2).Value = Text6.Text
        End If
        xlSheet.Cells(7, 1).Value = Label7.Text
        xlSheet.Cells(7, 2).Value = cboCountry.Text
        xlSheet.Cells(8, 1).Value = Label9.Text
        xlSheet.Cells(8, 2).Value = cboTitle.Text
        xlSheet.Cells(9, 1).Value = Label10.Text
        xlSheet.Cells(9, 2).Value = Text7.Text
        xlSheet.Cells(10, 1).Value = Label11.Text
        xlSheet.Cells(10, 2).Value = Text8.Text
        xlSheet.Cells(11, 1).Value = Label12.Text
        xlSheet.Cells(11, 2).Value = Text9.Text
        xlSheet.Cells(12, 1).Value = Label13.Text
        xlSheet.Cells(12, 2).Value = Text10.Text
        xlSheet.Cells(13, 1).Value = Label14.Text
        xlSheet.Cells(13, 2).Value = Text11.Text
        xlSheet.Cells(14, 1).Value = Label15.Text
        xlSheet.Cells(14, 2).Value = Text12.Text
        xlSheet.Cells(15, 1).Value = Label16.Text
        xlSheet.Cells(15, 2).Value = Text13.Text
        xlSheet.Cells(16, 1).Value = Label17.Text
        xlSheet.Cells(16, 2).Value = Text14.Text
        xlSheet.Cells(17, 1).Value = Label18.Text
        xlSheet.Cells(17, 2).Value = Text15.Text
        xlSheet.Cells(18, 1).Value = Label19.Text
        xlSheet.Cells(18, 2).Value = cboSoftware.Text
        xlSheet.Cells(19, 1).Value = Label20.Text
        xlSheet.Cells(19, 2).Value = Text17.Text

        'This autofit must be done after the data has been entered into the worksheet.. else does not retain 
        xlSheet.Range("A:B").EntireColumn.Columns.AutoFit()
        xlSheet.Range("A:B").EntireColumn.NumberFormat = "@"
        xlSheet.Protect(ConfigurationManager.AppSettings("SheetPassword"))
        ' Protecting the structure stops the hidden sheet from being unhidden or renamed through
        ' the Excel UI.
        xlBook.Protect(ConfigurationManager.AppSettings("WorkbookPassword"), True, True)

        'Complete the writing of data to file and opens the data file

        xlExcel.DisplayAlerts = True
        xlExcel.Visible = True

        'Check to see if software has been selected
        If cboSoftware.Text = "" Then
            MsgBox("You must select software first!!!")
            Exit Sub
        End If

        'Check to see if company name has been input (Text1.Text)
        If Text1.Text = "" Then
            MsgBox("You must fill in Company Name first!!!")
            Exit Sub
        End If

        ' For example, software "Payroll" and company "Acme" give "Payroll ~ (Acme) ~ ClientData".
        sWorkbookName = cboSoftware.Text & " ~ (" & Text1.Text & ") ~ ClientData"
        'Formats the sWorkbookName to fit the operating systems specifications. Invalid characters are changed to ~
        sWorkbookName = iReplace(sWorkbookName)

        'FileFormat versions for Office 2003 or less (xls files only)
        If Val(xlExcel.Version) < 12 Then
            sExtension = ".xls"
            'xlWorkbookNormal (*.xls)
            sFileFormatNum = -4143
        Else
            sExtension = ".xls"
            'xlExcel8 - 97-2003 BIFF (*.xls) 
            sFileFormatNum = 56
        End If
        ' With alerts off, SaveAs overwrites an existing file without asking.
        xlExcel.DisplayAlerts = False
        sFileName = iReplace(cboSoftware.Text & " ~ (" & Text1.Text & ") ~ ClientData") & sExtension

        'Rather than hiding the screen for saving, move the screen out of the way.
        'Get the left and top coordinates of the form first

        Dim iTopToShowForm
        Dim iLeftToShowForm

        iTopToShowForm = Me.Top
        iLeftToShowForm = Me.Left

        ' The form is moved below and to the left of where it was. For example, Height 400 and
        ' Width 600 shift Top by +400 and Left by -900.
        Me.Top = iTopToShowForm + Me.Height
        Me.Left = iLeftToShowForm - (1.5 * Me.Width)

        'Ask the user where to save the workbook
        sWorkbookSaveAsQuery = xlExcel.GetSaveAsFilename(InitialFileName:=sFileName, FileFilter:="Workbooks (*.xls,*.xls", Title:=sAppFormTitle)
        'An error would occur if user does not save.  Hence avoid bug by ...
        If sWorkbookSaveAsQuery = "False" Then
            MsgBox("Conversion into Report cancelled!", , sAppFormTitle)
            ' Alerts are still off, so the unsaved workbook closes without a save prompt.
            xlBook.Close()
            xlSheetData = Nothing
            xlBook = Nothing
            xlExcel.Quit()
            xlExcel = Nothing
            Me.Top = iTopToShowForm
            Me.Left = iLeftToShowForm
        Else
            xlBook.SaveAs(sWorkbookSaveAsQuery, FileFormat:=sFileFormatNum)

            Me.Top = iTopToShowForm
            Me.Left = iLeftToShowForm

            'Turn alerts back on
            xlExcel.DisplayAlerts = True
            xlBook.Close()
            xlSheetData = Nothing
            xlSheet = Nothing
            xlBook = Nothing
            xlExcel.Quit()
            xlExcel = Nothing

            'Returns system to beginning - start with the clear file
            cmdUnlockWorkstation()
            ShowStart()

            ShowStart()

            'Initialize all defaults
            iDefault()

            ' The form is disposed before Application.Exit ends the message loops.
            Me.Dispose()
            Application.Exit()

        End If
    End Sub
#End Region
End Class
