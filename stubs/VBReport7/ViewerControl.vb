' Stand-in for the report viewer control of AdvanceSoftware.VBReport7, a commercial report engine
' that no registry serves. It holds only what PPLib's frmPreview and the example use: a report of
' one text a page, handed in through Pages, shown, printed and saved as an Excel 97-2003 workbook.

''' <summary>The Excel formats that SaveAs writes.</summary>
Public Enum xlsVersion
    Version2003
End Enum

Public Class ViewerControl
    Inherits UserControl

    ' The viewer's own toolbar; the caller may add its own items to it.
    Private ReadOnly _toolBar As New ToolStrip()
    Private _pages As String() = New String() {}
    Private _viewPage As Integer = 1
    Private _viewZoom As Integer = 100
    Private _printerSettings As New PrinterSettings()

    Public Property SaveFileName As String = ""
    Public Property PrintDocumentName As String = ""
    Public Property ShowSheetName As Boolean = True

    Public Sub New()
        Me.DoubleBuffered = True
        Me.BackColor = SystemColors.AppWorkspace
        Me.Controls.Add(_toolBar)
    End Sub

    ''' <summary>The report, one text a page. Setting it shows page 1 and enables the viewer.</summary>
    Public Property Pages As String()
        Get
            Return _pages
        End Get
        Set(ByVal value As String())
            _pages = value
            Me.ViewPage = 1
            Me.Enabled = True
        End Set
    End Property

    ''' <summary>The page shown, 1-based, kept within 1..page count.</summary>
    Public Property ViewPage As Integer
        Get
            Return _viewPage
        End Get
        Set(ByVal value As Integer)
            _viewPage = Math.Max(1, Math.Min(value, _pages.Length))
            Me.Invalidate()
        End Set
    End Property

    Public ReadOnly Property EnablePrevButton As Boolean
        Get
            Return _viewPage > 1
        End Get
    End Property

    Public ReadOnly Property EnableNextButton As Boolean
        Get
            Return _viewPage < _pages.Length
        End Get
    End Property

    ''' <summary>100 is 100 %, -1 shows the whole page, -2 fits the page width.</summary>
    Public Property ViewZoom As Integer
        Get
            Return _viewZoom
        End Get
        Set(ByVal value As Integer)
            _viewZoom = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>Chooses the printer ("" is the default one), through a PrintDialog when showDialog is
    ''' True; returns whether the choice was accepted.</summary>
    Public Function SetPrinter(ByVal showDialog As Boolean, ByVal printerName As String) As Boolean
        _printerSettings = New PrinterSettings()
        If printerName <> "" Then _printerSettings.PrinterName = printerName
        If Not showDialog Then Return True
        Using dlg As New PrintDialog()
            dlg.PrinterSettings = _printerSettings
            Return dlg.ShowDialog(Me) = DialogResult.OK
        End Using
    End Function

    ''' <summary>Prints every page on the chosen printer.</summary>
    Public Sub PrintOut(ByVal documentName As String)
        Dim index As Integer = 0
        Using doc As New PrintDocument()
            doc.DocumentName = documentName
            doc.PrinterSettings = _printerSettings
            AddHandler doc.PrintPage,
                Sub(sender As Object, e As PrintPageEventArgs)
                    e.Graphics.DrawString(PageText(index), Me.Font, Brushes.Black, e.MarginBounds)
                    index += 1
                    e.HasMorePages = index < _pages.Length
                End Sub
            doc.Print()
        End Using
    End Sub

    ''' <summary>Writes the report as a workbook: one sheet a page, one row a line of its text.</summary>
    Public Sub SaveAs(ByVal fileName As String, ByVal version As xlsVersion)
        Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
        For i As Integer = 0 To _pages.Length - 1
            Dim sheet = book.CreateSheet((i + 1).ToString())
            Dim lines As String() = _pages(i).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
            For r As Integer = 0 To lines.Length - 1
                sheet.CreateRow(r).CreateCell(0).SetCellValue(lines(r))
            Next
        Next
        Using stream As New IO.FileStream(fileName, IO.FileMode.Create)
            book.Write(stream)
        End Using
    End Sub

    Private Function PageText(ByVal index As Integer) As String
        If index < _pages.Length Then Return _pages(index)
        Return ""
    End Function

    ' Paints the current page as a sheet of A4 proportions at the zoom, with its page number.
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim area As Rectangle = Me.ClientRectangle
        area.Y += _toolBar.Height
        area.Height -= _toolBar.Height
        Dim scale As Single = _viewZoom / 100.0F
        If _viewZoom = -1 Then scale = Math.Min(area.Width / 595.0F, area.Height / 842.0F)
        If _viewZoom = -2 Then scale = area.Width / 595.0F
        If scale <= 0 Then Return
        Dim page As New RectangleF(area.X, area.Y, 595 * scale, 842 * scale)
        e.Graphics.FillRectangle(Brushes.White, page)
        Using font As New Font(Me.Font.FontFamily, 10 * scale)
            e.Graphics.DrawString("Page " & _viewPage.ToString() & " / " & _pages.Length.ToString() & ", zoom " &
                                  _viewZoom.ToString(), font, Brushes.Gray, page.X, page.Y)
            page.Y += font.Height * 2
            e.Graphics.DrawString(PageText(_viewPage - 1), font, Brushes.Black, page)
        End Using
    End Sub
End Class
