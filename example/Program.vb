' Opens PPLib's preview as a calling program does, on a report of three pages of text.
Module Program
    Sub Main()
        Dim form As New PPLib.frmPreview()
        form.DocumentTitle = "Example report"
        form.TotalPage = 3
        form.EnableSave = True
        form.ViewerControl1.Pages = New String() {
            "Page one" & vbCrLf & "The first page of the example report.",
            "Page two" & vbCrLf & "The second page of the example report.",
            "Page three" & vbCrLf & "The last page of the example report."}
        Application.Run(form)
    End Sub
End Module
