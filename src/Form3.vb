' Declares the parts of a Windows Forms window: a menu strip with many items, labels, text boxes,
' buttons, a numeric field, radio buttons, group boxes, picture boxes and a progress bar. It also
' declares non-visual components: a serial port, a background worker, four Windows Forms timers,
' save and open dialogs, a print dialog and a print document. Every control and component field is
' declared WithEvents, so methods can attach to its events with Handles clauses. Private fields
' hold a reset flag, a stream reader and a font, and a Declare statement binds an entry point in
' shell32.dll.
#Region " Option Statements "

Option Strict On
Option Explicit On

#End Region

#Region " Imports "

Imports System.ComponentModel
Imports System.IO.Ports
Imports System

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these fields reachable from any code in the same assembly. WithEvents lets a
    ''' method subscribe through a Handles clause, so renaming a field means renaming it in every
    ''' Handles clause that names it.
    ''' </summary>
    Friend WithEvents ToolStripStatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Letters such as Ö and ä are legal in Visual Basic identifiers, so these names must be kept
    ''' exactly as written wherever they are referenced.
    ''' </summary>
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GerätetypToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OhneFeuchtemessungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SR06LCD2TToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SR06LCD4TTyp1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SR06LCD4TTyp2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MitFeuchtemessungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SR06LCDRH2TToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SR06LCDRH2TToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SR06LCDRH4TTyp1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SR06LCDRH4TTyp2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OEMGeräteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SR06LCD4TTypZenlelinToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SR06LCDRH4TTypZenlelinToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' Value is a Decimal, so with Option Strict On, assigning it to an Integer or Double needs an
    ''' explicit conversion such as CInt or CDbl.
    ''' </summary>
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' RadioButtons that share a parent container clear each other when one is checked, so only one
    ''' button of a group can be on at a time.
    ''' </summary>
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' DoWork runs on a thread-pool thread and must not touch controls. When the worker is started
    ''' from the UI thread, ProgressChanged and RunWorkerCompleted are raised back on that thread.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' DataReceived is raised on a secondary thread, so a handler that updates controls has to go
    ''' through Invoke or BeginInvoke.
    ''' </summary>
    Friend WithEvents CommunicationPort As System.IO.Ports.SerialPort
    ''' <summary>
    ''' Windows Forms timers tick on the UI thread through the message loop. Tick handlers may
    ''' therefore touch controls, but the window stalls while a handler runs.
    ''' </summary>
    Friend WithEvents Scheduler As System.Windows.Forms.Timer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TimerNoCOM As System.Windows.Forms.Timer
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents SetpointText As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' PrintPage is raised once per page, and printing continues only while the handler sets
    ''' HasMorePages to True.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ParameterDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents EEP_Label As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The designer derives each name from the item text and leaves out the +, so the names of the
    ''' 2T+ items end in 1.
    ''' </summary>
    Friend WithEvents SR06LCD2TToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SR06LCD4TTyp3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SR06LCDRH4TTyp3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox

#Region " Reset "

    ''' <summary>
    ''' Starts as False, the default for a Boolean field, until code sets it.
    ''' </summary>
    Private IsReset As Boolean

#End Region

    ''' <summary>
    ''' A Declare without a Unicode or Auto modifier marshals strings as ANSI, which matches the
    ''' ShellExecuteA entry point. A returned value above 32 means the call succeeded.
    ''' </summary>
    Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" ( _
  ByVal hWnd As IntPtr, ByVal lOperation As String, ByVal lpFile As String, _
  ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) _
As IntPtr

    ''' <summary>
    ''' A StreamReader moves forward as it reads, so every use of this field shares a single
    ''' position in the file. It is Nothing until assigned.
    ''' </summary>
    Private fileToPrint As System.IO.StreamReader
    ''' <summary>
    ''' Nothing until assigned. Font implements IDisposable.
    ''' </summary>
    Private printFont As Font


End Class
