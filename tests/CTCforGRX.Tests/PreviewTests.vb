Imports System.IO
Imports System.Text

Public Class PreviewTests
    ' Types a path into the save dialog and confirms it, or cancels it, as a user would.
    Private Function Save(path As String, confirm As Boolean) As Action(Of Form)
        Return Sub(dialog)
                   ' The path is typed into whichever control has focus when the timer finds the
                   ' dialog.
                   dialog.ActiveControl.Text = path
                   CType(If(confirm, dialog.AcceptButton, dialog.CancelButton), Button).PerformClick()
               End Sub
    End Function

    <Fact>
    Sub FinishSavesTheTextToTheChosenFile()
        Gui.Run(Sub()
                    Dim folder = TempFolder()
                    Dim preview = Forms.Preview
                    preview.PalFile.Text = ";  é" & vbNewLine & "Product:     BV"
                    preview.Show()
                    Answering(Save(Path.Combine(folder, "table.pal"), True), AddressOf preview.Publish.PerformClick)
                    ' The file must hold the text as UTF-8 without a byte-order mark, so é takes
                    ' two bytes and no preamble comes first.
                    Assert.Equal(New UTF8Encoding(False).GetBytes(preview.PalFile.Text), File.ReadAllBytes(Path.Combine(folder, "table.pal")))
                    Answering(Save(Path.Combine(folder, "other.pal"), False), AddressOf preview.Publish.PerformClick)
                    ' Cancelling the second save must write nothing, leaving table.pal as the only
                    ' file.
                    Assert.Equal({Path.Combine(folder, "table.pal")}, Directory.GetFiles(folder))
                End Sub)
    End Sub
End Class
