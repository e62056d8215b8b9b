Imports System.Xml

''' <summary>
''' Lets the user pick a product group, then a product code, then a unit, and opens
''' Color_Table_Builder when asked to continue. Each of the three group handlers refills Product
''' with a fixed list of codes. A change of selection in Product then refills Unit through a single
''' ElseIf chain keyed on the exact code string, so that handler is the only link between the two
''' lists. Loading the form first runs a synchronous version check against an XML file fetched over
''' HTTP, then closes StartUp. Both Cancel and closing this form end the whole process with End.
''' </summary>
Public Class MainScreen

    Private Sub GRL3_CheckedChanged(sender As Object, e As EventArgs) Handles GRL3.CheckedChanged
        ' CheckedChanged is raised on unchecking as well as checking, so this list is rebuilt in
        ' both cases. Clearing first stops codes from a previously chosen group from piling up
        ' alongside these.
        Product.Items.Clear()

        Product.Items.Add("BR")
        Product.Items.Add("BV")
        Product.Items.Add("CC")
        Product.Items.Add("DOD")
        Product.Items.Add("DSD")
        Product.Items.Add("ET")
        Product.Items.Add("HCA")
        Product.Items.Add("KDP")
        Product.Items.Add("OHP")
        Product.Items.Add("SRV")
        Product.Items.Add("STP")
        Product.Items.Add("SW")
        Product.Items.Add("VIL")
        Product.Items.Add("ZDR")

    End Sub

    Private Sub GR2A_CheckedChanged(sender As Object, e As EventArgs) Handles GR2A.CheckedChanged
        ' Several codes here also appear in the GRL3 list, such as BR, BV, CC and SRV, so they
        ' reuse the same Unit branches. HCAS, MEHS, NROT, PHI, POSH and VILD have branches of
        ' their own.
        Product.Items.Clear()

        Product.Items.Add("BR")
        Product.Items.Add("RA")
        Product.Items.Add("SN")
        Product.Items.Add("IP")
        Product.Items.Add("BV")
        Product.Items.Add("CC")
        Product.Items.Add("ET")
        Product.Items.Add("HCAS")
        Product.Items.Add("KDP")
        Product.Items.Add("MEHS")
        Product.Items.Add("NROT")
        Product.Items.Add("PHI")
        Product.Items.Add("POSH")
        Product.Items.Add("SRV")
        Product.Items.Add("SW")
        Product.Items.Add("VIL")
        Product.Items.Add("VILD")
        Product.Items.Add("ZDR")
    End Sub

    Private Sub GRE_CheckedChanged(sender As Object, e As EventArgs) Handles GRE.CheckedChanged
        Product.Items.Clear()

        ' Codes in this group are lowercase, which is why Product_SelectedIndexChanged tests
        ' lowercase spellings such as br, ip and ra alongside the uppercase ones from the other
        ' two groups.
        Product.Items.Add("2mt")
        Product.Items.Add("2md")
        Product.Items.Add("10mw")
        Product.Items.Add("300h")
        Product.Items.Add("300w")
        Product.Items.Add("500h")
        Product.Items.Add("500w")
        Product.Items.Add("700h")
        Product.Items.Add("700t")
        Product.Items.Add("700v")
        Product.Items.Add("700w")
        Product.Items.Add("850d")
        Product.Items.Add("850h")
        Product.Items.Add("850t")
        Product.Items.Add("850w")
        Product.Items.Add("br")
        Product.Items.Add("cats1")
        Product.Items.Add("ebwd")
        Product.Items.Add("ersh")
        Product.Items.Add("ip")
        Product.Items.Add("ir")
        Product.Items.Add("mehs")
        Product.Items.Add("mlcape")
        Product.Items.Add("mlcin")
        Product.Items.Add("mllcl")
        Product.Items.Add("mllfc")
        Product.Items.Add("mslp")
        Product.Items.Add("mucape")
        Product.Items.Add("mucin")
        Product.Items.Add("phail")
        Product.Items.Add("prob")
        Product.Items.Add("ptor")
        Product.Items.Add("ptype")
        Product.Items.Add("pwind")
        Product.Items.Add("pxhail")
        Product.Items.Add("pxtor")
        Product.Items.Add("pxwind")
        Product.Items.Add("ra")
        Product.Items.Add("rot")
        Product.Items.Add("sbcape")
        Product.Items.Add("sbcin")
        Product.Items.Add("scp")
        Product.Items.Add("sn")
        Product.Items.Add("snow3")
        Product.Items.Add("snow6")
        Product.Items.Add("snowd")
        Product.Items.Add("srh1")
        Product.Items.Add("stp")
        Product.Items.Add("svrh")
        Product.Items.Add("torh")
        Product.Items.Add("uphl")
        Product.Items.Add("vis")
        Product.Items.Add("wv")
        Product.Items.Add("zr")
    End Sub

    ' Conditional that assigns correct units to product
    Private Sub Product_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Product.SelectedIndexChanged
        ' Unit is emptied before any branch runs, so a code that matches no branch, or one that
        ' leaves through Exit Sub, ends with Unit holding no entries. Matching compares the whole
        ' string. For example, selecting 850w skips the first branch and lands in the second,
        ' giving M/S, MPH, KTS and KM/H in that order.
        Unit.Items.Clear()

        ' For Reflectivity based products
        If Product.SelectedItem = "BR" _
            Or Product.SelectedItem = "br" _
            Or Product.SelectedItem = "RA" _
            Or Product.SelectedItem = "SN" _
            Or Product.SelectedItem = "IP" _
            Or Product.SelectedItem = "zr" _
            Or Product.SelectedItem = "ir" _
            Or Product.SelectedItem = "ip" _
            Or Product.SelectedItem = "ra" _
            Or Product.SelectedItem = "sn" Then
            ' Or evaluates every comparison instead of stopping at the first true one. The result
            ' is unchanged, because only the first ElseIf whose condition holds adds its units.
            Unit.Items.Add("dBZ")
            ' For Velocity based products
        ElseIf Product.SelectedItem = "BV" _
            Or Product.SelectedItem = "10mw" _
            Or Product.SelectedItem = "300w" _
            Or Product.SelectedItem = "500w" _
            Or Product.SelectedItem = "700w" _
            Or Product.SelectedItem = "850w" _
            Or Product.SelectedItem = "ebwd" Then
            Unit.Items.Add("M/S")
            Unit.Items.Add("MPH")
            Unit.Items.Add("KTS")
            Unit.Items.Add("KM/H")
            ' For Correlation Coefficient based products
        ElseIf Product.SelectedItem = "CC" Then
            Unit.Items.Add("%")
            ' For Storm Total Snowfall based products
        ElseIf Product.SelectedItem = "DOD" _
            Or Product.SelectedItem = "DSD" _
            Or Product.SelectedItem = "snow3" _
            Or Product.SelectedItem = "snow6" _
            Or Product.SelectedItem = "snowd" Then
            Unit.Items.Add("MM")
            Unit.Items.Add("IN")
            Unit.Items.Add("CM")
            Unit.Items.Add("FT")
        ElseIf Product.SelectedItem = "ET" Then
            Unit.Items.Add("KFT")
            Unit.Items.Add("MI")
            Unit.Items.Add("KM")
            Unit.Items.Add("NM")
            ' For Hydrometeor Classification based products
        ElseIf Product.SelectedItem = "HCA" Then
            Unit.Items.Add("TYPE")
            ' For Differential Phase based products
        ElseIf Product.SelectedItem = "KDP" Then
            Unit.Items.Add("°/KM")
            Unit.Items.Add("°/MI")
            Unit.Items.Add("°/NM")
            ' For Storm Total Precipitation based produtcs
        ElseIf Product.SelectedItem = "OHP" Then
            Unit.Items.Add("MM")
            Unit.Items.Add("IN")
            Unit.Items.Add("CM")
            Unit.Items.Add("FT")
            ' For Storm Relative Velocity based products
        ElseIf Product.SelectedItem = "SRV" Then
            Unit.Items.Add("M/S")
            Unit.Items.Add("MPH")
            Unit.Items.Add("KTS")
            Unit.Items.Add("KM/H")
            ' For Storm Total Precipitation based products
        ElseIf Product.SelectedItem = "STP" Then
            Unit.Items.Add("MM")
            Unit.Items.Add("IN")
            Unit.Items.Add("CM")
            Unit.Items.Add("FT")
            ' For Spectrum Width based products
        ElseIf Product.SelectedItem = "SW" Then
            Unit.Items.Add("M/S")
            Unit.Items.Add("MPH")
            Unit.Items.Add("KTS")
            Unit.Items.Add("KM/H")
            ' For Vertically Integrated Liquid based products
        ElseIf Product.SelectedItem = "VIL" Then
            Unit.Items.Add("kg/m2")
            ' For Differential Reflectivity based products.
        ElseIf Product.SelectedItem = "ZDR" Then
            Unit.Items.Add("DB")
            ' For HCA based products
        ElseIf Product.SelectedItem = "HCAS" Then
            Unit.Items.Add("TYPE")
            ' For MESO based products
        ElseIf Product.SelectedItem = "MEHS" Or Product.SelectedItem = "mehs" Then
            Unit.Items.Add("MM")
            Unit.Items.Add("IN")
            Unit.Items.Add("CM")
            Unit.Items.Add("FT")
            ' For North Rotation
        ElseIf Product.SelectedItem = "NROT" Then
            Unit.Items.Add("NROT")
            ' For Phi Coefficent based products
        ElseIf Product.SelectedItem = "PHI" Then
            Unit.Items.Add("DEG")
            ' For POSH based products
        ElseIf Product.SelectedItem = "POSH" Then
            Unit.Items.Add("%")
            ' For Vertical Integrated Liquid Density based products
        ElseIf Product.SelectedItem = "VILD" Then
            Unit.Items.Add("kg/m3")
            ' For temperature based products
        ElseIf Product.SelectedItem = "2mt" _
            Or Product.SelectedItem = "2md" _
            Or Product.SelectedItem = "700t" _
            Or Product.SelectedItem = "850t" _
            Or Product.SelectedItem = "850d" Then
            Unit.Items.Add("°F")
            Unit.Items.Add("°C")
            Unit.Items.Add("K")
            ' For height based products
        ElseIf Product.SelectedItem = "300h" _
            Or Product.SelectedItem = "500h" _
            Or Product.SelectedItem = "700h" _
            Or Product.SelectedItem = "850h" _
            Or Product.SelectedItem = "mllcl" _
            Or Product.SelectedItem = "mllfc" Then
            Unit.Items.Add("m")
            Unit.Items.Add("ft")
            ' For omega based products
        ElseIf Product.SelectedItem = "700v" Then
            Unit.Items.Add("ub/s")
            ' For helicity based products
        ElseIf Product.SelectedItem = "ersh" _
            Or Product.SelectedItem = "srh1" _
            Or Product.SelectedItem = "uphl" Then
            Unit.Items.Add("m2/s2")
            ' For cape based products
        ElseIf Product.SelectedItem = "mlcape" _
            Or Product.SelectedItem = "mucape" _
            Or Product.SelectedItem = "sbcape" _
            Or Product.SelectedItem = "mlcin" _
            Or Product.SelectedItem = "mucin" _
            Or Product.SelectedItem = "sbcin" Then
            Unit.Items.Add("J/kg")
            ' For MSLP
        ElseIf Product.SelectedItem = "mslp" Then
            Unit.Items.Add("mb")
            Unit.Items.Add("in/Hg")
            ' For Tornado Probability based products
        ElseIf Product.SelectedItem = "prob" Then
            Unit.Items.Add("%")
            ' For Alphanumeric outputs
        ElseIf Product.SelectedItem = "cats1" _
            Or Product.SelectedItem = "phail" _
            Or Product.SelectedItem = "ptor" _
            Or Product.SelectedItem = "ptype" _
            Or Product.SelectedItem = "pwind" _
            Or Product.SelectedItem = "pxhail" _
            Or Product.SelectedItem = "pxtor" _
            Or Product.SelectedItem = "pxwind" Then
            ' These codes get no unit at all: Exit Sub leaves straight after the Clear above, so
            ' Unit stays empty for them.
            Exit Sub
            ' For Rotation unit
        ElseIf Product.SelectedItem = "rot" Then
            Unit.Items.Add("1/ks")
            ' For Risk based products
        ElseIf Product.SelectedItem = "scp" _
            Or Product.SelectedItem = "stp" _
            Or Product.SelectedItem = "svrh" _
            Or Product.SelectedItem = "torh" Then
            ' STP and stp both appear in this chain with different unit lists. They are told apart
            ' only because the comparison is case-sensitive; under Option Compare Text, the
            ' earlier STP branch would also catch stp and give it precipitation units.
            Unit.Items.Add("risk")
            ' For Visibility Based Products
        ElseIf Product.SelectedItem = "vis" Or Product.SelectedItem = "wv" Then
            Unit.Items.Add("256")
        End If

    End Sub

    Private Sub Continue__Click(sender As Object, e As EventArgs) Handles Continue_.Click
        ' Show opens the builder without blocking, so this form remains usable and its product and
        ' unit lists can still be changed while the builder is open.
        Color_Table_Builder.Show()
    End Sub


    ''' <summary>
    ''' End stops the process at once and closes every open form, including any builder window,
    ''' without raising further closing events.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        End
    End Sub

    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The check runs on the UI thread before the form appears, so a slow or unreachable server
        ' delays startup. StartUp is closed only after the check returns, so it stays visible
        ' during the wait.
        checkForUpdates()
        Me.TopMost = False
        StartUp.Close()
    End Sub

    ''' <summary>
    ''' Closing this window by any means ends the whole application through End, so no other open
    ''' form outlives it.
    ''' </summary>
    Private Sub Main_Close(sender As Object, e As EventArgs) Handles MyBase.FormClosing
        End
    End Sub

    Private Sub checkForUpdates()
        ' The running version is held as a plain string and compared by exact text to the server's
        ' value. Any difference at all, for instance a server value of 1.2 or 1.30 against 1.3,
        ' leads to the update prompt.
        Dim ctcVersion As String = "1.3"
        Dim ActiveVersion As String

        Try
            Dim reader = New XmlTextReader("http://www.updates.example/admin/programData/active_versions.xml")
            ' Setting XmlResolver to Nothing stops the reader from fetching external resources,
            ' such as DTDs, that the document refers to.
            reader.XmlResolver = Nothing

            While (reader.Read())

                Select Case reader.NodeType

                    Case XmlNodeType.Element
                        If reader.Name = "CTC" Then
                            ' ReadInnerXml returns the element's content as text and moves the
                            ' reader past it. If several CTC elements exist, the last one read
                            ' decides the value.
                            ActiveVersion = reader.ReadInnerXml
                        End If

                End Select

            End While
            reader.Close()
        Catch ex As Exception
        End Try

        ' If the fetch or parse throws, the empty Catch leaves ActiveVersion as Nothing. VB string
        ' comparison treats Nothing as an empty string, so the ElseIf below is false and no
        ' message appears. A matching version falls into the empty first branch and likewise shows
        ' nothing.
        If ctcVersion = ActiveVersion Then
        ElseIf ActiveVersion <> "" Then
            Dim result = MessageBox.Show("Color Table Creator for GRX v" & ActiveVersion & " is available, please visit helpdesk.updates.example for more information and release notes. Would you like to download the update now? ", "CTC Update Available", MessageBoxButtons.YesNo)
            If result = DialogResult.Yes Then
                MessageBox.Show("Starting download...")
                ' Process.Start hands the address to the system's default handler, which carries
                ' out the download. This method returns without waiting for it.
                System.Diagnostics.Process.Start("https://updates.example/uploads/colortable_setup.zip")
            End If
        End If

    End Sub
End Class
