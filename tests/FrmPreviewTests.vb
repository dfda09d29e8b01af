' The jobs of frmPreview, driven as a calling program drives it: a report of three pages handed to
' the viewer, then the form's own buttons, keys and page box. The form's toolbar is hidden after
' Load, so its buttons are clicked with PerformClick and its page box is reached through its events.
Public Class FrmPreviewTests

    ''' <summary>
    ''' Builds the form the way a calling program does; the second page holds two lines so that the
    ''' save test can find its second line in row 1 of sheet 2.
    ''' </summary>
    Private Shared Function NewPreview(Optional ByVal enableSave As Boolean = True) As frmPreview
        Dim f As New frmPreview()
        f.DocumentTitle = "Report"
        f.TotalPage = 3
        f.EnableSave = enableSave
        ' Setting Pages resets ViewPage to 1 and enables the viewer, so every test starts on page
        ' 1.
        f.ViewerControl1.Pages = New String() {"one", "two" & vbCrLf & "second line", "three"}
        Return f
    End Function

    ' Raises a control's event as Windows Forms does, through its protected On... method.
    Private Shared Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        ' Instance Or NonPublic is needed because the On... methods are protected; the event args
        ' go in as the only argument, and a misspelt method name makes GetMethod return Nothing,
        ' so Invoke fails.
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    ' Enters the page box, types text into it and presses Enter, or leaves the box.
    Private Shared Sub TypePage(ByVal f As frmPreview, ByVal text As String, Optional ByVal leave As Boolean = False)
        ' The box is entered before the text is set because entering replaces "n / 3" with the
        ' bare page number.
        Raise(f.textPage.TextBox, "OnEnter", EventArgs.Empty)
        f.textPage.Text = text
        If leave Then
            Raise(f.textPage.TextBox, "OnLeave", EventArgs.Empty)
        Else
            ' ChrW(Keys.Enter) is character 13, the carriage return that KeyPress receives when
            ' Enter is pressed.
            Raise(f.textPage.TextBox, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
        End If
    End Sub

    Private Shared Sub AssertPage(ByVal f As frmPreview, ByVal page As Integer)
        Assert.Equal(page, f.ViewerControl1.ViewPage)
        ' Checks both the viewer and the page box, whose "/ 3" comes from TotalPage.
        Assert.Equal(page & " / 3", f.textPage.Text)
    End Sub

    ' Accepts every dialog that opens (Mono's print and save dialogs are forms with an AcceptButton).
    Private Shared Function AcceptDialogs() As Timer
        ' Print and save dialogs are modal, so PerformClick blocks; this timer ticks every 500 ms
        ' on the UI thread inside the dialog's message loop, and each tick clicks the AcceptButton
        ' of one open form.
        Dim timer As New Timer With {.Interval = 500}
        AddHandler timer.Tick, Sub()
                                   For Each form As Form In Application.OpenForms
                                       If form.AcceptButton IsNot Nothing Then form.AcceptButton.PerformClick() : Exit For
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    Private Shared Function ViewerToolBar(ByVal f As frmPreview) As ToolStrip
        ' The viewer's constructor adds its toolbar to Controls, so it is the first ToolStrip
        ' found there.
        Return f.ViewerControl1.Controls.OfType(Of ToolStrip)().First()
    End Function

    <Fact>
    Public Sub Open_ShowsTitleFirstPageAndCloseButtonOnViewerToolBar()
        Dim f = NewPreview()
        f.Show()
        Assert.Equal("Report", f.Text)
        Assert.Equal("Report", f.ViewerControl1.PrintDocumentName)
        Assert.Equal("Report", f.ViewerControl1.SaveFileName)
        Assert.Equal("1 / 3", f.textPage.Text)
        Assert.False(f.btnPrev.Enabled)
        Assert.True(f.btnNext.Enabled)
        Assert.False(f.PanelTop.Visible)
        Dim items = ViewerToolBar(f).Items
        ' The close button appears as the last item of the viewer's toolbar, with a separator just
        ' before it.
        Assert.IsType(Of ToolStripSeparator)(items(items.Count - 2))
        Assert.Equal(f.btnClose.Text, items(items.Count - 1).Text)
        Assert.True(items(items.Count - 1).Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub TurnPages_KeysAndButtonsMoveOnePageAndStopAtBothEnds()
        Dim f = NewPreview()
        f.Show()
        ' Three PageDowns from page 1 reach 2, then 3, and the third stays on 3, because ViewPage
        ' clamps the value: Max(1, Min(4, 3)) = 3.
        For i As Integer = 1 To 3
            Raise(f, "OnKeyDown", New KeyEventArgs(Keys.PageDown))
        Next
        AssertPage(f, 3)
        Assert.True(f.btnPrev.Enabled)
        Assert.False(f.btnNext.Enabled)
        f.btnPrev.PerformClick()
        AssertPage(f, 2)
        Assert.True(f.btnNext.Enabled)
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
        AssertPage(f, 1)
        Assert.False(f.btnPrev.Enabled)
        f.btnNext.PerformClick()
        AssertPage(f, 2)
        f.Close()
    End Sub

    <Fact>
    Public Sub TypedPage_EnterOrLeaveShowsItAndInvalidInputFallsBackToPageShown()
        Dim f = NewPreview()
        f.Show()
        f.btnNext.PerformClick()
        Raise(f.textPage.TextBox, "OnEnter", EventArgs.Empty)
        Assert.Equal("2", f.textPage.Text)
        ' Page 4 does not exist, so the box falls back to the page shown (2) instead of clamping
        ' to 3.
        TypePage(f, "4")
        AssertPage(f, 2)
        ' An empty box on leave also falls back to the page shown.
        TypePage(f, "", leave:=True)
        AssertPage(f, 2)
        TypePage(f, "3")
        AssertPage(f, 3)
        TypePage(f, "1", leave:=True)
        AssertPage(f, 1)
        f.Close()
    End Sub

    <Fact>
    Public Sub PageBox_TakesDigitsAndControlKeysOnly()
        ' IsKeyNumeric returns True for the keys to drop, so a digit and Backspace give False.
        Assert.False(ModuleShare.IsKeyNumeric("7"c))
        Assert.False(ModuleShare.IsKeyNumeric(ChrW(Keys.Back)))
        Assert.True(ModuleShare.IsKeyNumeric("a"c))
    End Sub

    <Fact>
    Public Sub Zoom_ButtonsSetViewZoom()
        Dim f = NewPreview()
        f.Show()
        f.btnZoomFit.PerformClick()
        Assert.Equal(-1, f.ViewerControl1.ViewZoom)
        f.btnWidthFit.PerformClick()
        Assert.Equal(-2, f.ViewerControl1.ViewZoom)
        f.btnZoom100.PerformClick()
        Assert.Equal(100, f.ViewerControl1.ViewZoom)
        f.Close()
    End Sub

    <Fact>
    Public Sub Print_AcceptedDialogPrintsToPdfPrinter()
        ' The accepted print dialog prints to a PDF printer that writes into the PDF folder of the
        ' user profile; files already there are noted so that only the new one counts.
        Dim folder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim before = If(IO.Directory.Exists(folder), IO.Directory.GetFiles(folder), New String() {})
        Dim f = NewPreview()
        f.Show()
        Using AcceptDialogs()
            f.btnPrint.PerformClick()
        End Using
        f.Close()
        Dim printed As String() = {}
        ' Polls up to 60 times, 500 ms apart (30 seconds), until a new file ends with the PDF
        ' "%%EOF" marker.
        For i As Integer = 1 To 60
            If IO.Directory.Exists(folder) Then printed = IO.Directory.GetFiles(folder).Except(before).ToArray()
            If printed.Length > 0 AndAlso IO.File.ReadAllText(printed(0)).Contains("%%EOF") Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.Single(printed)
        ' "/Count 3" is the page count of the PDF's page tree; PrintOut keeps HasMorePages set
        ' while index < 3.
        Assert.Contains("/Count 3", IO.File.ReadAllText(printed(0)))
    End Sub

    <Fact>
    Public Sub Save_AcceptedDialogWritesOneSheetAPage_AndIsUnavailableWithoutEnableSave()
        ' A fresh random folder means the only Report.xls there is the one this save writes.
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        Dim f = NewPreview()
        f.Show()
        f.SaveFileDialog1.InitialDirectory = folder
        Using AcceptDialogs()
            f.btnSave.PerformClick()
        End Using
        f.Close()
        ' The file name comes from SaveFileName, which the form set to the document title, plus
        ' the .xls extension.
        Using stream = IO.File.OpenRead(IO.Path.Combine(folder, "Report.xls"))
            Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook(stream)
            Assert.Equal(3, book.NumberOfSheets)
            Assert.Equal("one", book.GetSheetAt(0).GetRow(0).GetCell(0).StringCellValue)
            ' SaveAs splits each page on vbCrLf, so "second line" lands in row 1 of sheet 2.
            Assert.Equal("second line", book.GetSheetAt(1).GetRow(1).GetCell(0).StringCellValue)
        End Using
        Dim unsaved = NewPreview(enableSave:=False)
        unsaved.Show()
        Assert.False(unsaved.btnSave.Available)
        unsaved.Close()
    End Sub

    <Fact>
    Public Sub Close_ButtonOnViewerToolBarClosesAndDisposesDialog()
        Dim f = NewPreview()
        Dim disposedByClick As Boolean
        ' ShowDialog blocks, so the click is made from a timer; the tick stops the timer first so
        ' that the click runs only once.
        Dim timer As New Timer With {.Interval = 500}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   Dim items = ViewerToolBar(f).Items
                                   items(items.Count - 1).PerformClick()
                                   disposedByClick = f.IsDisposed
                                   ' If the click did not dispose the form, this ends the modal
                                   ' loop so the test fails instead of hanging.
                                   If Not disposedByClick Then f.DialogResult = DialogResult.Cancel
                               End Sub
        timer.Start()
        f.ShowDialog()
        Assert.True(disposedByClick)
    End Sub

    <Fact>
    Public Sub Mdi_ChildFillsParentsClientArea()
        Using parent As New Form With {.IsMdiContainer = True, .Size = New Size(900, 700)}
            parent.Show()
            Dim f = NewPreview()
            f.MdiParent = parent
            f.Show()
            Application.DoEvents()
            Assert.Equal(Point.Empty, f.Location)
            Assert.Equal(f.GetMdiClient(parent).ClientRectangle.Size, f.Size)
            ' GetMdiClient gives Nothing both for no parent and for a form that is not an MDI
            ' container.
            Assert.Null(f.GetMdiClient(Nothing))
            Assert.Null(f.GetMdiClient(New Form()))
        End Using
    End Sub

    <Fact>
    Public Sub GetAllControls_ListsParentsBeforeChildrenWithoutTop()
        Dim top As New Panel(), a As New Panel(), a1 As New Label(), b As New Label()
        a.Controls.Add(a1)
        top.Controls.Add(a)
        top.Controls.Add(b)
        Dim f As New frmPreview()
        ' The expected order is a depth-first walk with each parent before its children: a, then
        ' a1, then b, and top itself is left out.
        Assert.Equal(New Control() {a, a1, b}, f.GetAllControls(top))
    End Sub
End Class
