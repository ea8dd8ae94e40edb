Imports System.net
Imports System
Imports System.DirectoryServices
Imports System.Management
Imports system.text
Partial Public Class frmShowCfk
    Inherits Parent

End Class
