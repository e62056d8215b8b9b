Imports System.Net

''' <summary>
''' These tests use fresh MainScreen instances for update checks, and the shared default instance
''' for choosing products.
''' </summary>
Public Class MainScreenTests
    <Fact>
    Sub AsksAboutAnUpdateOnlyForAnotherVersion()
        Gui.Run(Sub()
                    ServeVersion("1.3")
                    Dim same As New CTC_for_GRX.MainScreen()
                    ' With the server offering 1.3, showing the screen opens no dialog.
                    Assert.Empty(Answering(Reply(DialogResult.No), AddressOf same.Show))
                    same.Hide()

                    ServeVersion("2.0")
                    Dim other As New CTC_for_GRX.MainScreen()
                    ' Offering 2.0 must open exactly one dialog, which Reply(No) declines.
                    Dim asked = Answering(Reply(DialogResult.No), AddressOf other.Show)
                    other.Hide()
                    Assert.Equal(1, asked.Count)
                    Assert.StartsWith("CTC Update Available: Color Table Creator for GRX v2.0 is available", asked(0))

                    ' With the update server out of reach the screen still opens, and asks nothing.
                    Dim proxy = WebRequest.DefaultWebProxy
                    ' The proxy is saved first and restored in Finally, so a failing assert can't
                    ' leave later tests pointed at port 1.
                    WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:1")
                    Dim offline As New CTC_for_GRX.MainScreen()
                    Try
                        Assert.Empty(Answering(Reply(DialogResult.No), AddressOf offline.Show))
                    Finally
                        WebRequest.DefaultWebProxy = proxy
                    End Try
                    Assert.True(offline.Visible)
                    offline.Hide()
                End Sub)
    End Sub

    <Fact>
    Sub ProgramFillsProductsAndProductFillsUnits()
        Gui.Run(Sub()
                    Dim main = MainScreen()
                    Dim programs = {main.GRL3, main.GR2A, main.GRE}
                    ' Expected product counts for GRL3, GR2A and GRE, in the order of the programs
                    ' array.
                    Dim counts = {14, 18, 54}
                    For i = 0 To 2
                        programs(i).Checked = True
                        Assert.Equal(counts(i), main.Product.Items.Count)
                    Next
                    ' Program index, product, and its units.
                    Dim cases = {
                        "2 br dBZ", "2 10mw KM/H KTS M/S MPH", "0 CC %", "2 snow3 CM FT IN MM", "0 ET KFT KM MI NM",
                        "0 HCA TYPE", "0 KDP °/KM °/MI °/NM", "0 VIL kg/m2", "0 ZDR DB", "1 NROT NROT", "1 PHI DEG",
                        "1 VILD kg/m3", "2 2mt K °C °F", "2 500h ft m", "2 700v ub/s", "2 srh1 m2/s2", "2 mlcape J/kg",
                        "2 mslp in/Hg mb", "2 rot 1/ks", "2 scp risk", "2 vis 256", "2 ptype"}
                    For Each line In cases
                        Dim words = line.Split(" "c)
                        Choose(CInt(words(0)), words(1))
                        ' Both lists are sorted ordinally, so the unit combo's order doesn't
                        ' matter; "2 ptype" expects an empty unit list.
                        Assert.Equal(words.Skip(2).OrderBy(Function(u) u, StringComparer.Ordinal), main.Unit.Items.Cast(Of String).OrderBy(Function(u) u, StringComparer.Ordinal))
                    Next
                End Sub)
    End Sub
End Class
