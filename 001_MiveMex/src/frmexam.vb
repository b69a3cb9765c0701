' Holds the designer-managed half of the frmexam form: the WithEvents control fields that the
' form's other partial code reacts to, the state fields that code keeps between events, and the
' Dispose override that tears the components down. Controls declared WithEvents can be bound to
' handlers through Handles clauses anywhere in the class. Friend scope exposes the controls to the
' rest of the assembly. Public fields such as mintCurQuesInd and mblnFromShAns are reachable from
' outside it too.
Imports System.Threading
Imports System.Drawing.Printing
Imports System.Deployment.Application
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because the fields are WithEvents, assigning a new control to one of them moves every
    ''' Handles-bound handler onto the new instance and detaches it from the old one.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuhelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents mnudiscl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnureg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexamsimulator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuincfont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lstsize As System.Windows.Forms.ListBox
    Friend WithEvents mnusetdeffont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LearnModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExamModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblfeedback As System.Windows.Forms.Label
    Friend WithEvents mnuprintpage As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' PrintForm comes from the Visual Basic PowerPacks library rather than Windows Forms, so the
    ''' project must reference that assembly for this field to compile.
    ''' </summary>
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents lblexamtitle As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents panelques As System.Windows.Forms.Panel
    Friend WithEvents pictestletques As System.Windows.Forms.PictureBox
    Friend WithEvents panelansoption As System.Windows.Forms.Panel
    Friend WithEvents lblselquesnum As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblqidslno As System.Windows.Forms.Label
    Friend WithEvents lblquestionid As System.Windows.Forms.Label
    Friend WithEvents chkbookmarkques As System.Windows.Forms.CheckBox
    Friend WithEvents lblqussrno As System.Windows.Forms.Label
    Friend WithEvents lblqid As System.Windows.Forms.Label
    Friend WithEvents butflashcard As System.Windows.Forms.Button
    Friend WithEvents butpausetime As System.Windows.Forms.Button
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents butreset As System.Windows.Forms.Button
    Friend WithEvents panelnavigation As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butsimulator As System.Windows.Forms.Button
    Friend WithEvents butexit As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butreview As System.Windows.Forms.Button
    Friend WithEvents butnotes As System.Windows.Forms.Button
    Friend WithEvents butprev As System.Windows.Forms.Button
    Friend WithEvents butshowans As System.Windows.Forms.Button
    ''' <summary>
    ''' The type comes from the gCursorLib library rather than Windows Forms, so that library must
    ''' be referenced for the form to build.
    ''' </summary>
    Friend WithEvents GCursorLabel As gCursorLib.gCursor
    Friend WithEvents panelfontsize As System.Windows.Forms.Panel
    Friend WithEvents butfont14 As System.Windows.Forms.Button
    Friend WithEvents butfont12 As System.Windows.Forms.Button
    Friend WithEvents butfont10 As System.Windows.Forms.Button
    Friend WithEvents panelincorstatus As System.Windows.Forms.Panel
    Friend WithEvents txtredincor As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblincor As System.Windows.Forms.Label
    Friend WithEvents txtgreencor As System.Windows.Forms.TextBox
    Friend WithEvents lblansstatus As System.Windows.Forms.Label
    Friend WithEvents mnuabout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnutogglescreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnufullscreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picfullscreen As System.Windows.Forms.PictureBox
    Friend WithEvents pictogglecolor As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Declared Short, so it holds at most 32767. Being Public, other classes can read or overwrite
    ''' it directly.
    ''' </summary>
    Public mintCurQuesInd As Short
    Private intprevquesind As Short
    Private strQuestType As String
    Private intansopt As Integer
    Private mblnExhClk As Boolean
    Private mblnRevClk As Boolean
    Private mblnsimclk As Boolean
    Private mblnFlashClk As Boolean
    Private mblnnotesclk As Boolean
    ''' <summary>
    ''' Like every numeric field here, these three Short values start at zero until code assigns
    ''' them.
    ''' </summary>
    Private mintExamHrs As Short
    Private mintExamMins As Short
    Private mintExamSec As Short
    Private intfontsize As Integer
    Private intrestorefontsize As Integer
    Private blnprevdisabled As Boolean
    Private nooftestqus As Integer
    Private scsubqid As Integer
    Private subqtype As String
    Private scsubqname As String
    ''' <summary>
    ''' Public, unlike its neighbours, so code outside this class can set or test it.
    ''' </summary>
    Public mblnFromShAns As Boolean
    Private simqname As String
    Private simsubqid As Integer
    Private simsubqtyp As String
    Private simsubqname As String
    Private noofsimqus As Integer
    Private expconf As String
    Private inttotrevqus As Integer
    Private mintrevquessno As Integer

    'Restore Constants
    Const SC_RESTORE = 0
    ''' <summary>
    ''' The value matches the Win32 WM_SIZE message number. The two constants after it match the
    ''' wParam values that message carries for minimized and maximized. With no As clause, each
    ''' constant takes the Integer type of its literal.
    ''' </summary>
    Const WM_SIZE = &H5
    Const SIZE_MINIMIZED = 1
    Const SIZE_MAXIMIZED = 2

    'Declare variables for seting properties
    Dim Source As Control
    ''' <summary>
    ''' At class level Dim declares Private fields, so these behave exactly like the Private lines
    ''' above.
    ''' </summary>
    Dim mxquswt As Integer
    Dim mxqusht As Integer
    Dim mxanswt As Integer
    Dim mxansht As Integer

    'Drag and Drop Question Declarations 
    Dim dragarrayname() As String
    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until code assigns or ReDims them. Indexing or
    ''' reading Length before that throws a NullReferenceException.
    ''' </summary>
    Dim dragarray() As String
    Private strexhibitpath As String
    Private strhtmlpath As String

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees the base Form disposal still runs even if disposing the component
        ' container throws.
        Try
            ' The check skips the container when Dispose is called from the finalizer, when
            ' disposing is False and managed objects must not be touched. It also skips it when
            ' the designer never created one and components is still Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call must come last so the form's own handle and child controls are
            ' released after the components they may depend on.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
