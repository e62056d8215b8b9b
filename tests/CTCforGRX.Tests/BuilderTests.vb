Imports CTC_for_GRX

''' <summary>
''' Each test runs on the single GUI thread through Gui.Run and gets a fresh builder from Builder(),
''' which drops the default instance and clicks MainScreen's Continue_, so tests share MainScreen's
''' settings but never a builder.
''' </summary>
Public Class BuilderTests
    ' Sets the line's fields as a user would and clicks Add Line.
    Private Sub AddLine(b As Color_Table_Builder, type As String, value As Decimal, rgba As String, Optional rgba2 As String = "255 255 255 100")
        ' Nothing leaves ColorTypes untouched, which is how the missing-type test reaches the
        ' error dialog.
        If type IsNot Nothing Then b.ColorTypes.SelectedItem = type
        b.Value.Value = value
        Dim boxes = {b.R, b.G, b.B, b.A, b.R2, b.G2, b.B2, b.A2}
        ' The two colours are joined into eight numbers for R, G, B, A, R2, G2, B2, A2; a
        ' one-colour call still fills all eight, with the second colour defaulting to opaque
        ' white.
        Dim numbers = (rgba & " " & rgba2).Split(" "c)
        For i = 0 To 7
            boxes(i).Value = CDec(numbers(i))
        Next
        b.Add.PerformClick()
    End Sub

    Private Function Rows(b As Color_Table_Builder) As IEnumerable(Of String)
        ' Drops the grid's placeholder new row and joins the first four cells with "|", so a Color
        ' line at 10 from red to blue reads "Color: |10|255 0 0|0 0 255".
        Return b.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Take(4).Select(Function(c) c.Value)))
    End Function

    Private Function Swatch(b As Color_Table_Builder, row As Integer) As Color
        ' The swatch is the background colour of the row's ColorPreview cell.
        Return b.DataGridView1.Rows(row).Cells("ColorPreview").Style.BackColor
    End Function

    Private Function Palette() As String()
        ' Reads the text that Publish puts into Preview's default instance.
        Return Forms.Preview.PalFile.Lines
    End Function

    <Fact>
    Sub AddLineWritesEachColorType()
        Gui.Run(Sub()
                    Dim b = Builder()
                    AddLine(b, "Color", 10, "255 0 0 100", "0 0 255 100")
                    AddLine(b, "Color4", 20, "0 255 0 50", "0 0 255 40")
                    AddLine(b, "SolidColor", 30, "0 0 255 100", "255 0 0 100")
                    AddLine(b, "Color", 40, "9 9 9 100")
                    ' Color and SolidColor rows are expected to keep only RGB, while Color4 keeps
                    ' alpha for both colours; SolidColor, and the Color line left with the default
                    ' white second colour, have an empty fourth cell.
                    Assert.Equal({"Color: |10|255 0 0|0 0 255", "Color4: |20|0 255 0 50|0 0 255 40", "SolidColor: |30|0 0 255|", "Color: |40|9 9 9|"}, Rows(b))
                    ' Row 1 was added with alpha 50, yet its swatch is expected to be fully opaque
                    ' green.
                    Assert.Equal(Color.FromArgb(0, 255, 0), Swatch(b, 1))
                    ' After the last line at 40, the Value box's Minimum is expected to have risen
                    ' to 40.
                    Assert.Equal(40D, b.Value.Minimum)
                End Sub)
    End Sub

    <Fact>
    Sub AddLineWithoutColorTypeShowsTheError()
        Gui.Run(Sub()
                    Dim b = Builder()
                    ' Reply(OK) closes the error box, and each entry in said reads "caption:
                    ' message".
                    Dim said = Answering(Reply(DialogResult.OK), Sub() AddLine(b, Nothing, 0, "1 2 3 100"))
                    Assert.Equal({"CTCforGRX: ERROR: Unable to create line, required values missing. Please try again."}, said)
                    Assert.Empty(Rows(b))
                End Sub)
    End Sub

    <Fact>
    Sub RfColorAddsNoRowAndLeavesTheSwatches()
        Gui.Run(Sub()
                    Dim b = Builder()
                    ' With RF_Value checked, Add shows no dialog and adds no row.
                    b.RF_Value.Checked = True
                    Assert.Empty(Answering(Reply(DialogResult.OK), Sub() AddLine(b, "Color", 0, "1 2 3 100")))
                    b.RF_Value.Checked = False
                    AddLine(b, "Color", 5, "255 0 0 100")
                    b.RF_Value.Checked = True
                    ' This RF line must leave row 0's swatch red rather than repaint it with 7 8
                    ' 9.
                    AddLine(b, "Color", 5, "7 8 9 100")
                    Assert.Equal({"Color: |5|255 0 0|"}, Rows(b))
                    Assert.Equal(Color.FromArgb(255, 0, 0), Swatch(b, 0))
                End Sub)
    End Sub

    <Fact>
    Sub GetFromCursorSamplesTheScreenUntilClickedAgain()
        Gui.Run(Sub()
                    Dim b = Builder()
                    ' The borderless form covers 900–1100 by 700–900, so the cursor placed at
                    ' (1000, 800) sits over its known colour.
                    Using surface As New Form With {.BackColor = Color.FromArgb(10, 200, 30), .FormBorderStyle = FormBorderStyle.None,
                                                    .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(900, 700, 200, 200)}
                        surface.Show()
                        ' Pumping lets the surface paint before any pixel is sampled.
                        Pump(300)
                        Cursor.Position = New Point(1000, 800)
                        b.RGBA_Cursor.PerformClick()
                        Assert.Equal("Press Space Bar", b.RGBA_Cursor.Text)
                        ' The 2.5 s pump lets RGBA_timer ticks copy the pixel under the cursor
                        ' into R, G and B.
                        Pump(2500)
                        Assert.Equal({10D, 200D, 30D}, {b.R.Value, b.G.Value, b.B.Value})
                        b.RGBA_Cursor.PerformClick()
                        Assert.Equal("Get from Cursor", b.RGBA_Cursor.Text)
                        Assert.False(b.RGBA_timer.Enabled)
                    End Using
                End Sub)
    End Sub

    <Fact>
    Sub NextWritesThePalette()
        Gui.Run(Sub()
                    Choose(0, "BV", "KTS")
                    MainScreen.Step_.Value = 5
                    MainScreen.DecimalVal.Value = 1
                    Dim b = Builder()
                    AddLine(b, "Color", -10, "0 0 255 100")
                    AddLine(b, "Color", 20, "255 0 0 100", "0 255 0 100")
                    b.RF_Value.Checked = True
                    AddLine(b, "Color", 20, "128 0 128 100")
                    b.Publish.PerformClick()
                    ' KTS gives a scale of 1.94384, the RF line comes from the RF-checked entry,
                    ' and a one-colour line ends in two spaces while a two-colour line lists both
                    ' RGB triples.
                    Assert.Equal({";", ";  Created using Color Table Creator for GRX v1.2",
                                  ";  More information: http://www.colortables.example/color-table-creator.html", ";", "",
                                  "Product:     BV", "Units:       KTS", "Scale:       1.94384", "Offset:      0", "Step:        5",
                                  "Decimals:    1", "", "RF:          128 0 128", "", "Color:  -10 0 0 255  ", "Color:  20 255 0 0 0 255 0 "}, Palette())
                    ' MainScreen's default instance is shared with later tests, so Step and
                    ' Decimals are put back.
                    MainScreen.Step_.Value = 1
                    MainScreen.DecimalVal.Value = 0
                End Sub)
    End Sub

    <Fact>
    Sub ScaleAndOffsetFollowProductAndUnit()
        Gui.Run(Sub()
                    Dim b = Builder()
                    ' Program index, product, unit, Scale, Offset; mlcape has no branch and follows a conversion.
                    For Each line In {"2 850w KTS 1.94384 0", "2 2mt °F 1.8 32", "2 mehs IN 0.0393701 0", "2 mlcape J/kg 1 0",
                                      "2 mslp in/Hg 0.02953 0", "0 KDP °/NM 0.539957 0"}
                        Dim words = line.Split(" "c)
                        Choose(CInt(words(0)), words(1), words(2))
                        b.Publish.PerformClick()
                        ' Only the Scale and Offset lines are compared; for example, "2 2mt °F 1.8
                        ' 32" expects Scale 1.8 and Offset 32.
                        Assert.Equal({"Scale:       " & words(3), "Offset:      " & words(4)},
                                     Palette().Where(Function(l) l.StartsWith("Scale:") OrElse l.StartsWith("Offset:")))
                    Next
                End Sub)
    End Sub

    <Fact>
    Sub NextAgainShowsThePaletteOnce()
        Gui.Run(Sub()
                    Choose(0, "CC", "%")
                    Dim b = Builder()
                    AddLine(b, "Color", 1, "1 2 3 100")
                    b.Publish.PerformClick()
                    Dim once = Palette()
                    b.Publish.PerformClick()
                    ' A second Publish is expected to give the same text, with nothing appended.
                    Assert.Equal(once, Palette())
                End Sub)
    End Sub
End Class
