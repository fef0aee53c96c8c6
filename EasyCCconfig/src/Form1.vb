Imports System.Collections
Imports System.Data.OleDb
Imports ChilkatDotNet2
Imports System.Threading
Imports nsoftware.IPWorksSSH
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btn_ddnew As System.Windows.Forms.Button
    Friend WithEvents txt_ddhost As System.Windows.Forms.TextBox
    Friend WithEvents lbl_ddhost As System.Windows.Forms.Label
    Friend WithEvents lst_ddconfig As System.Windows.Forms.ListBox
    Friend WithEvents cmd_ddclientget As System.Windows.Forms.Button
    Friend WithEvents txt_ssh As System.Windows.Forms.TextBox
    Friend WithEvents btn_sshccrestart As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_bcamcfg As System.Windows.Forms.Button
    Friend WithEvents btn_ucamcfg As System.Windows.Forms.Button
    Friend WithEvents btn_flinedelete As System.Windows.Forms.Button
    Friend WithEvents btn_clinedelete As System.Windows.Forms.Button
    Friend WithEvents cmb_clineemus As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_clinehops As System.Windows.Forms.Label
    Friend WithEvents txt_clinehops As System.Windows.Forms.TextBox
    Friend WithEvents btn_clineadd As System.Windows.Forms.Button
    Friend WithEvents btn_clinenew As System.Windows.Forms.Button
    Friend WithEvents chk_clinesort As System.Windows.Forms.CheckBox
    Friend WithEvents btn_flineadd As System.Windows.Forms.Button
    Friend WithEvents btn_flinenew As System.Windows.Forms.Button
    Friend WithEvents chk_flinesort As System.Windows.Forms.CheckBox
    Friend WithEvents txt_flinehost As System.Windows.Forms.TextBox
    Friend WithEvents lbl_flinehost As System.Windows.Forms.Label
    Friend WithEvents lbl_clinefilter As System.Windows.Forms.Label
    Friend WithEvents txt_clinefilter As System.Windows.Forms.TextBox
    Friend WithEvents lbl_clineemus As System.Windows.Forms.Label
    Friend WithEvents txt_flinereshares As System.Windows.Forms.TextBox
    Friend WithEvents lbl_flinereshares As System.Windows.Forms.Label
    Friend WithEvents lbl_clineport As System.Windows.Forms.Label
    Friend WithEvents txt_clineport As System.Windows.Forms.TextBox
    Friend WithEvents lbl_clinepass As System.Windows.Forms.Label
    Friend WithEvents lbl_clineuser As System.Windows.Forms.Label
    Friend WithEvents txt_clinepass As System.Windows.Forms.TextBox
    Friend WithEvents txt_clineuser As System.Windows.Forms.TextBox
    Friend WithEvents lbl_flinepass As System.Windows.Forms.Label
    Friend WithEvents lbl_flineuser As System.Windows.Forms.Label
    Friend WithEvents txt_flinepass As System.Windows.Forms.TextBox
    Friend WithEvents txt_flineuser As System.Windows.Forms.TextBox
    Friend WithEvents txt_flinehops As System.Windows.Forms.TextBox
    Friend WithEvents lbl_flinehops As System.Windows.Forms.Label
    Friend WithEvents lbl_flines As System.Windows.Forms.Label
    Friend WithEvents lst_flines As System.Windows.Forms.ListBox
    Friend WithEvents txt_clinehost As System.Windows.Forms.TextBox
    Friend WithEvents lbl_clinehost As System.Windows.Forms.Label
    Friend WithEvents lbl_clines As System.Windows.Forms.Label
    Friend WithEvents lst_clines As System.Windows.Forms.ListBox
    Friend WithEvents cmd_getlocal As System.Windows.Forms.Button
    Friend WithEvents txt_log As System.Windows.Forms.TextBox
    Friend WithEvents btn_get As System.Windows.Forms.Button
    Friend WithEvents ssh_exec As nsoftware.IPWorksSSH.Sexec
    Friend WithEvents lbl_host As System.Windows.Forms.Label
    Friend WithEvents txt_ftpport As System.Windows.Forms.TextBox
    Friend WithEvents lbl_credits As System.Windows.Forms.Label
    Friend WithEvents cmb_host As System.Windows.Forms.ComboBox
    Friend WithEvents btn_deletehost As System.Windows.Forms.Button
    Friend WithEvents lbl_ftpport As System.Windows.Forms.Label
    Friend WithEvents btn_excludesid As System.Windows.Forms.Button
    Friend WithEvents lbl_excludesid As System.Windows.Forms.Label
    Friend WithEvents txt_flineexcludesid As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox

    'global definitions


    Dim tThread1 As New System.Threading.Thread(AddressOf ListenThread)
    Public excludefilereader2 As New ArrayList
    Public excludefilereader(-1) As String
    Public exclude_sid_limit As Integer = 120
    Dim fileReader As String
    Dim count As Integer
    Dim getcfgsuccess As Integer = 0
    Dim fcnumber As New ArrayList
    Dim spacecutter As String
    Dim pastecheck As Integer = 0 'this checks if the router is using the new cline and fline format with 7 lines or 4 
    Dim hostlink As Integer = 0
    Dim friendsidentifier As Integer = 0
    Dim connectionsidentifier As Integer = 0
    Dim fuploadremembersel As Integer = 0
    Dim cuploadremembersel As Integer = 0

    'Friends Tab
    Dim linextmp As Long
    Dim linextmp2 As Long
    Dim linetmpstring As String
    Dim linetmpstring2 As String
    Dim linetmplines() As String
    Dim firstsavecheck As Integer = 0

    Public fcurrentitem As Integer
    Public fcurrentitemedit As String

    Dim fuser As New ArrayList
    Dim fpass As New ArrayList
    Dim fhops As New ArrayList
    Dim femus As New ArrayList
    Dim femm As New ArrayList
    Dim freshares As New ArrayList
    Public fexclude As New ArrayList
    Public fexcludesid As New ArrayList
    Dim fhost As New ArrayList
    Dim fenabled As New ArrayList
    Dim fenabledstring As String = ""
    Dim flinedeletecount As Integer = 0

    Dim fusersort As New ArrayList
    Dim fpasssort As New ArrayList
    Dim fhopssort As New ArrayList
    Dim femussort As New ArrayList
    Dim femmsort As New ArrayList
    Dim fresharessort As New ArrayList
    Public fexcludesort As New ArrayList
    Public fexcludesidsort As New ArrayList
    Dim fhostsort As New ArrayList
    Dim fenabledsort As New ArrayList


    Dim flinenumber As New ArrayList
    Dim flinestart_count As Integer = 0
    Dim flinestart_countx As Integer = 0
    Dim flineposition As String
    Dim flinextmp As Long
    Dim flinextmp2 As Long
    Dim flinecut As String
    Dim flinecutsegment As String
    Dim flinecount As Integer
    Dim flinecountx As Integer
    Dim flineaddcount As Integer
    Dim flineremembersel As Integer
    Dim flinestart_string As String
    Public fline_sortlink As New ArrayList
    Public flinesorted As String


    'clines tab
    Dim ccurrentitem As Integer
    Dim ccurrentitemedit As String

    Dim cuser As New ArrayList
    Dim cpass As New ArrayList
    Dim chops As New ArrayList
    Dim creshares As New ArrayList
    Dim chost As New ArrayList
    Dim cport As New ArrayList
    Dim cemus As New ArrayList
    Dim cfilter As New ArrayList
    Dim cenabled As New ArrayList

    Dim cusersort As New ArrayList
    Dim cpasssort As New ArrayList
    Dim chopssort As New ArrayList
    Dim chostsort As New ArrayList
    Dim cportsort As New ArrayList
    Dim cemussort As New ArrayList
    Dim cfiltersort As New ArrayList
    Dim cenabledsort As New ArrayList

    Dim cenabledstring As String = ""
    Dim clinedeletecount As Integer = 0
    Dim clinenumber As New ArrayList
    Dim clinestart_count As Integer = 0
    Dim clinestart_countx As Integer = 0
    Dim clineposition As String
    Dim clinextmp As Long
    Dim clinextmp2 As Long
    Dim clinecut As String
    Dim clinecutsegment As String
    Dim clinecount As Integer
    Dim clinecountx As Integer
    Dim clineaddcount As Integer
    Dim clineremembersel As Integer
    Dim clinestart_string As String
    Dim cline_sortlink As New ArrayList
    Dim clinesorted As String


    Dim ddcount As Integer = 0
    Dim ddconfigcount As Integer = 0
    Dim ddxtmp As Integer = 0
    Dim ddlinetmplines() As String
    Dim ddlinextmp As Integer
    Dim ddlinextmp2 As Integer
    Dim ddxtmp2 As Integer
    Dim ddlinetmpstring As String

    Dim ddhost As New ArrayList
    Dim ddhostsort As New ArrayList
    Dim dd_sortlink As New ArrayList
    Dim ddcurrentitem As Integer
    Dim ddlinesorted As Integer
    Dim ddremembersel As Integer
    Dim ddrememberselx As Integer
    Dim ddsorted As String
    Dim ddsortlink As New ArrayList
    Dim ddcurrentitemedit As String

    Dim ddaddcount As Integer = 0
    Dim dddeletecount As Integer = 0
    Dim ddlinestartpos As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
