' Declares the state of a Windows Forms label editor: designer-created toolbars, combo boxes, font
' buttons and panels, plus fields for the label being edited, printer and page geometry, mouse
' dragging and the chosen font. Each WithEvents field lets a method bind to that control's events
' through a Handles clause. Option Explicit On makes every variable need a declaration.
Option Explicit On

Imports DataManager
Imports SelraVio
Imports System.Drawing.Printing
Imports System.Drawing
Imports System

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEditEtichetteNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Designer container that tracks non-control components so they can be disposed along with the
    ''' form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents UBox1 As PrinterInterface.UBox
    Friend WithEvents tsWIndows As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonPrintdefault As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDirectPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonGridMultiply As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbPrinter As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabelSettings As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsButtons As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' The tsb buttons on tsButtons each match one kind of element that can be placed on a label,
    ''' plus tsbDelete.
    ''' </summary>
    Friend WithEvents tsbAddBarcode As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAddLine As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAddText As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAddImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAddQR As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAddSquare As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlWindowsLayout As System.Windows.Forms.Panel
    Friend WithEvents pnlFormDisplay As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' SYComboBox and the other SY controls come from the imported SelraVio library, not from
    ''' System.Windows.Forms.
    ''' </summary>
    Friend WithEvents cbMacros As SelraVio.SYComboBox
    Friend WithEvents cbStandardSizes As SelraVio.SYComboBox
    Friend WithEvents cbUnitMeasure As SelraVio.SYComboBox
    Friend WithEvents pnlFont As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cbFont As SelraVio.SYComboBox
    Friend WithEvents nudFontSize As SelraVio.SYNumericUpDown
    Friend WithEvents cmdStrikeOut As SelraVio.SYButton
    Friend WithEvents cmdUnderline As SelraVio.SYButton
    Friend WithEvents cmdItalic As SelraVio.SYButton
    Friend WithEvents cmdBold As SelraVio.SYButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnlLabelContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlTools As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTestoSeriale As SelraVio.SYUCTastieraMultilinea
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label

    Private _ElementUC As System.Windows.Forms.UserControl
    ''' <summary>
    ''' Created along with the form, so this list is never Nothing, even while it is still empty.
    ''' </summary>
    Private _OriginalMultiplierElements As New List(Of Object)
    Private ScreenDPI As Decimal
    ''' <summary>
    ''' Holds False until something sets it, because Boolean fields start as False.
    ''' </summary>
    Private _OnSaving As Boolean
    Private _MyPrinterInterface As ClassPrinterInterface
    Private _Label As ClassEtichetta
    Private _isNew As Boolean

    'added from old class editor
    Protected _document As IDocument
    ''' <summary>
    ''' The Protected fields from here down can also be seen by classes that inherit this form.
    ''' </summary>
    Protected _exception As System.Exception
    Protected _selectedControl As Object

    Protected _showGrid As Boolean
    Protected _showRulers As Boolean
    Protected _unitMeasure As UnitMeasure
    ''' <summary>
    ''' These plain Integer fields start at 0, so page geometry reads as zero until it is assigned.
    ''' </summary>
    Protected _printerResolutionX As Integer
    Protected _printerResolutionY As Integer
    Protected _paperSizeX As Integer
    Protected _paperSizeY As Integer
    Protected _dpiX As Integer
    Protected _dpiY As Integer
    Protected _marginTop As Integer
    Protected _marginBottom As Integer
    Protected _marginLeft As Integer
    Protected _marginRight As Integer


#Region " VB .NET Printing How To Set Margins "

    ''' <summary>
    ''' A Dim at class level declares a Private field; the region around it only groups code in the
    ''' editor and has no effect at run time.
    ''' </summary>
    Dim _GetStartFileValue As String
#End Region

#Region "Mouse Event"
    ''' <summary>
    ''' Drag state: all these fields start as False or 0.
    ''' </summary>
    Dim _MouseDown As Boolean
    Dim _OffsetX As Integer
    Dim _OffsetY As Integer
    Dim _LastGeneralOffsetX As Integer
    Dim _LastGeneralOffsetY As Integer
#End Region


#Region "Editor Value"
    ''' <summary>
    ''' Starts as SystemFonts.DefaultFont, so a usable font exists before the user picks one.
    ''' </summary>
    Dim UsedFont As Font = SystemFonts.DefaultFont
    Dim _Font As String, _Size As Single
    ''' <summary>
    ''' FontStyle is a flags enum, so the four fields can be combined with Or; for example Bold (1)
    ''' Or Italic (2) gives 3. Each field starts as Regular, which is 0.
    ''' </summary>
    Dim _Bold As FontStyle, _Italic As FontStyle, _Underline As FontStyle, _StrikeOut As FontStyle

#End Region
End Class
