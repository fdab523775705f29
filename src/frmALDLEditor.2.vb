Imports System
Imports System.IO.Ports
Imports Microsoft.VisualBasic

Partial Public Class frmALDLEditor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
