Imports System.Xml
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Public Class StartUp
    'Declarations
    Dim ProgramFiles_x86 As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
    ''' <summary>
    ''' Per-user folder under My Documents that holds ProgramData.xml, read by FetchUserData and
    ''' rewritten by CreateUserData.
    ''' </summary>
    Dim programData As String = Path.Combine(ProgramFiles_x86, "Palette Works\Color Table Creator for GRX")
    ''' <summary>
    ''' Set by ValidateCredentials from the remote file; if no element matches the username, it
    ''' keeps whatever an earlier check stored.
    ''' </summary>
    Dim trueCredentials As String = ""
    ''' <summary>
    ''' Last status message, with a hint appended, shown when Details is clicked.
    ''' </summary>
    Dim detailsMsgBox As String = ""
    ''' <summary>
    ''' Kept as text because it round-trips through ProgramData.xml; only the exact string TRUE
    ''' makes the form wait for manual validation.
    ''' </summary>
    Dim showSettings As String = "TRUE"

    'Validate User
    Private Sub Validate_Click(sender As Object, e As EventArgs) Handles Validate.Click
        ValidateCredentials()
    End Sub

    'Quits
    Private Sub Quit_Click(sender As Object, e As EventArgs) Handles Quit.Click
        End
    End Sub

    'Starts application loading
    Private Sub StartUp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs first so the saved username, key and showSettings are in place before the branch
        ' below decides whether to validate automatically.
        FetchUserData()
        If showSettings = "TRUE" Then
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
            ' Validation then runs at load with the stored username and key, without waiting for a
            ' click.
            ValidateCredentials()
        End If
    End Sub

    'Details MsgBox
    Private Sub Details_Click(sender As Object, e As EventArgs) Handles Details.Click
        MsgBox(detailsMsgBox, MsgBoxStyle.Information)
    End Sub

    'User Credentials Validation
    Private Sub ValidateCredentials()
        Try
            'Obtains Credentials
            Dim reader2 As XmlTextReader = New XmlTextReader("http://www.paletteworks.example/admin/userData/product_key_data.xml")
            reader2.XmlResolver = Nothing
            ' Scans the whole remote document; each element whose name equals the username
            ' overwrites trueCredentials, so the last match wins, and ReadInnerXml moves the
            ' reader past that element.
            While reader2.Read()
                Select (reader2.NodeType)
                    Case XmlNodeType.Element
                        If reader2.Name = username.Text Then
                            trueCredentials = reader2.ReadInnerXml().ToString
                        End If
                End Select
            End While

            'Validate Credentials
            If userCredentials.Text.Contains("PALETTE-WORKS") Or userCredentials.Text.Contains("DAL") Or userCredentials.Text.Contains("CTC-GRX") Or username.Text.Contains("paletteworks.example") Then

                ' Case-sensitive exact match against the value read from the server.
                If userCredentials.Text = trueCredentials Then
                    Status.Text = "Successful connection"
                    detailsMsgBox = Status.Text
                    Status.ForeColor = Color.DarkGreen
                    username.BackColor = Color.White
                    userCredentials.BackColor = Color.White
                    ' Saves the accepted username and key, plus the checkbox choice, before
                    ' opening the main screen; this form is not closed here.
                    CreateUserData()
                    MainScreen.Show()
                Else
                    Status.Text = "Unknown product key: " & userCredentials.Text
                    detailsMsgBox = Status.Text & ". Please make sure you entered the correct key."
                    Status.ForeColor = Color.Red
                    userCredentials.BackColor = Color.Red
                    MsgBox("Unable to validate credentials, please enter valid credentials or quit the application.")
                End If

            Else
                Status.Text = "Unknown user: " & username.Text
                detailsMsgBox = Status.Text & ". Please make sure you entered the correct key."
                Status.ForeColor = Color.Red
                username.BackColor = Color.Red
                MsgBox("Unable to validate credentials, please enter valid credentials or quit the application.")
            End If

        Catch ex As Exception
            Status.Text = "Unknown server: http://www.paletteworks.example"
            detailsMsgBox = Status.Text & ". Please make sure you are connected to the internet."
            Status.ForeColor = Color.Red
            username.BackColor = Color.Red
            userCredentials.BackColor = Color.Red
            MsgBox("Unable to validate credentials, please enter valid credentials or quit the application.")
        End Try

    End Sub

    'Fetches existing user data, if exists
    Private Sub FetchUserData()

        ' When no saved data exists the folder is created instead, so the later XmlWriter.Create
        ' in CreateUserData has a directory to write into.
        If File.Exists(programData & "\ProgramData.xml") = True Then
            Dim reader As XmlTextReader = New XmlTextReader(programData & "\ProgramData.xml")
            reader.XmlResolver = Nothing
            While reader.Read()
                Select (reader.NodeType)
                    Case XmlNodeType.Element
                        ' Names are matched case-sensitively; the Version element is read past and
                        ' ignored.
                        If reader.Name = "username" Then
                            username.Text = reader.ReadInnerXml().ToString
                        End If
                        If reader.Name = "userCredentials" Then
                            userCredentials.Text = reader.ReadInnerXml().ToString
                        End If
                        If reader.Name = "showSettings" Then
                            showSettings = reader.ReadInnerXml().ToString
                        End If
                End Select

            End While
            ' Closing releases the file so CreateUserData can overwrite it later.
            reader.Close()

        Else
            Directory.CreateDirectory(programData)
        End If

    End Sub

    'Determines if GUI shows on startup
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            showSettings = "TRUE"
        Else
            showSettings = "FALSE"
        End If
    End Sub

    'Create and modify user data
    Private Sub CreateUserData()
        Dim settings As XmlWriterSettings = New XmlWriterSettings
        settings.Indent = True

        ' Creates or truncates ProgramData.xml, so the whole file is rewritten each time with the
        ' current field values.
        Dim writer2 As XmlWriter = XmlWriter.Create(programData & "\ProgramData.xml", settings)
        With writer2
            .WriteStartDocument()
            .WriteComment("CTC for GRX User Data")
            .WriteStartElement("Data")

            'Version
            .WriteStartElement("Version")
            ' Written as a fixed value; FetchUserData does not read it back.
            .WriteString("1.3")
            .WriteEndElement()

            'Username
            .WriteStartElement("username")
            .WriteString(username.Text)
            .WriteEndElement()

            'userCredentials
            .WriteStartElement("userCredentials")
            .WriteString(userCredentials.Text)
            .WriteEndElement()

            'showSettings
            .WriteStartElement("showSettings")
            .WriteString(showSettings)
            .WriteEndElement()

            ' WriteEndDocument closes the still-open Data element before Close flushes the file.
            .WriteEndDocument()
            .Close()
        End With
    End Sub
End Class
