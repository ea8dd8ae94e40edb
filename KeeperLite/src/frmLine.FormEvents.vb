' Sets up the form's background worker on load, enabling progress reports and cancellation,
' attaching its work, progress and completion handlers, then starting it with GlPar; closing the
' form asks that run to cancel.
Option Explicit On

Imports System
Imports System.Data.SqlClient
Imports System.DirectoryServices

Imports System.Management
Imports System.Security.Principal
Imports Microsoft.VisualBasic

Partial Public Class frmLine
    Inherits System.Windows.Forms.Form

    Private Sub frmLine_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' CancelAsync only sets CancellationPending, so closing does not wait for DoWork to notice
        ' and stop.
        Worker1.CancelAsync()
    End Sub

    Private Sub frmLine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '
        ' Initialize the BackgroundWorker by adding event handlers. 
        '
        Worker1.WorkerReportsProgress = True
        ' This must be true before the FormClosing call to CancelAsync, which otherwise throws
        ' InvalidOperationException.
        Worker1.WorkerSupportsCancellation = True

        ' The handlers are attached before RunWorkerAsync so that DoWork is subscribed when the
        ' run starts.
        AddHandler Worker1.DoWork, AddressOf Worker1_DoWork
        AddHandler Worker1.RunWorkerCompleted, AddressOf Worker1_RunWorkerCompleted
        AddHandler Worker1.ProgressChanged, AddressOf Worker1_ProgressChanged

        ' Kick off the asynchronous operation.
        '
        Worker1.RunWorkerAsync(GlPar)

    End Sub

End Class
