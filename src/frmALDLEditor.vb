Imports System
Imports System.IO.Ports
Imports Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmALDLEditor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields; renaming one unhooks its handlers, and
    ''' assigning a new control moves the handlers onto that control.
    ''' </summary>
    Friend WithEvents btnWriteALDL As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnGetALDL As System.Windows.Forms.Button
    Friend WithEvents lblECMVersion As System.Windows.Forms.Label
    Friend WithEvents lblECMDevice As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' The byte boxes run from cbbByte0 to cbbByte23, 24 in all, but are declared out of numeric
    ''' order; any code that maps a box to a byte position must go by the number in the name, not by
    ''' declaration order.
    ''' </summary>
    Friend WithEvents cbbByte8 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbByte7 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbByte6 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbByte5 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbByte4 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbByte3 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbByte2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbByte1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cbbByte0 As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cbbByte11 As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cbbByte10 As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cbbByte9 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbbNumOfBytes As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cbbByte23 As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cbbByte22 As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cbbByte21 As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cbbByte20 As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cbbByte19 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbByte18 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbByte17 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbByte16 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbByte15 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbByte14 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbByte13 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbByte12 As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' The schedule boxes run from cbbSchedule0 to cbbSchedule15, 16 slots.
    ''' </summary>
    Friend WithEvents cbbSchedule15 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule14 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule13 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule12 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule11 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule10 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule9 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule8 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule7 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule6 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule5 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule4 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule3 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbbSchedule0 As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents MessageEditor As System.Windows.Forms.TabPage
    Friend WithEvents MessageScheduler As System.Windows.Forms.TabPage
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label

    ''' <summary>
    ''' VB array bounds give the upper index, not the length, so this holds 131073 bytes (indices 0
    ''' to 131072). It is public and allocated with each form instance, so code outside the form can
    ''' read or fill it directly.
    ''' </summary>
    Public ALDLBuffer(131072) As Byte

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent creates them, so no
    ''' control may be touched before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Form releases its window handle and controls even if
        ' disposing the container throws.
        Try
            ' When disposing is False the call comes from the finalizer, where other managed
            ' objects must not be touched, so the container is disposed only on an explicit
            ' Dispose. components stays Nothing when no designer component needed a container,
            ' hence the check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
