Imports System.Security.Cryptography
Imports System.DirectoryServices
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.DirectoryServices.ActiveDirectory
Imports System.Net.Mail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCon As System.Windows.Forms.Button
    Friend WithEvents chkBatchImport As System.Windows.Forms.CheckBox
    Friend WithEvents btnSkip As System.Windows.Forms.Button
    Friend WithEvents btnTable As System.Windows.Forms.Button
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents btnResetMySettings As System.Windows.Forms.Button
    Friend WithEvents cboAccountType As System.Windows.Forms.ComboBox
    Friend WithEvents chkUnlock As System.Windows.Forms.CheckBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents btnOffboard As System.Windows.Forms.Button

    Public minPwdLength As Long = 0
    Public minPwdAge As Long = 0
    Public pwdHistoryLength As Integer = 0
    ''' <summary>
    ''' Typed Object with no initializer, so it holds Nothing until assigned and must be checked
    ''' before use.
    ''' </summary>
    Public msDS_PasswordComplexityEnabled As Object

    ''' <summary>
    ''' Runs as a field initializer, so the domain lookup happens when the form is constructed,
    ''' before InitializeComponent. Domain.GetCurrentDomain throws if the current context is not
    ''' tied to a domain, and then the form cannot be created at all.
    ''' </summary>
    Private Entry As DirectoryEntry = Domain.GetCurrentDomain.GetDirectoryEntry
    Private MyDN As String = Nothing
    Private Office As String = Nothing
    Private Department As String = Nothing
    Private UsernameIndex As Integer
    ''' <summary>
    ''' Unlike allControls, this starts as Nothing and must be created before anything is added to
    ''' it.
    ''' </summary>
    Private HighlightedFields As ArrayList
    Private allControls As New ArrayList
    Private AdminGroupCount As Integer
    ''' <summary>
    ''' This is a Visual Basic Collection, so its items are indexed from 1, not 0.
    ''' </summary>
    Private AdminGroups As New Collection
    Private BatchImport As Boolean = False
    ''' <summary>
    ''' Dispose below releases only the components container. These bitmaps and Entry are not in it,
    ''' so whoever assigns or replaces them is responsible for disposing them.
    ''' </summary>
    Public ThumbnailPhoto As Bitmap
    Public EditedThumbnailPhoto As Bitmap
    Public ZoomFactor As Double = 0
    Public Origin As New Point
    Public PhotoPath As String = Nothing
    Public ADPassword As String
    Public ADAccountExpires As Long = 0
    Public BatchTable As DataTable
    Public BatchCounter As Integer = 0
    Public DebugCounter As Integer = 0
    Private _oppassword As String
    Private _opusername As String

    ''' <summary>
    ''' The WithEvents controls stay Nothing until InitializeComponent assigns them. Assigning a
    ''' WithEvents field is what hooks up its Handles methods, so no control may be touched before
    ''' this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the components throws.
        Try
            ' When disposing is False, the call comes from finalization, and other managed objects
            ' must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
