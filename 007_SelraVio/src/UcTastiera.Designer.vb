<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class UcTastiera
    Inherits System.Windows.Forms.UserControl

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TButtonPress As System.Windows.Forms.Timer
    Friend WithEvents pnlKeyboard As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlKeyboardSpecial As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SyButton59 As SelraVio.SYButton
    Friend WithEvents SyButton61 As SelraVio.SYButton
    Friend WithEvents SyButton78 As SelraVio.SYButton
    Friend WithEvents SyButton57 As SelraVio.SYButton
    Friend WithEvents SyButton68 As SelraVio.SYButton
    Friend WithEvents SyButton70 As SelraVio.SYButton
    Friend WithEvents SyButton76 As SelraVio.SYButton
    Friend WithEvents SyButton67 As SelraVio.SYButton
    Friend WithEvents SyButton55 As SelraVio.SYButton
    Friend WithEvents SyButton72 As SelraVio.SYButton
    Friend WithEvents SyButton69 As SelraVio.SYButton
    Friend WithEvents SyButton74 As SelraVio.SYButton
    Friend WithEvents SyButton53 As SelraVio.SYButton
    Friend WithEvents SyButton73 As SelraVio.SYButton
    Friend WithEvents SyButton75 As SelraVio.SYButton
    Friend WithEvents SyButton77 As SelraVio.SYButton
    Friend WithEvents SyButton79 As SelraVio.SYButton
    Friend WithEvents SyButton38 As SelraVio.SYButton
    Friend WithEvents SyButton64 As SelraVio.SYButton
    Friend WithEvents SyButton71 As SelraVio.SYButton
    Friend WithEvents SyButton51 As SelraVio.SYButton
    Friend WithEvents SyButton65 As SelraVio.SYButton
    Friend WithEvents SyButton45 As SelraVio.SYButton
    Friend WithEvents SyButton34 As SelraVio.SYButton
    Friend WithEvents btnDelete2 As SelraVio.SYButton
    Friend WithEvents SyButton49 As SelraVio.SYButton
    Friend WithEvents SyButton47 As SelraVio.SYButton
    Friend WithEvents SyButton52 As SelraVio.SYButton
    Friend WithEvents SyButton43 As SelraVio.SYButton
    Friend WithEvents SyButton63 As SelraVio.SYButton
    Friend WithEvents SyButton39 As SelraVio.SYButton
    Friend WithEvents SyButton50 As SelraVio.SYButton
    Friend WithEvents SyButton42 As SelraVio.SYButton
    Friend WithEvents SyButton48 As SelraVio.SYButton
    Friend WithEvents btnEnter2 As SelraVio.SYButton
    Friend WithEvents SyButton41 As SelraVio.SYButton
    Friend WithEvents btnSpace2 As SelraVio.SYButton
    Friend WithEvents SyButton80 As SelraVio.SYButton
    Friend WithEvents SyButton54 As SelraVio.SYButton
    Friend WithEvents SyButton56 As SelraVio.SYButton
    Friend WithEvents SyButton58 As SelraVio.SYButton
    Friend WithEvents SyButton81 As SelraVio.SYButton
    Friend WithEvents SyButton37 As SelraVio.SYButton
    Friend WithEvents SyButton46 As SelraVio.SYButton
    Friend WithEvents SyButton62 As SelraVio.SYButton
    Friend WithEvents cmdChange2 As SelraVio.SYButton
    Friend WithEvents SyButton60 As SelraVio.SYButton
    Friend WithEvents SyButton40 As SelraVio.SYButton
    Friend WithEvents SyButton36 As SelraVio.SYButton
    Friend WithEvents btnPunto As SelraVio.SYButton
    Friend WithEvents btnNum5 As SelraVio.SYButton
    Friend WithEvents btnNum9 As SelraVio.SYButton
    Friend WithEvents btnNum8 As SelraVio.SYButton
    Friend WithEvents btnNum7 As SelraVio.SYButton
    Friend WithEvents btnDelete1 As SelraVio.SYButton
    Friend WithEvents btnMeno As SelraVio.SYButton
    Friend WithEvents SyButton11 As SelraVio.SYButton
    Friend WithEvents SyButton9 As SelraVio.SYButton
    Friend WithEvents btnPiu As SelraVio.SYButton
    Friend WithEvents btnNum0 As SelraVio.SYButton
    Friend WithEvents SyButton8 As SelraVio.SYButton
    Friend WithEvents btnNum1 As SelraVio.SYButton
    Friend WithEvents btnNum4 As SelraVio.SYButton
    Friend WithEvents btnNum6 As SelraVio.SYButton
    Friend WithEvents btnPer As SelraVio.SYButton
    Friend WithEvents btnDiviso As SelraVio.SYButton
    Friend WithEvents btnNum3 As SelraVio.SYButton
    Friend WithEvents btnNum2 As SelraVio.SYButton
    Friend WithEvents btnEqual As SelraVio.SYButton
    Friend WithEvents SyButton7 As SelraVio.SYButton
    Friend WithEvents btnEnter1 As SelraVio.SYButton
    Friend WithEvents SyButton6 As SelraVio.SYButton
    Friend WithEvents SyButton5 As SelraVio.SYButton
    Friend WithEvents SyButton31 As SelraVio.SYButton
    Friend WithEvents SyButton4 As SelraVio.SYButton
    Friend WithEvents SyButton3 As SelraVio.SYButton
    Friend WithEvents SyButton30 As SelraVio.SYButton
    Friend WithEvents SyButton2 As SelraVio.SYButton
    Friend WithEvents SyButton1 As SelraVio.SYButton
    Friend WithEvents SyButton29 As SelraVio.SYButton
    Friend WithEvents btnSpace1 As SelraVio.SYButton
    Friend WithEvents cmdChange1 As SelraVio.SYButton
    Friend WithEvents SyButton28 As SelraVio.SYButton
    Friend WithEvents btnVirgola As SelraVio.SYButton
    Friend WithEvents SyButton24 As SelraVio.SYButton
    Friend WithEvents SyButton27 As SelraVio.SYButton
    Friend WithEvents cmdMaiusc As SelraVio.SYButton
    Friend WithEvents SyButton32 As SelraVio.SYButton
    Friend WithEvents SyButton26 As SelraVio.SYButton
    Friend WithEvents SyButton23 As SelraVio.SYButton
    Friend WithEvents SyButton22 As SelraVio.SYButton
    Friend WithEvents SyButton21 As SelraVio.SYButton
    Friend WithEvents SyButton20 As SelraVio.SYButton
    Friend WithEvents SyButton19 As SelraVio.SYButton
    Friend WithEvents SyButton18 As SelraVio.SYButton
    Friend WithEvents SyButton17 As SelraVio.SYButton
    Friend WithEvents SyButton16 As SelraVio.SYButton

    ''' <summary>
    ''' Variabile privata contenente il pulsante attualmente premuto
    ''' </summary>
    Private _CurrentButtonDown As SYButton

#Region "Definizione eventi pubblici"

    ''' <summary>
    ''' Evento scatenato quando viene premuto un pulsante
    ''' </summary>
    Public Event KeyboardButtonPressed As UcTastiera.KeyboardButtonPressedEventHandler

    ''' <summary>
    ''' Evento scatenato alla pressione del pulsante di cancellazione di un carattere.
    ''' </summary>
    Public Event KeyboardButtonDeletePressed As UcTastiera.KeyboardButtonDeletePressedEventHandler

    ''' <summary>
    ''' Evento scatenato alla pressione del pulsante INVIO
    ''' </summary>
    Public Event KeyboardButtonEnterPressed As UcTastiera.KeyboardButtonEnterPressedEventHandler

#End Region

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
