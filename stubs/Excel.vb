' Stand-in for Microsoft Excel, which these machines lack: CreateObject("Excel.Application") gets
' this instead. Only the members SendToVB calls late-bound are here. Workbooks live in memory,
' with Excel's rules on sheet names, hiding and protection; SaveAs writes one in a plain text
' form: each sheet's name, whether it is hidden and protected, then every cell with its row,
' column and value. Column widths, number formats and hidden rows are not kept.
Imports System.Runtime.InteropServices

Namespace Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public Property SheetsInNewWorkbook As Integer = 1
        Public Property DisplayAlerts As Boolean = True
        Public Property Visible As Boolean
        ' The Excel this stands for: Excel 2016 and later report "16.0".
        Public ReadOnly Property Version As String = "16.0"
        Public ReadOnly Property Workbooks As New Workbooks(Me)

        ' As in Excel, whose hInstance is a 32-bit Long: it cannot be read from a 64-bit process.
        Public ReadOnly Property hInstance As Integer
            Get
                If Environment.Is64BitProcess Then Throw New OverflowException("hInstance does not fit a 32-bit Long in 64-bit Excel.")
                Return Process.GetCurrentProcess().MainModule.BaseAddress.ToInt32()
            End Get
        End Property

        ''' <summary>
        ''' A Save As dialog opened, as in Excel, in the current folder on InitialFileName with the given
        ''' title; the chosen path, or False on Cancel. FileFilter holds pairs of "description,pattern".
        ''' </summary>
        Public Function GetSaveAsFilename(Optional InitialFileName As String = "", Optional FileFilter As String = "", Optional Title As String = "") As Object
            Using dialog As New SaveFileDialog()
                dialog.InitialDirectory = Environment.CurrentDirectory
                dialog.FileName = InitialFileName
                dialog.Filter = FileFilter.Replace(",", "|")
                dialog.Title = Title
                If dialog.ShowDialog() = DialogResult.OK Then Return dialog.FileName
                Return False
            End Using
        End Function

        ' Workbooks live only in memory, so there is nothing to close.
        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly m_App As Application

        Friend Sub New(app As Application)
            m_App = app
        End Sub

        ''' <summary>
        ''' A new workbook of SheetsInNewWorkbook sheets, the first one active.
        ''' </summary>
        Public Function Add() As Workbook
            Dim book As New Workbook()
            For i As Integer = 1 To m_App.SheetsInNewWorkbook
                book.Sheets.Add(New Worksheet(book, "Sheet" & i))
            Next
            book.ActiveSheet = book.Sheets(0)
            Return book
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly Sheets As New List(Of Worksheet)
        Friend ProtectStructure As Boolean
        Public Property ActiveSheet As Worksheet

        ' Structure protection stops sheets from being renamed, hidden or unhidden.
        Public Sub Protect(Optional Password As String = "", Optional [Structure] As Boolean = True, Optional Windows As Boolean = False)
            ProtectStructure = [Structure]
        End Sub

        Public Sub SaveAs(Filename As String, Optional FileFormat As Integer = 51)
            Dim text As New Text.StringBuilder()
            For Each sheet As Worksheet In Sheets
                text.AppendLine("Sheet: " & sheet.Name & vbTab & "Hidden: " & (Not sheet.Visible) & vbTab & "Protected: " & sheet.IsProtected)
                For Each cell In sheet.Cells_.OrderBy(Function(c) c.Key.Item1).ThenBy(Function(c) c.Key.Item2)
                    text.AppendLine(cell.Key.Item1 & vbTab & cell.Key.Item2 & vbTab & CStr(cell.Value))
                Next
            Next
            IO.File.WriteAllText(Filename, text.ToString())
        End Sub

        ' The workbook lives only in memory, so there is nothing to close.
        Public Sub Close()
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly m_Book As Workbook
        Private m_Name As String
        Private m_Visible As Boolean = True
        Friend ReadOnly Cells_ As New Dictionary(Of Tuple(Of Integer, Integer), Object)
        Friend IsProtected As Boolean

        Friend Sub New(book As Workbook, name As String)
            m_Book = book
            m_Name = name
        End Sub

        Public Property Name As String
            Get
                Return m_Name
            End Get
            Set(value As String)
                If m_Book.ProtectStructure Then Throw New InvalidOperationException("The workbook's structure is protected.")
                If m_Book.Sheets.Any(Function(s) s IsNot Me AndAlso String.Equals(s.Name, value, StringComparison.OrdinalIgnoreCase)) Then
                    Throw New ArgumentException("That name is already taken. Try a different one.")
                End If
                m_Name = value
            End Set
        End Property

        ' Hiding the active sheet activates the next visible one; the last visible sheet cannot be hidden.
        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                If m_Book.ProtectStructure Then Throw New InvalidOperationException("The workbook's structure is protected.")
                If Not value AndAlso m_Visible Then
                    Dim others = m_Book.Sheets.Where(Function(s) s IsNot Me AndAlso s.Visible).ToList()
                    If others.Count = 0 Then Throw New InvalidOperationException("A workbook must contain at least one visible worksheet.")
                    If m_Book.ActiveSheet Is Me Then
                        Dim index As Integer = m_Book.Sheets.IndexOf(Me)
                        m_Book.ActiveSheet = If(others.FirstOrDefault(Function(s) m_Book.Sheets.IndexOf(s) > index), others(0))
                    End If
                End If
                m_Visible = value
            End Set
        End Property

        Public Sub [Select]()
            m_Book.ActiveSheet = Me
        End Sub

        Public Function Cells(row As Integer, column As Integer) As Range
            Return New Range(Me, row, column)
        End Function

        Public Function Range(address As String) As Range
            Return New Range(Me, 0, 0)
        End Function

        Public Sub Protect(Optional Password As String = "")
            IsProtected = True
        End Sub
    End Class

    ''' <summary>
    ''' One cell (row and column from 1), or a block of whole rows or columns (row and column 0).
    ''' </summary>
    Public Class Range
        Private ReadOnly m_Sheet As Worksheet
        Private ReadOnly m_Row As Integer
        Private ReadOnly m_Column As Integer
        Public Property NumberFormat As Object
        Public Property Hidden As Boolean

        Friend Sub New(sheet As Worksheet, row As Integer, column As Integer)
            m_Sheet = sheet
            m_Row = row
            m_Column = column
        End Sub

        Public ReadOnly Property EntireColumn As Range
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property EntireRow As Range
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return Me
            End Get
        End Property

        ' There are no column widths to fit here.
        Public Sub AutoFit()
        End Sub

        ' A protected sheet refuses new values, as in Excel.
        Public WriteOnly Property Value As Object
            Set(v As Object)
                If m_Sheet.IsProtected Then Throw New InvalidOperationException("The cell is on a protected sheet.")
                m_Sheet.Cells_(Tuple.Create(m_Row, m_Column)) = v
            End Set
        End Property
    End Class
End Namespace
