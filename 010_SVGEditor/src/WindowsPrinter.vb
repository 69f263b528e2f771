' Prints an SVGDocument through System.Drawing.Printing, using module-level state shared between
' the Print calls and the print event handlers. The short Print overload derives settings from the
' default printer and stores the mirror and landscape choices. The full overload resolves image
' macros and starts the job. PrintPage then draws the document, and EndPrint clears the stored
' state for the next job.
Imports System.Drawing.Printing
Imports Macros

Public Module WindowsPrinter

    Private WithEvents _document As PrintDocument = Nothing
    Private _svg As SVGDocument = Nothing
    Private _mirrorVertical As Boolean = False
    Private _landscape As Boolean? = Nothing

    ''' <summary>
    ''' Creates a fresh PrintDocument and returns the PrinterSettings the dialog takes from it.
    ''' </summary>
    Public Function getDefaultPrinterSettings() As PrinterSettings
        _document = New PrintDocument()
        Using pd As New PrintDialog
            pd.Document = _document
            Return pd.PrinterSettings
        End Using

    End Function

	Public Sub Print(svg As SVGDocument,
					 Optional defaultPrinter As String = "",
					 Optional copies As Integer = 1,
					 Optional mirrorVertical As Boolean = False)
		Dim settings As PrinterSettings = getDefaultPrinterSettings()
		' Landscape is chosen when the drawing is wider than the first paper size the printer
		' reports, for example 1100 against 850; copies must fit in a Short.
		Dim landscape As Boolean = (svg.Width > settings.PaperSizes(0).Width)
		settings.Copies = CShort(copies)

		If (defaultPrinter.Trim.Length > 0) Then
			settings.PrinterName = defaultPrinter
		End If

		' Stored for the full overload and PrintPage. EndPrint resets them, so calling the full
		' overload directly prints unmirrored with no orientation override.
		_mirrorVertical = mirrorVertical
		_landscape = landscape
		Print(svg, settings.PrinterName, settings)
	End Sub

	Public Sub Print(svg As SVGDocument,
					 printerName As String,
					 settings As PrinterSettings)
        _document = New PrintDocument()
        _svg = svg

        ' Image elements that name a macro get their URL from the macro's value, or an empty URL
        ' when no macro is found; this changes the document's own elements.
        For Each item As SvgElement In _svg.SubElements
            If (TypeOf item Is ImageElement) Then
                Dim image As ImageElement = CType(item, ImageElement)
                If (item.Macro.Length > 0) Then
                    Dim foundMacro As Macro = MacroManager.SearchMacro(item.Macro)
                    If (foundMacro IsNot Nothing) Then
                        image.URL = foundMacro.Value
                    Else
                        image.URL = String.Empty
                    End If
                End If
            End If
        Next

        settings.PrinterName = printerName
        _document.PrinterSettings = settings
        If (_landscape.HasValue) Then
            _document.DefaultPageSettings.Landscape = _landscape.Value
        End If
        ' Print raises PrintPage on the WithEvents field, which follows the newly assigned
        ' document.
        _document.Print()
    End Sub

    Private Sub _document_EndPrint(sender As Object, e As PrintEventArgs) Handles _document.EndPrint
        _svg = Nothing
        _mirrorVertical = False
        _landscape = Nothing
    End Sub

    ''' <summary>
    ''' One page is drawn per job, since HasMorePages stays at its default of false.
    ''' </summary>
    Private Sub _document_PrintPage(sender As Object, e As PrintPageEventArgs) Handles _document.PrintPage
        Dim g As System.Drawing.Graphics = e.Graphics

        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        g.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality
        g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        g.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality

        If (_svg IsNot Nothing) Then
            If (_mirrorVertical = True) Then
                ' Moving the origin down by the document height and flipping Y maps y to Height -
                ' y, mirroring the drawing top to bottom; y 0 lands at Height.
                e.Graphics.TranslateTransform(0, _svg.Height)
                e.Graphics.ScaleTransform(1, -1)
            End If
            _svg.DrawElements(_svg, e.Graphics)
            _svg.DrawBanner(e.Graphics)
        End If

        g = Nothing
    End Sub

End Module
