' Prints a label through the Windows print spooler by drawing elements onto a page with GDI+.
' Print builds a PrintDocument, selects either the default printer or the named one, and calls
' Doc.Print. That raises PrintPage, and OnPrintingPage draws each element at its own coordinates
' and marks the job as a single page. Errors are caught at several levels and only logged, so one
' bad element does not stop the others from being drawn.
Imports System.Drawing
Imports System.Drawing.Printing

Friend Class SpoolerPrinter
    Inherits BasePrinter


#Region "Variables"
    Protected Friend _printerName As String = String.Empty
    Protected Friend _useDefaultPrinter As Boolean = False
#End Region

#Region "Constructors"
    Friend Sub New(ByVal PrinterName As String, ByVal UseDefaultPrinter As Boolean)
        Me._printerName = PrinterName
        Me._useDefaultPrinter = UseDefaultPrinter
    End Sub
#End Region


#Region "Functions"
    Protected Friend Overrides Sub Print()
        Dim Doc As PrintDocument = Nothing
        Try
            Doc = New PrintDocument
            AddHandler Doc.PrintPage, AddressOf Me.OnPrintingPage
            ' When the default printer is used, PrinterSettings is left as PrintDocument creates
            ' it, pointing at the system default. Otherwise an empty name, or one that IsValid
            ' rejects, is refused before anything is sent.
            If Not Me._useDefaultPrinter Then
                If String.IsNullOrEmpty(Me._printerName) Then Throw New Exception("Printer is invalid.")
                Doc.PrinterSettings.PrinterName = Me._printerName
                If Not Doc.PrinterSettings.IsValid Then Throw New Exception("Printer is invalid.")
            End If
            Me.WriteDebugMessage("START PRINTING LABEL")
            ' Print blocks while the PrintPage handler runs, so the page is drawn before END
            ' PRINTING LABEL is logged.
            Doc.Print()
            Me.WriteDebugMessage("END PRINTING LABEL")
        Catch ex As Exception
            Me.ExceptionCatched(ex)
        Finally
            If Doc IsNot Nothing Then Doc.Dispose()
        End Try
    End Sub
    Protected Friend Overridable Sub OnPrintingPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Try
            If Me.Elements IsNot Nothing Then
                Try
                    ' Elements are enumerated as Object and drawn in list order, so later ones
                    ' paint over earlier ones where they overlap.
                    For Each obj As Object In Me.Elements
                        Try
                            ' Select Case True takes the first TypeOf test that matches. An
                            ' element of any other type is skipped but is still written to debug
                            ' output below.
                            Select Case True
                                Case TypeOf obj Is TextElement
                                    Dim drawInfo As TextElement = CType(obj, TextElement)
                                    If drawInfo Is Nothing Then Throw New Exception("TextElement is nothing")
                                    ' The Brush getter returns a new brush on each read, so
                                    ' disposing it here leaves the element's stored brush usable
                                    ' for the next page.
                                    Using br As Brush = drawInfo.Brush, sf As New StringFormat()
                                        ev.Graphics.DrawString(drawInfo.Text, drawInfo.drawingFont, br, drawInfo.X, drawInfo.Y, sf)
                                    End Using
                                Case TypeOf obj Is LineElement
                                    Dim drawInfo As LineElement = CType(obj, LineElement)
                                    If drawInfo Is Nothing Then Throw New Exception("LineElement is nothing")
                                    ev.Graphics.DrawLine(drawInfo.Pen, drawInfo.X1, drawInfo.Y1, drawInfo.X2, drawInfo.Y2)
                                Case TypeOf obj Is BoxElement
                                    Dim drawInfo As BoxElement = CType(obj, BoxElement)
                                    Dim rectf As Rectangle = New Rectangle(drawInfo.X, drawInfo.Y, drawInfo.Width, drawInfo.Height)
                                    If drawInfo Is Nothing Then Throw New Exception("BoxElement is nothing")
                                    ' A filled box is filled first and then outlined with Pen, so
                                    ' the border is drawn on top of the fill.
                                    If drawInfo.Filled Then ev.Graphics.FillRectangle(drawInfo.FillerBrush, rectf)
                                    ev.Graphics.DrawRectangle(drawInfo.Pen, rectf)
                                Case TypeOf obj Is ImageElement
                                    Dim drawInfo As ImageElement = CType(obj, ImageElement)
                                    If drawInfo Is Nothing Then Throw New Exception("ImageElement is nothing")
                                    ev.Graphics.DrawImage(drawInfo.Image, drawInfo.X, drawInfo.Y, drawInfo.Width, drawInfo.Height)
                                Case TypeOf obj Is QRCodeElement
                                    Dim drawInfo As QRCodeElement = CType(obj, QRCodeElement)
                                    If drawInfo Is Nothing Then Throw New Exception("QrElement is nothing")
                                    ' The QR image is scaled to a square of Size by Size with its
                                    ' top-left corner at X, Y.
                                    ev.Graphics.DrawImage(drawInfo.Image, drawInfo.X, drawInfo.Y, drawInfo.Size, drawInfo.Size)
                            End Select
                            System.Diagnostics.Debug.WriteLine(obj.ToString)
                        Catch exi As Exception
                            Me.ExceptionCatched(exi)
                        End Try
                    Next
                Catch exf As Exception
                    Me.ExceptionCatched(exf)
                End Try
            End If
        Catch ex As Exception
            Me.ExceptionCatched(ex)
        Finally
            ' This is set in Finally so even a failed page ends the job instead of asking for
            ' another page.
            ev.HasMorePages = False
        End Try
    End Sub
    Protected Friend Overrides Sub ExceptionCatched(ByVal Exception As System.Exception)
        MyBase.ExceptionCatched(Exception)
    End Sub
#End Region


End Class
