Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports SendToVB
Imports Xunit

''' <summary>
''' Each job as a user runs it: through the program's own forms and menu items, on a thread of its
''' own (so My.Forms' default instances are new), in a new working folder.
''' </summary>
Public Class JobTests

    ' The program's start, as Application.Designer.vb makes it.
    Friend Class ProgramStart
        Inherits SendToVB.My.MyApplication
        ''' <summary>
        ''' Exposes the protected OnCreateMainForm, which sets MainForm as the program's start does,
        ''' so a test can get the main form without running the application's message loop.
        ''' </summary>
        Public Function CreateMainForm() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    ''' <summary>
    ''' Each instance gets a folder named by a fresh GUID; xUnit builds a new instance for each
    ''' test, so no test sees another's files.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "SendToVB-test-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' Runs before each test. The working folder becomes the new folder, so dialogs opening on
    ''' Environment.CurrentDirectory start there, and checks that the folder is empty see only what
    ''' the job wrote. "username" is set to the value cell 1,2 is checked against. Mail pickup goes
    ''' to the folder's "mail" subfolder, where the email test looks. These environment settings are
    ''' process-wide.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        Environment.CurrentDirectory = m_Folder
        Environment.SetEnvironmentVariable("username", "tester")
        Environment.SetEnvironmentVariable("SENDTOVB_MAIL_PICKUP", Path.Combine(m_Folder, "mail"))
    End Sub

    ''' <summary>
    ''' Runs job on a single-threaded apartment thread, which Windows Forms dialogs need, and
    ''' rethrows here any exception it raised so that xUnit reports it as the test's failure.
    ''' </summary>
    Private Shared Sub OnNewThread(job As Action)
        Dim failure As Exception = Nothing
        Dim worker As New Thread(Sub()
                                     Try
                                         job()
                                     Catch ex As Exception
                                         failure = ex
                                     End Try
                                 End Sub)
        worker.SetApartmentState(ApartmentState.STA)
        ' Marked background so a job still stuck after the timeout cannot keep the test process
        ' alive.
        worker.IsBackground = True
        worker.Start()
        ' A job that never ends fails its test, and the run goes on without it.
        Assert.True(worker.Join(TimeSpan.FromMinutes(1)), "The job did not end within a minute.")
        ' ExceptionDispatchInfo keeps the job's original stack trace, where a plain Throw would
        ' start it at this line.
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Runs click, answering the modal windows it opens on this thread in turn; a window with no answer
    ''' left is closed and fails the test.
    ''' </summary>
    Private Shared Sub ClickAnswering(click As Action, ParamArray answers As Action(Of Form)())
        ' Answers are used in order, one per modal window, as each window is found.
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim answered As New List(Of Form)
        Dim unexpected As Form = Nothing
        ' A Windows Forms timer ticks on this thread's message loop, so its handler still runs
        ' while click sits inside a modal ShowDialog loop, which pumps messages; that is how modal
        ' windows get answered at all.
        Using poll As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler poll.Tick, Sub()
                                      Dim modal As Form = Application.OpenForms.Cast(Of Form)().
                                          FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not f.InvokeRequired AndAlso Not answered.Contains(f))
                                      If modal Is Nothing Then Return
                                      answered.Add(modal)
                                      ' A surplus window is closed rather than left open, so click
                                      ' can return and the asserts below report it instead of the
                                      ' job hanging until the minute runs out.
                                      If pending.Count = 0 Then
                                          unexpected = modal
                                          modal.Close()
                                      Else
                                          pending.Dequeue()(modal)
                                      End If
                                  End Sub
            poll.Start()
            click()
        End Using
        ' Checked after the timer is gone: a surplus window fails here, and so does an answer left
        ' over because click returned before its window appeared.
        Assert.Null(unexpected)
        Assert.Empty(pending)
    End Sub

    ' The controls of a form, at any depth.
    Private Shared Function AllControls(parent As Control) As IEnumerable(Of Control)
        ' Depth-first: each control is followed by all its descendants before its next sibling.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ' A message box's answer: checks its message, then OK.
    Private Shared Function MessageIs(expected As String) As Action(Of Form)
        Return Sub(box)
                   ' The expected message is looked for among the box's private string fields,
                   ' read by reflection; it must equal one of them exactly.
                   Dim texts = box.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).
                       Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(box)))
                   Assert.Contains(expected, texts)
                   box.Close()
               End Sub
    End Function

    ' Answers a file dialog once it is ready. Mono's file list draws picture thumbnails from a thread that holds a
    ' lock while it waits for this one, and Save, Open and Cancel take that lock; so the answer lets the dialog
    ' work until it has filled its list and the lock is free, and holds the lock while it answers.
    Private Shared Sub WhenReady(dialog As Form, answer As Action)
        ' "MWFFileView" is Mono's file list control; Single throws unless the dialog holds exactly
        ' one, so a dialog of another kind fails at once.
        Dim view = AllControls(dialog).Single(Function(c) c.GetType().Name = "MWFFileView")
        Dim thumbnailLock As Object = Nothing
        ' Polls every 10 ms, pumping messages so the dialog keeps filling its list. The lock is
        ' read anew each time because the thumbnail creator may not exist yet, and PrivateField
        ' then gives Nothing. TryEnter succeeds only when the lock is free, and this thread then
        ' holds it.
        Do Until thumbnailLock IsNot Nothing AndAlso Monitor.TryEnter(thumbnailLock)
            Application.DoEvents()
            Thread.Sleep(10)
            thumbnailLock = PrivateField(PrivateField(view, "thumbCreator"), "lockobject")
        Loop
        Try
            answer()
        Finally
            ' Released in Finally so that a failing answer does not leave the thumbnail thread
            ' blocked for the rest of the run.
            Monitor.Exit(thumbnailLock)
        End Try
    End Sub

    Private Shared Function PrivateField(owner As Object, name As String) As Object
        ' The null-conditional turns a Nothing owner into Nothing, so calls can be chained before
        ' the objects exist; a field missing on a real owner still throws.
        Return owner?.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
    End Function

    ' A file dialog's answer: checks the name it offers, then types a path and presses Save or Open.
    Private Shared Function ChooseFile(offered As String, chosen As String) As Action(Of Form)
        ' The name box is found by the exact name the dialog offers, so this also checks that
        ' name: if no combo box shows it, Single throws.
        Return Sub(dialog) WhenReady(dialog, Sub()
                                                 Dim nameBox = AllControls(dialog).OfType(Of ComboBox)().Single(Function(c) c.Text = offered)
                                                 nameBox.Text = chosen
                                                 ' Mnemonic & markers are stripped, and whichever of
                                                 ' Save or Open the dialog has is pressed, so one
                                                 ' answer serves both dialog kinds.
                                                 AllControls(dialog).OfType(Of Button)().Single(Function(b) {"Save", "Open"}.Contains(b.Text.Replace("&", ""))).PerformClick()
                                             End Sub)
    End Function

    Private Shared Sub Cancel(dialog As Form)
        ' The Cancel button is looked up when the delegate is made, before WhenReady waits; only
        ' the click waits for the lock.
        WhenReady(dialog, AddressOf AllControls(dialog).OfType(Of Button)().Single(Function(b) b.Text.Replace("&", "") = "Cancel").PerformClick)
    End Sub

    ' The workbook the Excel stand-in wrote: each sheet's header line, and its cells as "row,column" -> value.
    Private Shared Function ReadWorkbook(file As String) As Dictionary(Of String, Dictionary(Of String, String))
        Dim sheets As New Dictionary(Of String, Dictionary(Of String, String))
        Dim current As Dictionary(Of String, String) = Nothing
        For Each line In IO.File.ReadAllLines(file)
            Dim parts = line.Split(ControlChars.Tab)
            ' A header line starts a new sheet, named by the text between "Sheet: " (7 characters)
            ' and the first tab, and the whole line is kept under "header" for the hidden and
            ' protected flags. SaveAs writes each header before its cells, so a cell line always
            ' has a current sheet. A cell at row 6, column 2 is stored under "6,2".
            If line.StartsWith("Sheet: ") Then
                current = New Dictionary(Of String, String) From {{"header", line}}
                sheets(parts(0).Substring(7)) = current
            Else
                current(parts(0) & "," & parts(1)) = parts(2)
            End If
        Next
        Return sheets
    End Function

    ' My.Forms' main form, shown and filled in as a user would.
    Private Shared Function ShowFilledIn(company As String, software As String) As frmClientData
        Dim form = SendToVB.My.MyProject.Forms.frmClientData
        form.Show()
        form.Text1.Text = company
        form.cboSoftware.Text = software
        form.Text7.Text = "John"
        form.Text8.Text = "Q"
        form.Text9.Text = "Public"
        form.cboCountry.Text = "United States"
        form.cboStates.Text = "IL"
        form.Text6.Text = "Springfield"
        Return form
    End Function

    <Fact>
    Public Sub Start_OpensMyFormsClientDataWithFileMenuAndPicture()
        OnNewThread(Sub()
                        ' The start must create My.Forms' default frmClientData itself, not a
                        ' separate copy.
                        Dim form = New ProgramStart().CreateMainForm()
                        Assert.Same(SendToVB.My.MyProject.Forms.frmClientData, form)
                        form.Show()
                        Assert.Equal("Fill in Custmer's Data and generate your application form", form.Text)
                        Dim main = DirectCast(form, frmClientData)
                        Assert.Equal({"&Save Client Data and Send...", "Save Client &Data only...", "E&xit..."},
                                     main.FileToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
                        Assert.NotNull(main.PictureBox2.Image)
                        form.Close()
                    End Sub)
    End Sub
    <Fact>
    Public Sub SaveAndSend_WritesWorkbookToCustomerDataAndOpensEmailForm()
        OnNewThread(Sub()
                        ' The company name holds /, :, a space and quotes, so the saved path
                        ' checks their replacement. The workbook and subject must still carry the
                        ' name unchanged.
                        Dim form = ShowFilledIn("Acme/Widgets: ""Intl""", "Payroll")
                        form.SaveClientDataAndSendToolStripMenuItem.PerformClick()

                        ' iReplace turns each character Windows refuses in a file name into ~.
                        Dim saved = "C:\CustomerData\Payroll ~ (Acme~Widgets~ ~Intl~) ~ ClientData.xls"
                        Assert.Equal(saved, form.Text17.Text)
                        ' On Linux a backslash is an ordinary file name character, so this
                        ' Windows-style path is one file in the working folder.
                        Dim book = ReadWorkbook(saved)
                        Assert.Equal({"Sheet 1", "Data"}, book.Keys)
                        Dim details = book("Sheet 1")
                        ' Sheet 1 must be saved hidden and protected; Data must be visible and
                        ' protected.
                        Assert.Equal("Sheet: Sheet 1" & vbTab & "Hidden: True" & vbTab & "Protected: True", details("header"))
                        Assert.Equal("tester", details("1,2"))
                        ' The PC model is the product name that row 3 holds too, not the machine's name.
                        Assert.Equal(details("3,2"), details("22,2"))
                        ' The OS name is only checked to be part of /etc/os-release, the file
                        ' whose PRETTY_NAME line answers Win32_OperatingSystem.Name.
                        Assert.Contains(details("9,2"), File.ReadAllText("/etc/os-release"))
                        ' In a 64-bit test process, reading the Application's hInstance throws
                        ' OverflowException, and row 14 is expected to record 64-bit Excel. Row 15
                        ' expects the name and major number for Version "16.0".
                        Assert.Equal("64-bit Excel", details("14,2"))
                        Assert.Equal("Excel 2016", details("15,1"))
                        Assert.Equal("16", details("15,2"))
                        Dim data = book("Data")
                        Assert.Equal("Sheet: Data" & vbTab & "Hidden: False" & vbTab & "Protected: True", data("header"))
                        Assert.Equal("Company Name", data("1,1"))
                        Assert.Equal("Acme/Widgets: ""Intl""", data("1,2"))
                        Assert.Equal("IL Springfield", data("6,2"))
                        Assert.Equal("Payroll", data("18,2"))

                        Dim mail = SendToVB.My.MyProject.Forms.frmSend
                        ' Save and send must leave the email form shown, with a subject built from
                        ' software and company and with the saved path carried over.
                        Assert.True(mail.Visible)
                        Assert.Equal("Request for Payroll from Messrs. Acme/Widgets: ""Intl""", AllControls(mail).Single(Function(c) c.Name = "edtSubject").Text)
                        Assert.Equal(saved, mail.TextCompanyData.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SaveAndSend_WithoutSoftwareOrCompany_ShowsWhyAndWritesNothing()
        OnNewThread(Sub()
                        Dim form = ShowFilledIn("Acme", "")
                        ' Each missing field gets its own message. The second ShowFilledIn call
                        ' refills the same default instance, this time with no company.
                        ClickAnswering(AddressOf form.SaveClientDataAndSendToolStripMenuItem.PerformClick, MessageIs("You must select software first!!!"))
                        ShowFilledIn("", "Payroll")
                        ClickAnswering(AddressOf form.SaveClientDataAndSendToolStripMenuItem.PerformClick, MessageIs("You must fill in Company Name first!!!"))
                        ' The backing field m_frmSend is checked instead of frmSend, whose
                        ' My.Forms getter would create the form, to show that the email form was
                        ' never made.
                        Assert.Empty(Directory.GetFileSystemEntries(m_Folder))
                        Assert.Null(SendToVB.My.MyProject.Forms.m_frmSend)
                    End Sub)
    End Sub

    <Fact>
    Public Sub EmailForm_SendsLogoAndDataFileToBothOrderAddressesAndEnds()
        OnNewThread(Sub()
                        Dim form = ShowFilledIn("Acme", "Payroll")
                        Dim logo = Path.Combine(m_Folder, "logo.png")
                        File.WriteAllText(logo, "LOGO")
                        ' The data file is written under the path the form shows, which here is
                        ' one file in the working folder, so the email form can attach it.
                        form.Text17.Text = "C:\CustomerData\Payroll ~ (Acme) ~ ClientData.xls"
                        File.WriteAllText(form.Text17.Text, "WORKBOOK")

                        Dim mail = SendToVB.My.MyProject.Forms.frmSend
                        mail.Show()
                        Dim send = AllControls(mail).OfType(Of Button)().Single(Function(b) b.Name = "btnSend")
                        ' Send stays disabled until a logo is chosen through Browse.
                        Assert.False(send.Enabled)
                        Dim browse = AllControls(mail).OfType(Of Button)().Single(Function(b) b.Name = "btnBrowse")
                        ' The open dialog offers its default name, "OpenFileDialog1", which is
                        ' replaced with the logo's full path.
                        ClickAnswering(AddressOf browse.PerformClick, ChooseFile("OpenFileDialog1", logo))
                        Assert.True(send.Enabled)
                        send.PerformClick()

                        ' Single requires exactly one message in the pickup folder.
                        Dim eml = File.ReadAllText(Directory.GetFiles(Path.Combine(m_Folder, "mail"), "*.eml").Single())
                        Assert.Contains("To: orders@brightline-instruments.example, orders.backup@brightline-instruments.example", eml)
                        Assert.Contains("Subject: Request for Payroll from Messrs. Acme", eml)
                        ' Carriage returns are dropped so the body's line breaks compare equal
                        ' however the .eml writes them.
                        Assert.Contains("Best regards " & vbLf & vbLf & "John Q Public" & vbLf & "Acme", eml.Replace(vbCr, ""))
                        Assert.Contains("filename=logo.png", eml)
                        ' Attachments are base64 in the .eml, so each file's content is checked in
                        ' that form.
                        Assert.Contains(Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("LOGO")), eml)
                        ' Attachments are named by what follows the last backslash, so the
                        ' Windows-style path yields only the file name, quoted because it holds
                        ' spaces.
                        Assert.Contains("filename=""Payroll ~ (Acme) ~ ClientData.xls""", eml)
                        Assert.Contains(Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("WORKBOOK")), eml)
                        Assert.True(form.IsDisposed)
                        Assert.True(mail.IsDisposed)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SaveOnly_WritesWorkbookWhereChosenAndEnds()
        OnNewThread(Sub()
                        Dim form = ShowFilledIn("Acme", "Payroll")
                        ' Only for the United States does the state go before the text beside it.
                        form.cboCountry.Text = "France"
                        form.Text6.Text = "Paris"
                        ' An earlier path is set so the test can check that the saved Data sheet
                        ' keeps it in row 19 rather than replacing it with the chosen path.
                        form.Text17.Text = "C:\CustomerData\earlier.xls"
                        Dim chosen = Path.Combine(m_Folder, "chosen.xls")
                        ClickAnswering(AddressOf form.SaveDataFileToolStripMenuItem.PerformClick,
                                       ChooseFile("Payroll ~ (Acme) ~ ClientData.xls", chosen))
                        Dim data = ReadWorkbook(chosen)("Data")
                        Assert.Equal("Paris", data("6,2"))
                        Assert.Equal("C:\CustomerData\earlier.xls", data("19,2"))
                        Assert.True(form.IsDisposed)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SaveOnly_Cancelled_SaysSoAndWritesNothing()
        OnNewThread(Sub()
                        Dim form = ShowFilledIn("Acme", "Payroll")
                        Dim place = form.Location
                        ClickAnswering(AddressOf form.SaveDataFileToolStripMenuItem.PerformClick,
                                       AddressOf Cancel, MessageIs("Conversion into Report cancelled!"))
                        Assert.Empty(Directory.GetFileSystemEntries(m_Folder))
                        ' Cancelling must leave the form open and where it was.
                        Assert.Equal(place, form.Location)
                        Assert.False(form.IsDisposed)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Exit_GivesShellBackAndEnds()
        OnNewThread(Sub()
                        Dim form = SendToVB.My.MyProject.Forms.frmClientData
                        form.Show()
                        form.ExitToolStripMenuItem.PerformClick()
                        Assert.True(form.IsDisposed)
                    End Sub)
    End Sub

    <Fact>
    Public Sub IReplace_ChangesEveryCharacterWindowsRefusesInAFileNameToTilde()
        ' Each of \ / : * ? " < > | becomes ~, while letters, spaces, brackets and dots stay.
        Assert.Equal("a~b~c~d~e~f~g~h~i~j (k).l", Utilities.iReplace("a\b/c:d*e?f""g<h>i|j (k).l"))
    End Sub
End Class
