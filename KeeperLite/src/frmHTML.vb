Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text.RegularExpressions

' Страница описания программы: файл InstrFile (задают showHTM и дерево помощи главного окна).
' Под Mono нет движка для WebBrowser, поэтому страница показывается как текст без разметки.
Public Class frmHTML

    Private Sub frmHTML_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not File.Exists(InstrFile) Then Exit Sub
        Dim html As String = File.ReadAllText(InstrFile)
        Dim m As Match = Regex.Match(html, "<title>([^<]*)<", RegexOptions.IgnoreCase)
        If m.Success Then Me.Text = m.Groups(1).Value
        html = Regex.Replace(html, "<(head|script|style)[^>]*>.*?</\1>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        html = Regex.Replace(html, "<(br|/p|/h\d|/li|/tr|/div)[^>]*>", vbCrLf, RegexOptions.IgnoreCase)
        html = Regex.Replace(html, "<[^>]*>", "")
        txtPage.Text = System.Net.WebUtility.HtmlDecode(html).Trim
    End Sub
End Class
