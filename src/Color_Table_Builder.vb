''' <summary>
''' Builds a colour table: the user picks a colour type, a threshold value and one or two RGB or
''' RGBA colours, and each Add appends a row to a grid, while an RF colour is kept apart in a field.
''' Publish first sets Scale and Offset from the product and unit chosen on MainScreen, then writes
''' a text palette into Preview.PalFile from those fields, MainScreen's step and decimal settings
''' and the grid rows. Two timers can copy the screen pixel under the cursor into either colour
''' group. The selected colour type decides whether the alpha boxes and the second colour group are
''' enabled.
''' </summary>
Public Class Color_Table_Builder

    Private Sub RGBA_ValueChanged(sender As Object, e As EventArgs) Handles R.ValueChanged, G.ValueChanged, B.ValueChanged, A.ValueChanged
        ' The swatch is built from R, G and B only, so it is always opaque; a change to A just
        ' redraws the same colour.
        RGBA_preview.BackColor = Color.FromArgb(CInt(R.Value), CInt(G.Value), CInt(B.Value))
    End Sub

    Private Sub RGBA2_ValueChanged(sender As Object, e As EventArgs) Handles R2.ValueChanged, G2.ValueChanged, B2.ValueChanged, A2.ValueChanged
        RGBA2_preview.BackColor = Color.FromArgb(CInt(R2.Value), CInt(G2.Value), CInt(B2.Value))
    End Sub

    ''' <summary>
    ''' Holds the RF colour as "R G B". Each RF Add overwrites it, and it lasts until the form
    ''' closes. returnPalFile writes an RF line only when it is non-empty, and an unset string
    ''' compares equal to "" in VB.
    ''' </summary>
    Dim RFrgb As String
    ''' <summary>
    ''' Any exception here, such as ColorTypes having no selection so Contains is called on Nothing,
    ''' is caught and only shows the message, and no row is added.
    ''' </summary>
    Private Sub AddLine_Click(sender As Object, e As EventArgs) Handles Add.Click
        Try
            ' In RF mode no grid row is made; only the first colour group is kept, in the RFrgb
            ' field.
            If RF_Value.Checked Then
                RFrgb = R.Value & " " & G.Value & " " & B.Value
            Else
                Dim RGBA_text As String
                Dim RGBA2_text As String
                ' A colour type whose text contains "4" takes four channels, for example "10 20 30
                ' 255". Any other type takes three.
                If ColorTypes.SelectedItem.Contains("4") Then
                    RGBA_text = R.Value & " " & G.Value & " " & B.Value & " " & A.Value
                    RGBA2_text = R2.Value & " " & G2.Value & " " & B2.Value & " " & A2.Value
                Else
                    RGBA_text = R.Value & " " & G.Value & " " & B.Value
                    RGBA2_text = R2.Value & " " & G2.Value & " " & B2.Value
                End If
                If ColorTypes.SelectedItem.Contains("Solid") Then
                    DataGridView1.Rows.Add(New String() {ColorTypes.SelectedItem.ToString & ": ", Value.Value, RGBA_text})
                ElseIf RGBA2_text = "255 255 255" Or RGBA2_text = "255 255 255 100" Then
                    DataGridView1.Rows.Add(New String() {ColorTypes.SelectedItem.ToString & ": ", Value.Value, RGBA_text})
                Else
                    DataGridView1.Rows.Add(New String() {ColorTypes.SelectedItem.ToString & ": ", Value.Value, RGBA_text, RGBA2_text})
                End If
                ' RowCount - 2 steps over the trailing new-row placeholder, the same row
                ' returnPalFile skips with IsNewRow, and lands on the row just added. Its preview
                ' cell takes the first colour's RGB.
                DataGridView1.Rows(DataGridView1.RowCount - 2).Cells("ColorPreview").Style.BackColor = _
                    Color.FromArgb(CInt(R.Value), CInt(G.Value), CInt(B.Value))
            End If
            ' Raising the minimum to the current value stops a later line from using a lower
            ' value. After adding at 10, the box can't go below 10, so the rows stay in ascending
            ' order.
            Value.Minimum = Value.Value
        Catch ex As Exception
            MsgBox("ERROR: Unable to create line, required values missing. Please try again.")
        End Try
    End Sub

    Private Sub ColorTypes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ColorTypes.SelectedIndexChanged
        ' Contains is late-bound on the selected object; the same "4" and "Solid" text tests are
        ' repeated in AddLine_Click to build the row.
        If ColorTypes.SelectedItem.Contains("4") Then
            A.Enabled = True
            A2.Enabled = True
        Else
            A.Enabled = False
            A2.Enabled = False
        End If
        If ColorTypes.SelectedItem.Contains("Solid") Then
            RGBA2.Enabled = False
        Else
            RGBA2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' MainScreen's step and decimal settings become the value box's increment and precision. The
    ''' alpha boxes and the second colour group start disabled to match a form with no colour type
    ''' chosen yet.
    ''' </summary>
    Private Sub Color_Table_Builder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TopMost = False
        Value.Increment = MainScreen.Step_.Value
        Value.DecimalPlaces = CInt(MainScreen.DecimalVal.Value)
        A.Enabled = False
        A2.Enabled = False
        RGBA2.Enabled = False
    End Sub

    Private Sub Publish_Click(sender As Object, e As EventArgs) Handles Publish.Click
        ' Order matters: returnPalFile prints the Scale and Offset fields, which only returnUnit
        ' fills in, so running it first would print values left from an earlier publish.
        returnUnit()
        returnPalFile()
    End Sub

    Private Sub RGBA_Cursor_Click(sender As Object, e As EventArgs) Handles RGBA_Cursor.Click
        ' The button text doubles as the on/off state. A focused button is also clicked by the
        ' space bar, so pressing space stops the sampling and leaves the last colour in the boxes.
        If RGBA_Cursor.Text = "Get from Cursor" Then
            RGBA_timer.Start()
            RGBA_Cursor.Text = "Press Space Bar"
        Else
            RGBA_timer.Stop()
            RGBA_Cursor.Text = "Get from Cursor"
        End If
    End Sub
    Private Sub RGBA2_Cursor_Click(sender As Object, e As EventArgs) Handles RGBA2_Cursor.Click
        If RGBA2_Cursor.Text = "Get from Cursor" Then
            RGBA2_timer.Start()
            RGBA2_Cursor.Text = "Press Space Bar"
        Else
            RGBA2_timer.Stop()
            RGBA2_Cursor.Text = "Get from Cursor"
        End If
    End Sub
    ''' <summary>
    ''' Captures the bounds of the screen that contains point (0,0). If anything throws, the
    ''' function ends without a Return and gives Nothing, which makes the caller's GetPixel throw.
    ''' </summary>
    Function MakeScreenShot() As Bitmap
        Try
            Dim Bitmap As Bitmap
            'get the screen coordinates
            Dim rect As Rectangle = Screen.GetBounds(Point.Empty)
            Bitmap = New Bitmap(rect.Width, rect.Height) 'make the bitmap
            Using g As Graphics = Graphics.FromImage(Bitmap)  'the graphics from the bitmap
                'get the screen actual screen content
                g.CopyFromScreen(Point.Empty, Point.Empty, rect.Size)
            End Using
            Return Bitmap 'return the screenshot
        Catch ex As Exception
        End Try
    End Function

    Private Sub RGBA_timer_Tick(sender As Object, e As EventArgs) Handles RGBA_timer.Tick
        Try
            ' A fresh full-screen bitmap is taken on every tick and disposed as soon as the one
            ' pixel is read.
            Dim Screenshot As Bitmap = Me.MakeScreenShot()
            Dim Loc_Cursor As Point = Cursor.Position
            ' Cursor.Position is in screen coordinates, so a cursor outside the captured screen,
            ' for example on another monitor, makes GetPixel throw, and the catch sets the colour
            ' to black.
            Dim Clr_Cursor As Color = Screenshot.GetPixel(Loc_Cursor.X, Loc_Cursor.Y)
            Screenshot.Dispose()
            R.Value = Clr_Cursor.R
            G.Value = Clr_Cursor.G
            B.Value = Clr_Cursor.B
        Catch ex As Exception
            R.Value = 0
            G.Value = 0
            B.Value = 0
        End Try
    End Sub
    Private Sub RGBA2_timer_Tick(sender As Object, e As EventArgs) Handles RGBA2_timer.Tick
        Try
            Dim Screenshot As Bitmap = Me.MakeScreenShot()
            Dim Loc_Cursor As Point = Cursor.Position
            Dim Clr_Cursor As Color = Screenshot.GetPixel(Loc_Cursor.X, Loc_Cursor.Y)
            Screenshot.Dispose()
            R2.Value = Clr_Cursor.R
            G2.Value = Clr_Cursor.G
            B2.Value = Clr_Cursor.B
        Catch ex As Exception
            R2.Value = 0
            G2.Value = 0
            B2.Value = 0
        End Try
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        End
    End Sub
    ''' <summary>
    ''' Filled in by returnUnit and read by returnPalFile; they keep their values between publishes.
    ''' </summary>
    Dim Scale As Double, Offset As Double
    ''' <summary>
    ''' Scale and Offset turn a value in the product's base unit into the chosen unit as value ×
    ''' Scale + Offset. For example, 20 °C × 1.8 + 32 = 68 °F, and 10 m/s × 2.23694 ≈ 22.4 MPH. If
    ''' no product or unit branch matches, the value is already in the unit shown: Scale 1, Offset 0.
    ''' </summary>
    Sub returnUnit()
        Try
            ' The reset comes first, so a product or unit that no branch matches publishes 1 and 0
            ' rather than values from an earlier run.
            Scale = 1 : Offset = 0
            If MainScreen.Product.SelectedItem = "BR" Or MainScreen.Product.SelectedItem = "ZDR" Or MainScreen.Product.SelectedItem = "VIL" _
                Or MainScreen.Product.SelectedItem = "HCA" Or MainScreen.Product.SelectedItem = "VILD" Or MainScreen.Product.SelectedItem = "HCAS" _
                Or MainScreen.Product.SelectedItem = "PHI" Or MainScreen.Product.SelectedItem = "POSH" Or MainScreen.Product.SelectedItem = "BR" _
                Or MainScreen.Product.SelectedItem = "br" Or MainScreen.Product.SelectedItem = "zr" Or MainScreen.Product.SelectedItem = "ir" _
                Or MainScreen.Product.SelectedItem = "ip" Or MainScreen.Product.SelectedItem = "ra" Or MainScreen.Product.SelectedItem = "sn" _
                Or MainScreen.Product.SelectedItem = "IP" Or MainScreen.Product.SelectedItem = "RA" Or MainScreen.Product.SelectedItem = "SN" Then
                Scale = 1 : Offset = 0
            ElseIf MainScreen.Product.SelectedItem = "BV" Or MainScreen.Product.SelectedItem = "SRV" _
                Or MainScreen.Product.SelectedItem = "SW" Or MainScreen.Product.SelectedItem = "10mw" Or MainScreen.Product.SelectedItem = "300w" _
                Or MainScreen.Product.SelectedItem = "500w" Or MainScreen.Product.SelectedItem = "700w" Or MainScreen.Product.SelectedItem = "850w" _
                Or MainScreen.Product.SelectedItem = "ebwd" Then
                If MainScreen.Unit.SelectedItem = "M/S" Then
                    Scale = 1
                    Offset = 0
                ElseIf MainScreen.Unit.SelectedItem = "MPH" Then
                    Scale = 2.23694
                    Offset = 0
                ElseIf MainScreen.Unit.SelectedItem = "KTS" Then
                    Scale = 1.94384
                    Offset = 0
                ElseIf MainScreen.Unit.SelectedItem = "KM/H" Then
                    Scale = 3.6
                    Offset = 0
                End If
            ElseIf MainScreen.Product.SelectedItem = "CC" Then
                ' CC uses a factor of 100 whatever unit is chosen, so 0.35 is written as 35.
                Scale = 100 : Offset = 0
            ElseIf MainScreen.Product.SelectedItem = "DOD" Or MainScreen.Product.SelectedItem = "DSD" Or MainScreen.Product.SelectedItem = "OHP" _
                Or MainScreen.Product.SelectedItem = "STP" Or MainScreen.Product.SelectedItem = "MEHS" Or MainScreen.Product.SelectedItem = "snow3" _
                Or MainScreen.Product.SelectedItem = "snow6" Or MainScreen.Product.SelectedItem = "snowd" Or MainScreen.Product.SelectedItem = "mehs" Then
                If MainScreen.Unit.SelectedItem = "MM" Then
                    Scale = 1 : Offset = 0
                ElseIf MainScreen.Unit.SelectedItem = "CM" Then
                    Scale = 0.1 : Offset = 0
                ElseIf MainScreen.Unit.SelectedItem = "IN" Then
                    ' Millimetres to inches: 25.4 mm × 0.0393701 ≈ 1.0 in.
                    Scale = 0.0393701
                    Offset = 0
                ElseIf MainScreen.Unit.SelectedItem = "FT" Then
                    Scale = 0.00328084
                    Offset = 0
                End If
            ElseIf MainScreen.Product.SelectedItem = "ET" Then
                If MainScreen.Unit.SelectedItem = "KFT" Then
                    ' The base unit here is km (see the KM branch), so 2 km × 3.28084 ≈ 6.56 kft.
                    Scale = 3.28084
                    Offset = 0
                ElseIf MainScreen.Unit.SelectedItem = "MI" Then
                    Scale = 0.621371
                    Offset = 0
                ElseIf MainScreen.Unit.SelectedItem = "KM" Then
                    Scale = 1
                    Offset = 0
                ElseIf MainScreen.Unit.SelectedItem = "NM" Then
                    Scale = 0.539957
                    Offset = 0
                End If
            ElseIf MainScreen.Product.SelectedItem = "KDP" Then
                If MainScreen.Unit.SelectedItem = "°/KM" Then
                    Scale = 1
                    Offset = 0
                ElseIf MainScreen.Unit.SelectedItem = "°/MI" Then
                    Scale = 0.621371
                    Offset = 0
                ElseIf MainScreen.Unit.SelectedItem = "°/NM" Then
                    Scale = 0.539957
                    Offset = 0
                End If
            ElseIf MainScreen.Product.SelectedItem = "mslp" Then
                If MainScreen.Unit.SelectedItem = "mb" Then
                    Scale = 1
                    Offset = 0
                ElseIf MainScreen.Unit.SelectedItem = "in/Hg" Then
                    ' Millibars to inches of mercury: 1013 mb × 0.02953 ≈ 29.91.
                    Scale = 0.02953
                    Offset = 0
                End If
            ElseIf MainScreen.Product.SelectedItem = "300h" Or MainScreen.Product.SelectedItem = "500h" Or MainScreen.Product.SelectedItem = "700h" _
                Or MainScreen.Product.SelectedItem = "850h" Or MainScreen.Product.SelectedItem = "mllcl" Or MainScreen.Product.SelectedItem = "mllfc" Then
                If MainScreen.Unit.SelectedItem = "m" Then
                    Scale = 1
                    Offset = 0
                ElseIf MainScreen.Unit.SelectedItem = "ft" Then
                    Scale = 3.28084
                    Offset = 0
                End If
            ElseIf MainScreen.Product.SelectedItem = "2mt" Or MainScreen.Product.SelectedItem = "2md" Or MainScreen.Product.SelectedItem = "700t" _
                Or MainScreen.Product.SelectedItem = "850t" Or MainScreen.Product.SelectedItem = "850d" Then
                If MainScreen.Unit.SelectedItem = "°C" Then
                    Scale = 1
                    Offset = 0
                ElseIf MainScreen.Unit.SelectedItem = "°F" Then
                    Scale = 1.8
                    Offset = 32
                ElseIf MainScreen.Unit.SelectedItem = "K" Then
                    Scale = 1
                    ' Kelvin uses a whole-number offset: 20 °C × 1 + 273 = 293 K.
                    Offset = 273
                End If
            End If
        Catch ex As Exception
            MsgBox("An error has occurred during unit conversions", vbCritical)
        End Try
    End Sub

    Sub returnPalFile()
        ' Any exception, for instance MainScreen.Unit having no selection so ToString is called on
        ' Nothing, stops the text partway and shows the error message without opening Preview.
        Try
            ' Each click shows the current palette alone.
            Preview.PalFile.Clear()
            ' Lines starting with ";" form a comment header, followed by key and value lines
            ' padded to one column.
            Preview.PalFile.AppendText(";")
            Preview.PalFile.AppendText(vbNewLine & ";  Created using Color Table Creator for GRX v1.2")
            Preview.PalFile.AppendText(vbNewLine & ";  More information: http://www.colortables.example/color-table-creator.html")
            Preview.PalFile.AppendText(vbNewLine & ";")
            Preview.PalFile.AppendText(vbNewLine)
            Preview.PalFile.AppendText(vbNewLine & "Product:     " & MainScreen.Product.SelectedItem.ToString)
            Preview.PalFile.AppendText(vbNewLine & "Units:       " & MainScreen.Unit.SelectedItem.ToString)
            ' Scale and Offset are turned into text by VB's default number-to-string conversion,
            ' for example 2.23694 or 0.0393701.
            Preview.PalFile.AppendText(vbNewLine & "Scale:       " & Scale)
            Preview.PalFile.AppendText(vbNewLine & "Offset:      " & Offset)
            Preview.PalFile.AppendText(vbNewLine & "Step:        " & MainScreen.Step_.Value)
            Preview.PalFile.AppendText(vbNewLine & "Decimals:    " & MainScreen.DecimalVal.Value)
            Preview.PalFile.AppendText(vbNewLine)

            If RFrgb <> "" Then
                Preview.PalFile.AppendText(vbNewLine & "RF:          " & RFrgb)
            End If
            Preview.PalFile.AppendText(vbNewLine)
            For Each row As DataGridViewRow In DataGridView1.Rows
                If Not row.IsNewRow Then
                    Dim dataItems As String = String.Empty
                    ' Each cell value is followed by one space and the last space is removed. A
                    ' row of "Solid: ", 10 and "255 0 0" gives "Solid:  10 255 0 0", with two
                    ' spaces after the colon, because the label already ends in a space. An empty
                    ' cell adds only its space.
                    For index As Integer = 0 To (row.Cells.Count - 1)
                        dataItems &= row.Cells(index).Value & " "
                    Next
                    Preview.PalFile.AppendText(vbNewLine & dataItems.Remove(dataItems.Length - 1, 1))
                End If
            Next
            ' Show is called only after the whole text is written, so the preview opens with the
            ' complete palette.
            Preview.Show()
        Catch ex As Exception
            MsgBox("An error has occurred while generating the palate file", vbCritical)
        End Try

    End Sub

    Private Sub Value_ValueChanged(sender As Object, e As EventArgs) Handles Value.ValueChanged

    End Sub
End Class
