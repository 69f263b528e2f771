' Declares the designer-generated half of a user control for communication settings: controls to
' choose UDP or COM transport, transmit and receive prefixes, checksum, keep-alive, connection
' timeout, code page and logging, plus private fields for serial parameters, mode and a
' configuration file path. WithEvents fields let Handles clauses elsewhere in the partial class
' bind to the scale and port objects' events.
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Net
Imports System.Xml.Serialization
Imports System.Net.NetworkInformation

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class UCCommunication
    Inherits System.Windows.Forms.UserControl

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ComboBoxAddressList As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents UcGradientLabelServerSettings As CommunicationInterface.UCGradientLabel
    Friend WithEvents ButtonAutoDetect As System.Windows.Forms.Button
    Friend WithEvents UcGradientLabelLog As CommunicationInterface.UCGradientLabel
    Friend WithEvents CheckBoxEnableLog As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonUDP As RadioButton
    Friend WithEvents RadioButtonCOM As RadioButton
    Friend WithEvents Label6 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents ComboBoxTPrefix As ComboBox
    Friend WithEvents ComboBoxRPrefix As ComboBox
    Friend WithEvents CheckBoxCheckSum As CheckBox
    Friend WithEvents chkKeepAliveCommand As CheckBox
    Friend WithEvents LabelConnectionTimeout As Label
    Friend WithEvents NumericUpDownConnectionTimeout As NumericUpDown
    Friend WithEvents ComboBoxCodePage As ComboBox
    Friend WithEvents Label12 As Label


    ''' <summary>
    ''' Only _MyScale can be bound with Handles clauses; _Scale below is a plain field with no event
    ''' binding.
    ''' </summary>
    Friend WithEvents _MyScale As ClassScale

    Friend WithEvents _CommunicationInterface As InterfacePort

    Private _Scale As ClassScale

    ''' <summary>
    ''' Serial-port settings are kept as separate fields; Parity is the System.IO.Ports enumeration.
    ''' </summary>
    Private _Parity As Parity
    Private _Baudrate As Integer
    Private _Databits As Integer
    Private _Stopbits As Integer

    Private _UseProxy As Boolean

    Private _Mode As ClassScale.ComunicationMode

    Private _result As DialogResult
    ''' <summary>
    ''' As an array field this starts as Nothing, so it must be assigned before it is indexed.
    ''' </summary>
    Private _LocalIPAddressList() As System.Net.IPAddress

    Private _SerializableConfigurationFilePath As String

    ''' <summary>
    ''' Handlers must match these delegate types exactly to subscribe.
    ''' </summary>
    Public Event GotSuccess As GotSuccessEventHandler
    Public Event GotInsuccess As GotInsuccessEventHandler

    Public Event TextBox_Selected As TextBox_SelectedEventHandler

    Public Event AutoFound As AutoFoundEventHandler

End Class
