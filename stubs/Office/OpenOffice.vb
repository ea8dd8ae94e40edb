' STAND-IN (not the vendor's code) for OpenOffice Calc, reached through
' CreateObject("com.sun.star.ServiceManager") when the setting ToExcel is off: there is no COM or
' UNO bridge here, and under Mono CreateObject makes the class of the program whose ProgId fits.
' Only the members that KeeperLite calls late-bound (Module_Main.ListExport/.DeviceTrees, frmLine,
' frmReports, frmMain.UserTemplate) are here, working on the in-memory workbooks of
' Workbook.vb, which also describes the file format and where a shown document is written.
' Positions are 0-based (column, row), as the program uses them.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Namespace OfficeStub

    ''' <summary>
    ''' Imitates Calc's UNO objects over one StubWorkbook. The service manager makes a desktop, and
    ''' the desktop loads a document. Its sheets, cells, ranges, controller, frame and window each
    ''' wrap that same workbook or sheet, so a write through any of them changes it. Showing or
    ''' storing the document writes it to a text file.
    ''' </summary>
    <ProgId("com.sun.star.ServiceManager")> _
    Public Class OooServiceManager
        ''' <summary>"com.sun.star.frame.Desktop" (any case) gives the desktop.</summary>
        Public Function createInstance(ByVal ServiceName As String) As Object
            If String.Equals(ServiceName, "com.sun.star.frame.Desktop", StringComparison.OrdinalIgnoreCase) Then Return New OooDesktop
            Throw New ArgumentException("Service not available: " & ServiceName)
        End Function

        Public Function Bridge_GetStruct(ByVal StructName As String) As Object
            If StructName = "com.sun.star.beans.PropertyValue" Then Return New OooPropertyValue
            Throw New ArgumentException("Unknown struct: " & StructName)
        End Function
    End Class

    Public Class OooPropertyValue
        Public Name As String
        Public Value As Object
    End Class

    Public Class OooDesktop
        ''' <summary>
        ''' Reads the document file (Workbook.vb format). "AsTemplate" makes it a new untitled
        ''' document; without "Hidden" = True it is shown (written) at once.
        ''' </summary>
        Public Function loadComponentFromURL(ByVal URL As String, ByVal TargetFrameName As String, ByVal SearchFlags As Integer, ByVal Arguments As Object) As OooDocument
            Dim hidden As Boolean = False
            Dim asTemplate As Boolean = False
            If Arguments IsNot Nothing Then
                For Each p As Object In CType(Arguments, Array)
                    Dim pv As OooPropertyValue = TryCast(p, OooPropertyValue)
                    If pv Is Nothing Then Continue For
                    If String.Equals(pv.Name, "Hidden", StringComparison.OrdinalIgnoreCase) Then hidden = CBool(pv.Value)
                    If String.Equals(pv.Name, "AsTemplate", StringComparison.OrdinalIgnoreCase) Then asTemplate = CBool(pv.Value)
                Next
            End If
            Dim wb As StubWorkbook = StubWorkbook.Load(URL)
            If asTemplate Then wb.FullName = ""
            Dim doc As New OooDocument(wb)
            If Not hidden Then wb.Show()
            Return doc
        End Function
    End Class

    Public Class OooDocument
        Friend ReadOnly Book As StubWorkbook

        Friend Sub New(ByVal wb As StubWorkbook)
            Book = wb
        End Sub

        Public Function getSheets() As OooSheets
            Return New OooSheets(Book)
        End Function

        Public ReadOnly Property Sheets As OooSheets
            Get
                Return New OooSheets(Book)
            End Get
        End Property

        ''' <summary>"com.sun.star.sheet.Spreadsheet": a sheet not yet in the document.</summary>
        Public Function createInstance(ByVal ServiceName As String) As Object
            If ServiceName = "com.sun.star.sheet.Spreadsheet" Then Return New OooSheet(New StubSheet(""))
            Throw New ArgumentException("Service not available: " & ServiceName)
        End Function

        Public Function getCurrentController() As OooController
            Return New OooController(Book)
        End Function

        Public Sub storeAsURL(ByVal URL As String, ByVal Arguments As Object)
            ' The Arguments, such as a filter name, are ignored and the stub's text format is
            ' written, while Calc picks the file format from them.
            Book.SaveTo(URL)
            Book.FullName = StubWorkbook.LocalPath(URL)
            Book.Name = IO.Path.GetFileName(Book.FullName)
        End Sub

        ''' <summary>
        ''' Does nothing here, while Calc closes the document.
        ''' </summary>
        Public Sub close(ByVal DeliverOwnership As Boolean)
        End Sub
    End Class

    Public Class OooController
        Private ReadOnly Book As StubWorkbook

        Friend Sub New(ByVal wb As StubWorkbook)
            Book = wb
        End Sub

        Public Function getFrame() As OooFrame
            Return New OooFrame(Book)
        End Function
    End Class

    Public Class OooFrame
        Private ReadOnly Book As StubWorkbook

        Friend Sub New(ByVal wb As StubWorkbook)
            Book = wb
        End Sub

        Public Function getContainerWindow() As OooWindow
            Return New OooWindow(Book)
        End Function
    End Class

    Public Class OooWindow
        Private ReadOnly Book As StubWorkbook

        Friend Sub New(ByVal wb As StubWorkbook)
            Book = wb
        End Sub

        ''' <summary>Showing the document writes it to its shown file.</summary>
        Public Sub setVisible(ByVal Visible As Boolean)
            If Visible Then Book.Show()
        End Sub
    End Class

    Public Class OooSheets
        Private ReadOnly Book As StubWorkbook

        Friend Sub New(ByVal wb As StubWorkbook)
            Book = wb
        End Sub

        Public Function getByName(ByVal Name As String) As OooSheet
            Dim s As StubSheet = Book.FindSheet(Name)
            If s Is Nothing Then Throw New ArgumentException("No sheet " & Name)
            Return New OooSheet(s)
        End Function

        Public Sub insertByName(ByVal Name As String, ByVal Element As Object)
            If Book.FindSheet(Name) IsNot Nothing Then Throw New ArgumentException("Sheet exists: " & Name)
            Dim s As StubSheet = CType(Element, OooSheet).Sheet
            s.Name = Name
            Book.Sheets.Add(s)
        End Sub

        Public Sub removeByName(ByVal Name As String)
            Dim s As StubSheet = Book.FindSheet(Name)
            If s Is Nothing Then Throw New ArgumentException("No sheet " & Name)
            Book.Sheets.Remove(s)
        End Sub
    End Class

    Public Class OooSheet
        Friend ReadOnly Sheet As StubSheet

        Friend Sub New(ByVal s As StubSheet)
            Sheet = s
        End Sub

        ' Formatting only: accepted and kept.
        Public Property IsVisible As Boolean
            Get
                Return Sheet.Visible
            End Get
            Set(ByVal value As Boolean)
                Sheet.Visible = value
            End Set
        End Property

        Public Function getCellByPosition(ByVal Column As Integer, ByVal Row As Integer) As OooCell
            If Column < 0 OrElse Row < 0 Then Throw New ArgumentOutOfRangeException("position")
            Return New OooCell(Sheet, Column, Row)
        End Function

        Public Function getCellRangeByPosition(ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer) As OooCellRange
            Return New OooCellRange(Left, Top, Right, Bottom)
        End Function

        ''' <summary>Mode 3 (ROWS) inserts whole rows before StartRow, as many as the range has.</summary>
        Public Sub insertCells(ByVal Range As OooCellRangeAddress, ByVal Mode As Integer)
            ' Other modes throw here, while Calc also inserts cells down, cells right or whole
            ' columns.
            If Mode <> 3 Then Throw New NotSupportedException("insertCells mode " & Mode)
            Sheet.InsertRows(Range.StartRow, Range.EndRow - Range.StartRow + 1)
        End Sub

        ''' <summary>Copies the cells of Source so that its top left cell lands on Destination.</summary>
        Public Sub copyRange(ByVal Destination As OooCellAddress, ByVal Source As OooCellRangeAddress)
            ' The Sheet of both addresses is ignored, so the copy stays on this sheet, while Calc
            ' copies between the sheets the addresses name.
            Dim block = Sheet.CopyBlock(Source.StartRow, Source.StartColumn, Source.EndRow, Source.EndColumn)
            Sheet.PasteBlock(block, False, Destination.Row, Destination.Column)
        End Sub

        Public Function Columns(ByVal Index As Integer) As OooColumnRow
            ' A new object is made each call, so IsVisible and OptimalWidth change nothing, unlike
            ' Calc, which hides or fits the column or row.
            Return New OooColumnRow
        End Function

        Public Function Rows(ByVal Index As Integer) As OooColumnRow
            Return New OooColumnRow
        End Function
    End Class

    ''' <summary>A column or row: its look only, accepted and ignored.</summary>
    Public Class OooColumnRow
        Public Property IsVisible As Boolean = True
        Public Property OptimalWidth As Boolean
    End Class

    Public Class OooCell
        Private ReadOnly Sheet As StubSheet
        Private ReadOnly Col, Row As Integer

        Friend Sub New(ByVal s As StubSheet, ByVal c As Integer, ByVal r As Integer)
            Sheet = s : Col = c : Row = r
        End Sub

        Public Property [String] As String
            Get
                Return Sheet.GetText(Row, Col)
            End Get
            Set(ByVal v As String)
                Sheet.SetValue(Row, Col, If(v = "", Nothing, CObj(v)))
            End Set
        End Property

        Public Property Value As Object
            Get
                Dim v As Object = Sheet.GetValue(Row, Col)
                ' An empty cell gives 0 as in Calc, but a text cell gives its string here, while
                ' Calc gives 0 for a text cell.
                If v Is Nothing Then Return 0.0
                Return v
            End Get
            Set(ByVal v As Object)
                Sheet.SetValue(Row, Col, v)
            End Set
        End Property

        ''' <summary>The number format key; every cell has the standard format (0) here.</summary>
        Public ReadOnly Property NumberFormat As Integer
            Get
                Return 0
            End Get
        End Property

        Public Function getCellAddress() As OooCellAddress
            Return New OooCellAddress With {.Column = Col, .Row = Row}
        End Function
    End Class

    Public Class OooCellRange
        Private ReadOnly Address As OooCellRangeAddress

        Friend Sub New(ByVal l As Integer, ByVal t As Integer, ByVal r As Integer, ByVal b As Integer)
            Address = New OooCellRangeAddress With {.StartColumn = l, .StartRow = t, .EndColumn = r, .EndRow = b}
        End Sub

        Public Function getRangeAddress() As OooCellRangeAddress
            Return Address
        End Function
    End Class

    Public Class OooCellRangeAddress
        Public Sheet As Short
        Public StartColumn, StartRow, EndColumn, EndRow As Integer
    End Class

    Public Class OooCellAddress
        Public Sheet As Short
        Public Column, Row As Integer
    End Class

End Namespace
