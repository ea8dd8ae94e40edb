' STAND-IN (not the vendor's code): the in-memory workbook that the Excel and OpenOffice stand-ins
' (ExcelApplication.vb, OpenOffice.vb) share. There is no COM on this machine, so the reports fill
' these sheets of cells instead, and a workbook is read from and written to a plain text file:
'
'   [Sheet name]          one header line per sheet, in sheet order
'   cell<TAB>cell<TAB>... one line per sheet row from row 1 (Excel row 1 = Calc row 0); empty
'                         lines are empty rows; trailing empty cells and rows are left out
'
' Inside a cell, a backslash, tab, line feed and carriage return are written as \\, \t, \n and
' \r, and a row whose first cell begins with "[" is written with "\[" so it is not read as a
' header. Lines before the first header (or a file with no header at all, such as a plain
' tab-separated text) form one sheet named "Sheet1". Values are written as text: dates as
' yyyy-MM-dd (with HH:mm:ss when they hold a time), numbers with a dot, True/False as TRUE/FALSE,
' an empty value or DBNull as an empty cell. Read back, every cell is text.
'
' A workbook that the program shows (Excel's Visible = True, Calc's setVisible(True), or a Calc
' document loaded without "Hidden") is written to
'   %KEEPER_REPORTS%\<template name>_<yyyyMMdd_HHmmss>_<n>.txt
' where KEEPER_REPORTS is the environment variable, or, when it is not set, the folder
' "KeeperLite reports" in the system temp folder (/tmp on Linux). The path is written to the
' console as "Office stand-in: shown <path>". SaveAs/Save/storeAsURL write to the path given.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace OfficeStub

    ''' <summary>One sheet: rows of cells, 0-based inside (the Excel side adds 1).</summary>
    Public Class StubSheet
        Public Name As String
        Public Visible As Boolean = True
        Public Rows As New List(Of List(Of Object))
        ' Excel's selected cell (0-based), where Paste writes.
        Public SelRow As Integer = 0
        Public SelCol As Integer = 0

        Public Sub New(ByVal sheetName As String)
            Name = sheetName
        End Sub

        Public Function GetValue(ByVal r As Integer, ByVal c As Integer) As Object
            If r < 0 OrElse c < 0 Then Throw New ArgumentOutOfRangeException("cell")
            If r >= Rows.Count Then Return Nothing
            If c >= Rows(r).Count Then Return Nothing
            Return Rows(r)(c)
        End Function

        Public Sub SetValue(ByVal r As Integer, ByVal c As Integer, ByVal v As Object)
            If r < 0 OrElse c < 0 Then Throw New ArgumentOutOfRangeException("cell")
            If v Is DBNull.Value Then v = Nothing
            While Rows.Count <= r
                Rows.Add(New List(Of Object))
            End While
            Dim row As List(Of Object) = Rows(r)
            While row.Count <= c
                row.Add(Nothing)
            End While
            row(c) = v
        End Sub

        ''' <summary>Inserts count empty rows before row r; the rows from r down move down.</summary>
        Public Sub InsertRows(ByVal r As Integer, ByVal count As Integer)
            If r > Rows.Count Then Exit Sub ' nothing below to move
            For i As Integer = 1 To count
                Rows.Insert(r, New List(Of Object))
            Next
        End Sub

        ''' <summary>A copy of the cells r1..r2 x c1..c2; c2 = -1 takes whole rows.</summary>
        Public Function CopyBlock(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) As List(Of List(Of Object))
            Dim block As New List(Of List(Of Object))
            For r As Integer = r1 To r2
                Dim line As New List(Of Object)
                Dim last As Integer = c2
                If c2 < 0 Then last = If(r < Rows.Count, Rows(r).Count - 1, -1)
                For c As Integer = c1 To last
                    line.Add(GetValue(r, c))
                Next
                block.Add(line)
            Next
            Return block
        End Function

        ''' <summary>Writes a copied block with its top left cell at (r, c). Whole rows replace the rows.</summary>
        Public Sub PasteBlock(ByVal block As List(Of List(Of Object)), ByVal wholeRows As Boolean, ByVal r As Integer, ByVal c As Integer)
            For i As Integer = 0 To block.Count - 1
                If wholeRows AndAlso r + i < Rows.Count Then Rows(r + i).Clear()
                For j As Integer = 0 To block(i).Count - 1
                    If wholeRows OrElse block(i)(j) IsNot Nothing OrElse GetValue(r + i, c + j) IsNot Nothing Then
                        SetValue(r + i, c + j, block(i)(j))
                    End If
                Next
            Next
        End Sub

        Public Function GetText(ByVal r As Integer, ByVal c As Integer) As String
            Return StubWorkbook.ToText(GetValue(r, c))
        End Function
    End Class

    ''' <summary>A workbook (Excel) or spreadsheet document (Calc): named sheets in order.</summary>
    Public Class StubWorkbook
        Public Sheets As New List(Of StubSheet)
        Public Active As StubSheet
        ''' <summary>The file it was read from or last saved to.</summary>
        Public FullName As String = ""
        Public Name As String = ""
        ''' <summary>Where a shown copy goes; set the first time it is shown.</summary>
        Public ShownPath As String = Nothing

        Private Shared ShownCount As Integer = 0
        Private Shared ReadOnly Lock As New Object

        ''' <summary>A path the program gives (with "\" and maybe a file:/// URL) as a path of this system.</summary>
        Public Shared Function LocalPath(ByVal p As String) As String
            If p Is Nothing Then Return ""
            If p.StartsWith("file:///", StringComparison.OrdinalIgnoreCase) Then
                p = Uri.UnescapeDataString(p.Substring(8))
                If Path.DirectorySeparatorChar = "/"c AndAlso Not p.StartsWith("/") Then p = "/" & p
            End If
            If Path.DirectorySeparatorChar = "/"c Then
                p = p.Replace("\"c, "/"c)
                While p.Contains("//")
                    p = p.Replace("//", "/")
                End While
            End If
            Return p
        End Function

        Public Shared Function ToText(ByVal v As Object) As String
            If v Is Nothing OrElse v Is DBNull.Value Then Return ""
            If TypeOf v Is String Then Return CStr(v)
            If TypeOf v Is Date Then
                Dim d As Date = CDate(v)
                If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
                Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            End If
            If TypeOf v Is Boolean Then Return If(CBool(v), "TRUE", "FALSE")
            If TypeOf v Is IFormattable Then Return CType(v, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
            Return v.ToString()
        End Function

        Public Function FindSheet(ByVal sheetName As String) As StubSheet
            For Each s As StubSheet In Sheets
                If String.Equals(s.Name, sheetName, StringComparison.OrdinalIgnoreCase) Then Return s
            Next
            Return Nothing
        End Function

        Public Function GetSheet(ByVal index As Object) As StubSheet
            Dim s As StubSheet = Nothing
            If TypeOf index Is String Then
                s = FindSheet(CStr(index))
            Else
                Dim i As Integer = CInt(index)
                If i >= 1 AndAlso i <= Sheets.Count Then s = Sheets(i - 1)
            End If
            If s Is Nothing Then Throw New ArgumentException("No sheet " & CStr(index) & " in " & Name)
            Return s
        End Function

        Public Function NewSheetName() As String
            Dim n As Integer = Sheets.Count + 1
            While FindSheet("Sheet" & n) IsNot Nothing
                n += 1
            End While
            Return "Sheet" & n
        End Function

        Public Shared Function Load(ByVal file As String) As StubWorkbook
            Dim p As String = LocalPath(file)
            If Not IO.File.Exists(p) Then Throw New FileNotFoundException("Workbook not found: " & p, p)
            Dim wb As New StubWorkbook
            wb.FullName = p
            wb.Name = Path.GetFileName(p)
            Dim sheet As StubSheet = Nothing
            For Each line As String In IO.File.ReadAllLines(p, Encoding.UTF8)
                If line.StartsWith("[") AndAlso line.EndsWith("]") AndAlso line.Length >= 2 Then
                    sheet = New StubSheet(line.Substring(1, line.Length - 2))
                    wb.Sheets.Add(sheet)
                    Continue For
                End If
                If sheet Is Nothing Then
                    sheet = New StubSheet("Sheet1")
                    wb.Sheets.Add(sheet)
                End If
                Dim row As New List(Of Object)
                If line <> "" Then
                    For Each cell As String In line.Split(ControlChars.Tab)
                        Dim t As String = Unescape(cell)
                        row.Add(If(t = "", Nothing, CObj(t)))
                    Next
                End If
                sheet.Rows.Add(row)
            Next
            If wb.Sheets.Count = 0 Then wb.Sheets.Add(New StubSheet("Sheet1"))
            wb.Active = wb.Sheets(0)
            Return wb
        End Function

        Public Sub SaveTo(ByVal file As String)
            Dim p As String = LocalPath(file)
            Dim dir As String = Path.GetDirectoryName(p)
            If dir <> "" AndAlso Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
            Dim sb As New StringBuilder
            For Each s As StubSheet In Sheets
                sb.Append("[").Append(s.Name).Append("]").Append(ControlChars.Lf)
                Dim lastRow As Integer = s.Rows.Count - 1
                While lastRow >= 0 AndAlso RowText(s.Rows(lastRow)) = ""
                    lastRow -= 1
                End While
                For r As Integer = 0 To lastRow
                    sb.Append(RowText(s.Rows(r))).Append(ControlChars.Lf)
                Next
            Next
            IO.File.WriteAllText(p, sb.ToString(), New UTF8Encoding(False))
        End Sub

        ''' <summary>Writes the shown workbook where a person can read it (see the top of this file).</summary>
        Public Sub Show()
            If ShownPath Is Nothing Then
                Dim dir As String = Environment.GetEnvironmentVariable("KEEPER_REPORTS")
                If String.IsNullOrEmpty(dir) Then dir = Path.Combine(Path.GetTempPath(), "KeeperLite reports")
                Dim n As Integer
                SyncLock Lock
                    ShownCount += 1
                    n = ShownCount
                End SyncLock
                Dim baseName As String = Path.GetFileNameWithoutExtension(If(Name = "", "Book", Name))
                ShownPath = Path.Combine(dir, baseName & "_" & Date.Now.ToString("yyyyMMdd_HHmmss", CultureInfo.InvariantCulture) & "_" & n & ".txt")
            End If
            SaveTo(ShownPath)
            Console.WriteLine("Office stand-in: shown " & ShownPath)
        End Sub

        Private Shared Function RowText(ByVal row As List(Of Object)) As String
            Dim last As Integer = row.Count - 1
            While last >= 0 AndAlso ToText(row(last)) = ""
                last -= 1
            End While
            Dim parts As New List(Of String)
            For c As Integer = 0 To last
                parts.Add(Escape(ToText(row(c))))
            Next
            Dim t As String = String.Join(ControlChars.Tab, parts.ToArray())
            If t.StartsWith("[") Then t = "\" & t
            Return t
        End Function

        Private Shared Function Escape(ByVal t As String) As String
            Return t.Replace("\", "\\").Replace(ControlChars.Tab, "\t").Replace(ControlChars.Lf, "\n").Replace(ControlChars.Cr, "\r")
        End Function

        Private Shared Function Unescape(ByVal t As String) As String
            If t.IndexOf("\"c) < 0 Then Return t
            Dim sb As New StringBuilder
            Dim i As Integer = 0
            While i < t.Length
                Dim ch As Char = t(i)
                If ch = "\"c AndAlso i + 1 < t.Length Then
                    i += 1
                    Select Case t(i)
                        Case "t"c : sb.Append(ControlChars.Tab)
                        Case "n"c : sb.Append(ControlChars.Lf)
                        Case "r"c : sb.Append(ControlChars.Cr)
                        Case Else : sb.Append(t(i))
                    End Select
                Else
                    sb.Append(ch)
                End If
                i += 1
            End While
            Return sb.ToString()
        End Function
    End Class

End Namespace
