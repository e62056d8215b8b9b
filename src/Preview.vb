Imports System.Text
Imports System.IO
''' <summary>
''' Nothing is written unless the user confirms a path.
''' </summary>
Public Class Preview

    Private Sub Publish_Click(sender As Object, e As EventArgs) Handles Publish.Click

        Dim dialog = New SaveFileDialog()
        dialog.InitialDirectory = "C:\Program Files (x86)\Example Software\WSV3\palettes"
        dialog.DefaultExt = "*.pal"
        dialog.Filter = "Color Palette Files|*.pal"

        If dialog.ShowDialog() = DialogResult.OK Then

            Dim utf8noBom As UTF8Encoding = New UTF8Encoding(False)
            ' False means an existing file is overwritten rather than appended to, and the encoder
            ' emits no byte-order mark.
            Dim objWriter As New IO.StreamWriter(dialog.FileName, False, utf8noBom)
            objWriter.Write(PalFile.Text)
            objWriter.Close()

        End If

    End Sub


    ''' <summary>
    ''' End stops the whole application, not only this form.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        End
    End Sub
End Class
