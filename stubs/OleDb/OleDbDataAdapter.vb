' Stand-in for the Jet database engine (System.Data.OleDb is not on Linux): OleDbDataAdapter
' and OleDbCommandBuilder. Fill, FillSchema and Update are those of System.Data.Common, run
' through the stand-in's OleDbCommand; the command builder writes its UPDATE, INSERT and DELETE
' with "?" parameters from the key columns of the SELECT.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter
        Inherits DbDataAdapter

        ''' <summary>Joins the command builder (SetRowUpdatingHandler).</summary>
        Friend Event RowUpdatingJet As EventHandler(Of RowUpdatingEventArgs)

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Me.SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            Me.SelectCommand = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        Public Shadows Property SelectCommand() As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Protected Overrides Sub OnRowUpdating(ByVal value As RowUpdatingEventArgs)
            RaiseEvent RowUpdatingJet(Me, value)
        End Sub
    End Class

    Public Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New()
            QuotePrefix = "["
            QuoteSuffix = "]"
        End Sub

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            Me.New()
            DataAdapter = adapter
        End Sub

        ''' <summary>
        ''' This stub leaves parameters with their defaults, whereas OleDb's OleDbCommandBuilder
        ''' copies each column's type, precision and scale into them.
        ''' </summary>
        Protected Overrides Sub ApplyParameterInfo(ByVal parameter As DbParameter, ByVal datarow As DataRow, ByVal statementType As StatementType, ByVal whereClause As Boolean)
        End Sub

        Protected Overrides Function GetParameterName(ByVal parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal
        End Function

        Protected Overrides Function GetParameterName(ByVal parameterName As String) As String
            Return parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(ByVal parameterOrdinal As Integer) As String
            Return "?"
        End Function

        Protected Overrides Sub SetRowUpdatingHandler(ByVal adapter As DbDataAdapter)
            Dim a As OleDbDataAdapter = CType(adapter, OleDbDataAdapter)
            If a Is m_Joined Then
                RemoveHandler a.RowUpdatingJet, AddressOf OnRowUpdatingJet
                m_Joined = Nothing
            Else
                AddHandler a.RowUpdatingJet, AddressOf OnRowUpdatingJet
                m_Joined = a
            End If
        End Sub

        Private m_Joined As OleDbDataAdapter

        Private Sub OnRowUpdatingJet(ByVal sender As Object, ByVal e As RowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub
    End Class

    ''' <summary>An error of the database, with the OLE DB error code that the code reads.</summary>
    Public Class OleDbException
        Inherits Runtime.InteropServices.ExternalException

        ''' <summary>
        ''' Only the message and HResult are kept here; OleDb's OleDbException also exposes an
        ''' Errors collection.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal errorCode As Integer, ByVal inner As Exception)
            MyBase.New(message, inner)
            HResult = errorCode
        End Sub
    End Class

End Namespace
