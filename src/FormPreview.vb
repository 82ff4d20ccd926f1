''' <summary>
''' Print preview of FormPrint's document, one page at a time. OkF is True only when closed through
''' 印刷; FormPrint then prints the document.
''' </summary>
Friend Class FormPreview
	Inherits System.Windows.Forms.Form

	''' <summary>The document's print controller from before the preview.</summary>
	Private Controller As Printing.PrintController

	Private Sub FormPreview_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
		' The preview puts its own controller on the document and, under Mono, leaves it there, so
		' the one from before goes back when the dialog closes; else the print after it is only
		' previewed again.
		If Not Visible Then
			PrintPreviewControl1.Document.PrintController = Controller
			Exit Sub
		End If
		' The dialog is hidden, not disposed, when it closes, so each showing starts over here, and
		' the pages are drawn again (under Mono a new Document alone leaves the old pages).
		Controller = PrintPreviewControl1.Document.PrintController
		' Mono's preview keeps a controller with a status dialog (as its PrintDialog leaves) and so
		' prints instead; it replaces a plain one with its own.
		PrintPreviewControl1.Document.PrintController = New Printing.StandardPrintController
		OkF = False
		PrintPreviewControl1.StartPage = 0
		PrintPreviewControl1.InvalidatePreview()
		ShowPage()
	End Sub

	''' <summary>Called after the last preview page is drawn: PageN bounds the page buttons.</summary>
	Public Sub SetPageN()
		ShowPage()
	End Sub

	Private Sub ShowPage()
		Dim P As Integer = PrintPreviewControl1.StartPage + 1
		lblPage.Text = P & "/" & PageN
		mnuPrev.Enabled = P > 1
		mnuNext.Enabled = P < PageN
	End Sub

	Private Sub mnuPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrev.Click, mnuNext.Click
		If sender Is mnuPrev Then
			PrintPreviewControl1.StartPage -= 1
		Else
			PrintPreviewControl1.StartPage += 1
		End If
		ShowPage()
	End Sub

	Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
		OkF = True
		Close()
	End Sub

	Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClose.Click
		Close()
	End Sub
End Class
