' Declares part of the main form: its designer-created menu items, buttons, trackbar and numeric
' inputs, ActiveX modem, view and level controls, and the mode and speed combo boxes. It also
' holds the form's shared state, a lookup form reference, the selected frequency and a mode list,
' along with Win32 message constants. Every field is class-level, so all partial parts of Form1
' share them.
Imports System.Data.SQLite
Imports System.Management
Imports MySql.Data.MySqlClient
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
	Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Container that the designer uses to hold non-visual components created for the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ExportSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents btnOutputGain As System.Windows.Forms.Button
	Friend WithEvents btnInputGain As System.Windows.Forms.Button
	Friend WithEvents udTiming As NumericUpDown
	Friend WithEvents cbATC As CheckBox
	Friend WithEvents TrackBar1 As TrackBar
	Friend WithEvents PushToServersToolStripMenuItem As ToolStripMenuItem
	Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
	Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
	Friend WithEvents DatabasesToolStripMenuItem As ToolStripMenuItem
	Friend WithEvents CountryToolStripMenuItem As ToolStripMenuItem
	Friend WithEvents CountyToolStripMenuItem As ToolStripMenuItem
	Friend WithEvents StateToolStripMenuItem As ToolStripMenuItem
	Friend WithEvents PrefixToolStripMenuItem As ToolStripMenuItem
	Friend WithEvents lblAutoCqTime As Label
	Friend WithEvents SaveWaterPlateleToolStripMenuItem As ToolStripMenuItem
	''' <summary>
	''' WithEvents lets Handles clauses elsewhere in Form1 bind to events raised by these ActiveX
	''' controls.
	''' </summary>
	Friend WithEvents MM As AxMMVARILib.AxMMVARI
	Friend WithEvents mmv As AxMMVARILib.AxXMMVView
	Friend WithEvents mml As AxMMVARILib.AxXMMVLvl
	Friend WithEvents axAFCErr As AxMMVARILib.AxXMMVView
	Friend WithEvents cboMode As ToolStripComboBox
	Friend WithEvents cboSpeed As ToolStripComboBox
#End Region


    Dim MyLookupForm As frmlook

    Public SelectedFreq As Integer
	Public modelist() As String

    ''' <summary>
    ''' Win32 edit-control and window message identifiers, declared as 64-bit Long values.
    ''' </summary>
    Const EM_SETSEL As Long = &HB1
    Const EM_UNDO As Long = &HC7
    Const EM_CANUNDO As Long = &HC6
    Const WM_COPY As Long = &H301
    Const WM_CHAR As Long = &H102
    Const EM_REPLACESEL As Long = &HC2
    Const WM_KEYDOWN As Long = &H100
    Const WM_KEYUP As Long = &H101

End Class
