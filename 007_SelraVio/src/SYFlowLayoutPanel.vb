Imports System.ComponentModel
Imports System.Windows.Forms

#Region "CLASE SYFLOWLAYOUTPANEL USATA PER DRAG AND DROP"
''' <summary>
''' Each added child gets mouse handlers and a DragStruct in its Tag. If a child's Tag is replaced
''' with another type, the cast in every handler fails.
''' </summary>
Public Class SYFlowLayoutPanel
    Inherits FlowLayoutPanel

    Structure DragStruct
        Dim AllowDrag As Boolean
        Dim IsDragging As Boolean
        Dim DDradius As Integer
        Dim mX As Integer
        Dim mY_ As Integer

        Public Sub New(ByVal _AllowDrag As Boolean, ByVal _isDragging As Boolean, _
                       ByVal _DDradius As Integer, ByVal _mX As Integer, ByVal _mY As Integer)

            AllowDrag = _AllowDrag
            IsDragging = _isDragging
            DDradius = _DDradius
            mX = _mX
            mY_ = _mY
        End Sub
    End Structure

    Public Event ItemSelected(ByVal DragType As Object)
    Public DragTypeStr As String = String.Empty

    ''' <summary>
    ''' constructor
    ''' </summary>
    Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub


    Public Sub ControlMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        'DICHIARA CHE L'OGGETTO E' DRAGGABLE
        Dim ss As DragStruct = CType(sender.tag, DragStruct)
        ' DoDragDrop stores the control under its type's full name, so DragDrop uses this string
        ' as the data format.
        DragTypeStr = sender.GetType.ToString
        ' A press re-arms the drag and records where it started, in the child's coordinates.
        sender.tag = New DragStruct(ss.AllowDrag, False, ss.DDradius, e.X, e.Y)
        RaiseEvent ItemSelected(DragTypeStr)
    End Sub

    Public Sub ControlMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim DragStru As DragStruct = CType(sender.tag, DragStruct)

        ' Once a drag has ended, further moves are ignored until MouseUp clears IsDragging.
        If DragStru.IsDragging Then
            Exit Sub
        End If

        If e.Button = MouseButtons.Left And DragStru.DDradius > 0 And DragStru.AllowDrag Then

            ' The squared distance is compared to DDradius as is. The default 40 means about 6.3
            ' pixels: a move of 5 by 4 gives 41 and starts a drag.
            Dim xDelta As Integer = DragStru.mX - e.X
            Dim yDelta As Integer = DragStru.mY_ - e.Y
            'se spostamento ec. .angolato è superiore al raggio DD esegue codice dragndrop
            If xDelta * xDelta + yDelta * yDelta > DragStru.DDradius Then
                ' DoDragDrop does not return until the drop ends. IsDragging is set afterwards so
                ' further moves before release do not start a second drag.
                DoDragDrop(sender, DragDropEffects.All)
                'DICHIARA CHE L'OGGETTO NON E' PIU' DRAGGABLE
                sender.tag = New DragStruct(DragStru.AllowDrag, True, DragStru.DDradius, DragStru.mX, DragStru.mY_)
                'DROPPING
                Exit Sub
            End If
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Public Sub ControlMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim DragStru As DragStruct = CType(sender.tag, DragStruct)
        ' Releasing the button makes the control draggable again.
        sender.tag = New DragStruct(DragStru.AllowDrag, False, DragStru.DDradius, DragStru.mX, DragStru.mY_)
        MyBase.OnMouseUp(e)
    End Sub

    Public Sub pnlflow_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim str As String = DragTypeStr  'ottiene lo stringa che identifica l'oggetto da trascinare
        For Each f As String In e.Data.GetFormats()
            If TypeOf e.Data.GetData(f) Is Control Then
                str = f
                Exit For
            End If
        Next
        Dim obj As Object = e.Data.GetData(str)  'ottiene l'oggetto trascinato
        Dim flow As FlowLayoutPanel = CType(sender, FlowLayoutPanel)  'ottiene il controllo dove inserire l'oggetto trascinato
        'VERIFICA CHE L'OGGETTO TRASCINATO NON PROVENGA DALLO STESSO FLOW
        If obj IsNot Nothing Then
            ' The dragged control's parent must be a FlowLayoutPanel. Panels are compared by
            ' reference.
            Dim fl As FlowLayoutPanel = CType(obj.Parent, FlowLayoutPanel)
            If fl IsNot flow Then   'caso che l'oggetto provenga da altro FlowLayoutPanel
                ' Adding the control moves it out of its old panel. It also raises ControlAdded
                ' here, which resets its Tag.
                flow.Controls.Add(obj) 'aggiunge l'oggetto al Flow
                ' The control is sized to the panel width and 50 pixels high.
                obj.Size = New Size(flow.Width, 50)
                'ottiene posizione d'inserimento                
                Dim p As Point = flow.PointToClient(New Point(e.X, e.Y))  'prende cordinate dove rilasciare l'oggetto trascinato
                Dim dropTarget As Object = flow.GetChildAtPoint(p)  'ottene il controllo di riferimento
                ' A drop on empty space finds no child and gives index -1, which SetChildIndex
                ' treats as the last position.
                Dim newIndex As Integer = flow.Controls.GetChildIndex(dropTarget, False)  'ottiene indice del controllo di riferimento
                'posiziona l'oggetto trascinato prima del controllo di riferimento
                flow.Controls.SetChildIndex(obj, newIndex)  'posiziona l'oggetto nella nuova posizione
                flow.Invalidate()  'ridisegna il pannello
                fl.Invalidate()
            Else 'caso di trascinamento nello stesso FlowLayoutPanel
                'ottiene posizione d'inserimento                
                Dim p As Point = flow.PointToClient(New Point(e.X, e.Y))  'prende cordinate dove rilasciare l'oggetto trascinato
                Dim dropTarget As Object = flow.GetChildAtPoint(p)  'ottene il controllo di riferimento
                Dim newIndex As Integer = flow.Controls.GetChildIndex(dropTarget, False)  'ottiene indice del controllo di riferimento
                'posiziona l'oggetto trascinato prima del controllo di riferimento
                flow.Controls.SetChildIndex(obj, newIndex)  'posiziona l'oggetto nella nuova posizione
                flow.Invalidate()  'ridisegna il pannello
            End If
        End If
    End Sub

    Private Sub pnlflow_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' Move is offered for any data; DragDrop ignores drops whose data is not found under
        ' DragTypeStr.
        e.Effect = DragDropEffects.Move
    End Sub


    Private Sub pnlFlow_ControlAdded(ByVal sender As Object, ByVal e As ControlEventArgs) Handles Me.ControlAdded
        AddHandler e.Control.MouseDown, AddressOf ControlMouseDown
        AddHandler e.Control.MouseMove, AddressOf ControlMouseMove
        AddHandler e.Control.MouseUp, AddressOf ControlMouseUp

        ' The radius is in squared pixels; see ControlMouseMove.
        e.Control.Tag = New DragStruct(True, False, 40, 0, 0)
    End Sub

    Private Sub pnlFlow_ControlRemoved(ByVal sender As Object, ByVal e As ControlEventArgs) Handles Me.ControlRemoved
        RemoveHandler e.Control.MouseDown, AddressOf ControlMouseDown
        RemoveHandler e.Control.MouseMove, AddressOf ControlMouseMove
        RemoveHandler e.Control.MouseUp, AddressOf ControlMouseUp
    End Sub
End Class
#End Region
