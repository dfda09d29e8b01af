' Shows a report viewer control as a preview window with paging, zoom, print, Excel save and
' close, and keeps the page box and the prev/next buttons in step with the viewer's current page.
' Callers set DocumentTitle, EnableSave and TotalPage before the form loads, because Load copies
' them into the caption, the viewer and the buttons. The buttons, PageUp/PageDown and the page box
' all move ViewerControl1.ViewPage and then rewrite the box as "page / total". The box remembers
' the last accepted page in beforePage and falls back to it when the typed text is not a number in
' range.
Imports System.Windows.Forms
Imports System.Collections.Generic

Public Class frmPreview
    ''' <summary>
    ''' Read in Load as the window caption, the viewer's save file name and its print document name,
    ''' so it must be set before the form is shown.
    ''' </summary>
    Private _documentTitle As String = ""
    ''' <summary>
    ''' Shows or hides btnSave in Load; changing it afterwards has no effect.
    ''' </summary>
    Private _enableSave As Boolean = True
    Public Property DocumentTitle() As String
        Get
            Return Me._documentTitle
        End Get
        Set(ByVal value As String)
            Me._documentTitle = value
        End Set
    End Property

    Public Property EnableSave() As Boolean
        Get
            Return Me._enableSave
        End Get
        Set(ByVal value As Boolean)
            Me._enableSave = value
        End Set
    End Property

    ''' <summary>
    ''' The viewer never sets this, so the caller must supply it; it is the upper bound for typed
    ''' page numbers and the right half of every "page / total" text.
    ''' </summary>
    Private _totalPage As Integer = 0
    Public Property TotalPage() As Integer
        Get
            Return Me._totalPage
        End Get
        Set(ByVal value As Integer)
            Me._totalPage = value
        End Set
    End Property


    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' WM_SYSCOMMAND with SC_CLOSE is also what Alt+F4 and the title-bar close box send, so the
        ' window only closes through the form's Close buttons, which call Me.Close directly.
        If m.Msg = &H112 And (m.WParam.ToInt32() And &HFFF0) = &HF060 Then
            'この検証は、SC_CLOSE かどうか調べている

            ' このメッセージは破棄する
        ElseIf m.Msg = &HA3 Then
            ' ダブルクリックを破棄する
        Else
            ' 上記以外のメッセージは通常通り処理する
            MyBase.WndProc(m)
        End If
    End Sub

    Private Sub frmPreview_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Follows the same steps as btnPrev_Click and btnNext_Click, so the keys behave exactly
        ' like the buttons.
        Select Case e.KeyCode
            Case Keys.PageUp
                If ViewerControl1.EnablePrevButton Then
                    ViewerControl1.ViewPage -= 1
                End If
                Me.textPage.Text = ViewerControl1.ViewPage.ToString & " / " & Me._totalPage.ToString
                btnPrev.Enabled = ViewerControl1.EnablePrevButton
                btnNext.Enabled = ViewerControl1.EnableNextButton
            Case Keys.PageDown
                If ViewerControl1.EnableNextButton Then
                    ViewerControl1.ViewPage += 1
                End If
                Me.textPage.Text = ViewerControl1.ViewPage.ToString & " / " & Me._totalPage.ToString
                btnPrev.Enabled = ViewerControl1.EnablePrevButton
                btnNext.Enabled = ViewerControl1.EnableNextButton
        End Select
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub frmPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ctrl As Windows.Forms.Control
        ' Finds the viewer's own toolstrip and adds a separator and a close button to it; the
        ' exact-type check skips ToolStrip subclasses, and Exit For stops after the first match.
        For Each ctrl In ViewerControl1.Controls
            If ctrl.GetType() Is GetType(Windows.Forms.ToolStrip) Then
                Dim sep As New Windows.Forms.ToolStripSeparator
                CType(ctrl, Windows.Forms.ToolStrip).Items.Add(sep)
                Dim button As New Windows.Forms.ToolStripButton("閉じる(&X)", My.Resources.imageClose)
                button.ImageAlign = ContentAlignment.MiddleCenter
                button.ImageTransparentColor = Color.White
                button.TextAlign = ContentAlignment.MiddleCenter
                AddHandler button.Click, AddressOf btnClose_Click
                CType(ctrl, Windows.Forms.ToolStrip).Items.Add(button)
                Exit For
            End If
        Next
        ViewerControl1.SaveFileName = Me.DocumentTitle
        ' Hides the form's own top panel, so the close button added to the viewer's toolstrip
        ' stands in for it.
        Me.PanelTop.Visible = False
        Me.Text = Me._documentTitle
        ViewerControl1.PrintDocumentName = Me._documentTitle

        Me.btnSave.Visible = Me._enableSave

        ' Works out the initial button states from ViewPage and _totalPage because no page has
        ' been turned yet; the later handlers ask the viewer instead. Example: page 1 of 3
        ' disables prev, enables next and shows "1 / 3".
        If Me.ViewerControl1.ViewPage > 1 Then
            Me.btnPrev.Enabled = True
        Else
            Me.btnPrev.Enabled = False
        End If

        If Me.ViewerControl1.ViewPage < Me._totalPage Then
            Me.btnNext.Enabled = True
        Else
            Me.btnNext.Enabled = False
        End If

        beforePage = Me.ViewerControl1.ViewPage

        Me.textPage.Text = beforePage.ToString & " / " & Me._totalPage.ToString
    End Sub

    Private Sub frmPreview_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' With no MdiParent, GetMdiClient returns Nothing and the window keeps its own size and
        ' position; otherwise it fills the MDI client area from the top-left corner.
        Dim mdi As MdiClient = GetMdiClient(MyBase.MdiParent)
        If Not mdi Is Nothing Then
            MyBase.Location = New Point(0, 0)
            MyBase.Size = mdi.ClientRectangle.Size
        End If
    End Sub

    ''' <summary>
    ''' Returns the first MdiClient among the direct children of f, or Nothing when f is Nothing or
    ''' has none.
    ''' </summary>
    Public Function GetMdiClient(ByVal f As Form) As MdiClient
        If Not f Is Nothing Then
            For Each c As Control In f.Controls
                If TypeOf c Is MdiClient Then
                    Return CType(c, MdiClient)
                End If
            Next
        End If
        Return Nothing
    End Function

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Prints only when SetPrinter returns True, and uses the document title as the print job
        ' name.
        If Me.ViewerControl1.SetPrinter(True, "") Then
            Me.ViewerControl1.PrintOut(Me._documentTitle)
        End If
    End Sub

    ''' <summary>
    ''' Walks the tree depth-first, adding each child before its descendants. Example: if top holds
    ''' A, which holds B, and then C, the result is A, B, C; top itself is not included.
    ''' </summary>
    Public Function GetAllControls(ByVal top As Control) As Control()
        Dim controls As New ArrayList()
        For Each child As Control In top.Controls
            controls.Add(child)
            controls.AddRange(GetAllControls(child))
        Next child
        Return DirectCast(controls.ToArray(GetType(Control)), Control())
    End Function

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        If ViewerControl1.EnablePrevButton Then
            ViewerControl1.ViewPage -= 1
        End If
        Me.textPage.Text = ViewerControl1.ViewPage.ToString & " / " & Me._totalPage.ToString
        btnPrev.Enabled = ViewerControl1.EnablePrevButton
        btnNext.Enabled = ViewerControl1.EnableNextButton
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If ViewerControl1.EnableNextButton Then
            ViewerControl1.ViewPage += 1
        End If
        Me.textPage.Text = ViewerControl1.ViewPage.ToString & " / " & Me._totalPage.ToString
        btnPrev.Enabled = ViewerControl1.EnablePrevButton
        btnNext.Enabled = ViewerControl1.EnableNextButton
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If btnSave.Enabled Then
            Me.SaveFileDialog1.Filter = "Microsoft Excel ﾌﾞｯｸ(*.xls)|*.xls"
            ' The caption was set to the document title in Load, so that title becomes the default
            ' file name.
            Me.SaveFileDialog1.FileName = Me.Text
            If Me.SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Refreshing before and after repaints the area the dialog covered, since the save
                ' runs on the UI thread.
                Me.Refresh()
                Me.ViewerControl1.SaveAs(Me.SaveFileDialog1.FileName, AdvanceSoftware.VBReport7.xlsVersion.Version2003)
                Me.Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The last accepted page: Load, textPage_Enter and a valid entry in the box set it, and
    ''' invalid input brings the viewer back to it.
    ''' </summary>
    Private beforePage As Integer
    ''' <summary>
    ''' beforePage takes the page shown, which the buttons and keys may have changed. The box then
    ''' shows the bare page number for editing.
    ''' </summary>
    Private Sub textPage_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles textPage.Enter
        beforePage = ViewerControl1.ViewPage
        textPage.Text = ViewerControl1.ViewPage.ToString
    End Sub

    Private Sub textPage_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles textPage.Leave
        ' Accepts the text only as a whole page between 1 and _totalPage; otherwise the viewer
        ' goes back to beforePage. Example: with 5 pages and beforePage 2, typing 9 leaves page 2
        ' and shows "2 / 5". CInt rounds, so "2.5" becomes 2.
        If IsNumeric(textPage.Text) Then
            If CInt(textPage.Text) >= 1 And CInt(textPage.Text) <= Me._totalPage Then
                beforePage = CInt(textPage.Text)
            End If
        End If
        ViewerControl1.ViewPage = beforePage
        textPage.Text = beforePage.ToString & " / " & Me._totalPage.ToString
    End Sub

    Private Sub textPage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textPage.KeyPress
        ' ModuleShare.IsKeyNumeric decides whether the key is dropped before it reaches the box.
        e.Handled = ModuleShare.IsKeyNumeric(e.KeyChar)
        ' Enter commits the entry with the same rules as textPage_Leave, but focus stays in the
        ' box.
        If Asc(e.KeyChar) = Keys.Enter Then
            If IsNumeric(textPage.Text) Then
                If CInt(textPage.Text) >= 1 And CInt(textPage.Text) <= Me._totalPage Then
                    beforePage = CInt(textPage.Text)
                End If
            End If
            ViewerControl1.ViewPage = beforePage
            textPage.Text = beforePage.ToString & " / " & Me._totalPage.ToString
        End If
    End Sub

    Private Sub btnZoom100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoom100.Click
        ViewerControl1.ViewZoom = 100
    End Sub

    Private Sub btnZoomFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomFit.Click
        ' The fit buttons pass negative values, and the viewer decides what they mean; btnZoom100
        ' passes a plain percentage.
        ViewerControl1.ViewZoom = -1
    End Sub

    Private Sub btnWidthFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWidthFit.Click
        ViewerControl1.ViewZoom = -2
    End Sub

    Private Sub frmPreview_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the form and its viewer as soon as it closes, so a closed instance cannot be
        ' shown again and a new one is needed.
        Me.Dispose()
    End Sub

End Class
