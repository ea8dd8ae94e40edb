' STAND-IN (not the vendor's code) for Excel, reached through CreateObject("Excel.Application"):
' there is no COM here, and under Mono CreateObject makes the class of the program whose ProgId
' fits. Only the members that KeeperLite calls late-bound on the objects it gets from Excel
' (the Excel exports of Module_Main, frmLine, frmReports, frmMain.UserTemplate,
' frmImport.FileReading, frmImportMag.FileReading) are here, working on the in-memory workbooks of Workbook.vb,
' which also describes the file format and where a shown workbook is written.
' Rows and columns are 1-based here, as the program uses them.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Namespace OfficeStub

    <ProgId("Excel.Application")> _
    Public Class ExcelApplication
        Friend Books As New List(Of StubWorkbook)
        Friend ActiveBook As StubWorkbook
        ' What Copy put on the clipboard and whether it is whole rows.
        Friend Clip As List(Of List(Of Object))
        Friend ClipRows As Boolean
        Private mVisible As Boolean = False
        Private ReadOnly mAddIns As New Dictionary(Of String, ExcelAddIn)(StringComparer.OrdinalIgnoreCase)

        Public Property DisplayAlerts As Boolean = True

        ''' <summary>Showing Excel writes every open workbook to its shown file.</summary>
        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                If value Then
                    For Each wb As StubWorkbook In Books
                        wb.Show()
                    Next
                End If
            End Set
        End Property

        Public ReadOnly Property Workbooks As ExcelWorkbooks
            Get
                Return New ExcelWorkbooks(Me)
            End Get
        End Property

        Public ReadOnly Property ActiveWorkbook As ExcelWorkbook
            Get
                If ActiveBook Is Nothing Then Return Nothing
                Return New ExcelWorkbook(Me, ActiveBook)
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As ExcelWorksheet
            Get
                If ActiveBook Is Nothing Then Throw New InvalidOperationException("No workbook is open.")
                Return New ExcelWorksheet(Me, ActiveBook, ActiveBook.Active)
            End Get
        End Property

        ''' <summary>Sheets of the active workbook; with an index (name or 1-based number) one sheet.</summary>
        Public Function Sheets(Optional ByVal Index As Object = Nothing) As Object
            If ActiveBook Is Nothing Then Throw New InvalidOperationException("No workbook is open.")
            Dim all As New ExcelSheets(Me, ActiveBook)
            If Index Is Nothing Then Return all
            Return all.Item(Index)
        End Function

        Public Function AddIns(ByVal Index As Object) As ExcelAddIn
            Dim key As String = CStr(Index)
            If Not mAddIns.ContainsKey(key) Then mAddIns(key) = New ExcelAddIn
            Return mAddIns(key)
        End Function

        ''' <summary>Closes the workbooks without saving.</summary>
        Public Sub Quit()
            Books.Clear()
            ActiveBook = Nothing
        End Sub
    End Class

    Public Class ExcelAddIn
        Public Property Installed As Boolean
    End Class

    Public Class ExcelWorkbooks
        Private ReadOnly App As ExcelApplication

        Friend Sub New(ByVal a As ExcelApplication)
            App = a
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return App.Books.Count
            End Get
        End Property

        ''' <summary>Reads the workbook file (Workbook.vb format); a missing file throws.</summary>
        Public Function Open(ByVal Filename As String, Optional ByVal UpdateLinks As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing, Optional ByVal Editable As Object = Nothing) As ExcelWorkbook
            Dim wb As StubWorkbook = StubWorkbook.Load(Filename)
            App.Books.Add(wb)
            App.ActiveBook = wb
            If App.Visible Then wb.Show()
            Return New ExcelWorkbook(App, wb)
        End Function
    End Class

    Public Class ExcelWorkbook
        Private ReadOnly App As ExcelApplication
        Friend ReadOnly Book As StubWorkbook

        Friend Sub New(ByVal a As ExcelApplication, ByVal wb As StubWorkbook)
            App = a
            Book = wb
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Book.Name
            End Get
        End Property

        Public ReadOnly Property Sheets As ExcelSheets
            Get
                Return New ExcelSheets(App, Book)
            End Get
        End Property

        Public Sub SaveAs(ByVal Filename As String)
            Book.SaveTo(Filename)
            Book.FullName = StubWorkbook.LocalPath(Filename)
            Book.Name = IO.Path.GetFileName(Book.FullName)
        End Sub

        Public Sub Save()
            Book.SaveTo(Book.FullName)
        End Sub
    End Class

    Public Class ExcelSheets
        Private ReadOnly App As ExcelApplication
        Private ReadOnly Book As StubWorkbook

        Friend Sub New(ByVal a As ExcelApplication, ByVal wb As StubWorkbook)
            App = a
            Book = wb
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As ExcelWorksheet
            Get
                Return New ExcelWorksheet(App, Book, Book.GetSheet(Index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Book.Sheets.Count
            End Get
        End Property

        ''' <summary>A new empty sheet before the active one, which it then becomes.</summary>
        Public Function Add() As ExcelWorksheet
            Dim s As New StubSheet(Book.NewSheetName())
            Dim at As Integer = If(Book.Active Is Nothing, 0, Book.Sheets.IndexOf(Book.Active))
            If at < 0 Then at = 0
            Book.Sheets.Insert(at, s)
            Book.Active = s
            Return New ExcelWorksheet(App, Book, s)
        End Function
    End Class

    Public Class ExcelWorksheet
        Private ReadOnly App As ExcelApplication
        Private ReadOnly Book As StubWorkbook
        Friend ReadOnly Sheet As StubSheet

        Friend Sub New(ByVal a As ExcelApplication, ByVal wb As StubWorkbook, ByVal s As StubSheet)
            App = a
            Book = wb
            Sheet = s
        End Sub

        Public Property Name As String
            Get
                Return Sheet.Name
            End Get
            Set(ByVal value As String)
                Sheet.Name = value
            End Set
        End Property

        Public Property Visible As Object
            Get
                Return Sheet.Visible
            End Get
            Set(ByVal value As Object)
                Sheet.Visible = CBool(value)
            End Set
        End Property

        Public Sub [Select](Optional ByVal Replace As Object = Nothing)
            Book.Active = Sheet
            App.ActiveBook = Book
        End Sub

        Public Sub Delete()
            Dim i As Integer = Book.Sheets.IndexOf(Sheet)
            Book.Sheets.Remove(Sheet)
            If Book.Active Is Sheet Then
                Book.Active = If(Book.Sheets.Count = 0, Nothing, Book.Sheets(Math.Min(i, Book.Sheets.Count - 1)))
            End If
        End Sub

        ''' <summary>Cells(row, column) is one cell; Cells with no arguments is the whole sheet.</summary>
        Public Function Cells(Optional ByVal RowIndex As Object = Nothing, Optional ByVal ColumnIndex As Object = Nothing) As ExcelRange
            If RowIndex Is Nothing Then Return New ExcelRange(App, Book, Sheet, 1, 1, Integer.MaxValue, -1)
            Dim r As Integer = CInt(RowIndex)
            Dim c As Integer = CInt(ColumnIndex)
            Return New ExcelRange(App, Book, Sheet, r, c, r, c)
        End Function

        ''' <summary>Rows(n) or Rows("a:b"): whole rows.</summary>
        Public Function Rows(Optional ByVal RowIndex As Object = Nothing) As ExcelRange
            If RowIndex Is Nothing Then Return New ExcelRange(App, Book, Sheet, 1, 1, Integer.MaxValue, -1)
            Dim r1, r2 As Integer
            If TypeOf RowIndex Is String AndAlso CStr(RowIndex).Contains(":") Then
                Dim parts() As String = CStr(RowIndex).Split(":"c)
                r1 = CInt(parts(0).Trim)
                r2 = CInt(parts(1).Trim)
            Else
                r1 = CInt(RowIndex)
                r2 = r1
            End If
            Return New ExcelRange(App, Book, Sheet, r1, 1, r2, -1)
        End Function

        ''' <summary>Writes what Copy took, with its top left cell at the selected cell.</summary>
        Public Sub Paste(Optional ByVal Destination As Object = Nothing)
            If App.Clip Is Nothing Then Exit Sub
            Sheet.PasteBlock(App.Clip, App.ClipRows, Sheet.SelRow, Sheet.SelCol)
        End Sub
    End Class

    ''' <summary>Rows r1..r2 and columns c1..c2 (1-based); c2 = -1 means whole rows.</summary>
    Public Class ExcelRange
        Private ReadOnly App As ExcelApplication
        Private ReadOnly Book As StubWorkbook
        Private ReadOnly Sheet As StubSheet
        Private ReadOnly R1, C1, R2, C2 As Integer

        Friend Sub New(ByVal a As ExcelApplication, ByVal wb As StubWorkbook, ByVal s As StubSheet, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
            App = a : Book = wb : Sheet = s
            R1 = row1 : C1 = col1 : R2 = row2 : C2 = col2
        End Sub

        ''' <summary>The value of the top left cell; an empty cell gives Nothing.</summary>
        Public Property Value As Object
            Get
                Return Sheet.GetValue(R1 - 1, C1 - 1)
            End Get
            Set(ByVal v As Object)
                Sheet.SetValue(R1 - 1, C1 - 1, v)
            End Set
        End Property

        Public ReadOnly Property EntireRow As ExcelRange
            Get
                Return New ExcelRange(App, Book, Sheet, R1, 1, R2, -1)
            End Get
        End Property

        Public Function Columns(Optional ByVal Index As Object = Nothing) As ExcelRange
            Return Me
        End Function

        ' Formatting only: accepted and ignored.
        Public Property Hidden As Object

        Public Sub AutoFit()
        End Sub

        ''' <summary>Inserts as many empty rows as the range has, before its first row.</summary>
        Public Sub Insert(Optional ByVal Shift As Object = Nothing, Optional ByVal CopyOrigin As Object = Nothing)
            Sheet.InsertRows(R1 - 1, R2 - R1 + 1)
        End Sub

        Public Sub Copy(Optional ByVal Destination As Object = Nothing)
            App.Clip = Sheet.CopyBlock(R1 - 1, C1 - 1, R2 - 1, If(C2 < 0, -1, C2 - 1))
            App.ClipRows = C2 < 0
        End Sub

        Public Sub [Select]()
            Book.Active = Sheet
            App.ActiveBook = Book
            Sheet.SelRow = R1 - 1
            Sheet.SelCol = C1 - 1
        End Sub
    End Class

End Namespace
