' Holds the fields, properties and control declarations for one part of the editor form's partial
' class, which the Windows Forms designer also generates. The form keeps the current document, a
' preview bitmap and several pens as private state. Zoom is read from the zoom combo box's text.
' Changing the new-object type refreshes the style. The macro display filter is stored on the
' macros user control rather than on the form. The controls and the history object are declared
' WithEvents, so handler methods can attach to them with Handles clauses.
Imports SVGEditor.SVGDocument
Imports System.Drawing.Drawing2D
Imports SVGEditor.SvgElement
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormEditor
  Inherits Form

  Public Event AdvancedButtonClick As AdvancedButtonClickEventHandler

#Region "Constants"
  Private Const MARGIN_RESIZE As Integer = 2
#End Region

#Region "Variables"
  Private _svg As SVGDocument
  Private _preview As Bitmap
  Private PEN_ALIGN As Pen
  Private PED_GRID_2 As Pen
  Private PEN_OFFSET As Pen
  Private PEN_SELECTION As Pen
#End Region

#Region "Property"
  ''' <summary>
  ''' Treats the combo text as a percentage, so "150" gives 150 / 100 = 1.5. Empty or
  ''' whitespace-only text gives 1. Any other text must convert with CInt, so non-numeric text
  ''' raises an exception instead of returning a factor.
  ''' </summary>
  Private ReadOnly Property ZoomFactor As Decimal
    Get
      Dim factor As Decimal
      If ddlZoom.Text.Trim.Length > 0 Then
        factor = CInt(ddlZoom.Text) / 100
      Else
        factor = 1
      End If
      Return factor
    End Get
  End Property

  ''' <summary>
  ''' Assign through this property rather than the backing field, because the setter calls
  ''' RefreshStyle so the style follows the new type.
  ''' </summary>
  Private Property NewObjectType As eObjectType
    Get
      Return _newObjectType
    End Get
    Set(ByVal value As eObjectType)
      _newObjectType = value
      RefreshStyle()
    End Set
  End Property
  Public ReadOnly Property Filename As String
    Get
      Return _filename
    End Get
  End Property

  ''' <summary>
  ''' Reads and writes pass straight through to UcMacros1, so the form keeps no separate copy that
  ''' could fall out of step.
  ''' </summary>
  Public Property MacrosToDisplay As UcMacros.eDisplayFilter
    Get
      Return UcMacros1.DisplayFilter
    End Get
    Set(ByVal value As UcMacros.eDisplayFilter)
      UcMacros1.DisplayFilter = value
    End Set
  End Property
#End Region

#Region "Dichiarazione"
#End Region

  ''' <summary>
  ''' Undo/redo history typed over String; WithEvents lets its events be handled with Handles
  ''' clauses on this form.
  ''' </summary>
  Friend WithEvents history As UndoRedoClass(Of String)

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' Every control below is WithEvents, so removing that keyword would break any Handles clause
  ''' that refers to it.
  ''' </summary>
  Friend WithEvents imgClose As System.Windows.Forms.PictureBox
  Friend WithEvents imgMinimize As System.Windows.Forms.PictureBox
  Friend WithEvents imgMaximize As System.Windows.Forms.PictureBox
  Friend WithEvents lblTitle As System.Windows.Forms.Label
  Friend WithEvents imgIcon As System.Windows.Forms.PictureBox
  Friend WithEvents imgAdvancedButton As System.Windows.Forms.PictureBox
  Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents pnlZoom As SelraVio.PanelOptimized
  Friend WithEvents lblFilename As System.Windows.Forms.Label
  Friend WithEvents btnBarcode As System.Windows.Forms.Button
  Friend WithEvents TMouse As System.Windows.Forms.Timer
  Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ddlZoom As System.Windows.Forms.ComboBox
  Friend WithEvents pnlTextAlign As SelraVio.PanelOptimized
  Friend WithEvents imgTextAlignLeft As System.Windows.Forms.PictureBox
  Friend WithEvents imgTextAlignCenter As System.Windows.Forms.PictureBox
  Friend WithEvents imgTextAlignRight As System.Windows.Forms.PictureBox
  Friend WithEvents lblTime As System.Windows.Forms.Label
  Friend WithEvents THour As System.Windows.Forms.Timer
  Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btnQRCode As System.Windows.Forms.Button
  Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents BringToFrontToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents SendToBackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents MoveUpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents MoveDownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents btnBarcodeEAN13 As System.Windows.Forms.Button
  Friend WithEvents SaturationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents btnTable As System.Windows.Forms.Button

End Class
