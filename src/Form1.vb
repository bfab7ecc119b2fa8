' Declares part of a Windows Forms window, holding mode constants and the current mode, boolean
' state flags, a preallocated SongData buffer with a counter, the designer's control fields, and
' disposal of the component container.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Const EDIT As Integer = 0
    Const NEWSONG As Integer = 1
    Const ADDNEW As Integer = 2

    Dim isEdit As Boolean = False
    Dim isFilling As Boolean = False
    Dim isINIEdit As Boolean = False
    Dim isINIFilling As Boolean = False
    Dim formLoadOK As Boolean = False

    ''' <summary>
    ''' Holds one of the three mode constants above and starts as ADDNEW, which is 2.
    ''' </summary>
    Dim nowMode As Integer = ADDNEW
    ''' <summary>
    ''' VB array bounds are the last index, so this holds 2001 slots (0 through 2000), each starting
    ''' as the default SongData. A larger drop grows it.
    ''' </summary>
    Dim addSong(2000) As SongData
    Dim newCount As Integer = 0
    Dim nowInAddMode As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is only disposed when disposing is True and it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnAddNew As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label44 As Label
    Friend WithEvents txtPort As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents chkWebService As CheckBox
    Friend WithEvents Label46 As Label
    Friend WithEvents cmbDigits As ComboBox
    Friend WithEvents Label47 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents Label49 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents cmbSongDisplayTime As ComboBox
End Class
