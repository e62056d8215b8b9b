Imports System.IO
Imports System.Reflection

Public Class StartUpTests
    <Fact>
    Sub StartsAtTheStartUpWindow()
        Dim home = TempFolder()
        ' HOME points at a temporary folder so the data folder the program creates can be found
        ' and doesn't touch the real home.
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CTCforGRX.exe") & """") With {.UseShellExecute = False}
        start.EnvironmentVariables("HOME") = home
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim dataFolder = Path.Combine(home, "Palette Works", "Color Table Creator for GRX")
        Using program = Process.Start(start)
            Dim until = DateTime.Now.AddSeconds(30)
            ' Waits up to 30 s for the data folder to appear, for the program to exit, or for the
            ' timeout, whichever comes first.
            Do Until Directory.Exists(dataFolder) OrElse program.HasExited OrElse DateTime.Now > until
                Threading.Thread.Sleep(100)
            Loop
            Dim running = Not program.HasExited
            ' Kills a still-running program so it doesn't outlive the test, before the assert can
            ' throw.
            If running Then program.Kill()
            Assert.True(running, "the program ended at start")
        End Using
        Assert.True(Directory.Exists(dataFolder))
    End Sub

    ' StartUp's default instance, its data folder pointed at a folder of the test's own.
    Private Function StartUpWithData(folder As String) As CTC_for_GRX.StartUp
        ' Clearing the default instance makes the next access build a new StartUp.
        Forms.StartUp = Nothing
        ' The private programData field is set before the form is shown, so its data folder is the
        ' test's own.
        GetType(CTC_for_GRX.StartUp).GetField("programData", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Forms.StartUp, folder)
        Return Forms.StartUp
    End Function

    Private Sub AssertRefused(form As CTC_for_GRX.StartUp, dialogs As List(Of String))
        Assert.Equal("Unknown server: http://www.paletteworks.example", form.Status.Text)
        Assert.Equal(Color.Red, form.username.BackColor)
        Assert.Equal(Color.Red, form.userCredentials.BackColor)
        Assert.Equal({"CTCforGRX: Unable to validate credentials, please enter valid credentials or quit the application."}, dialogs)
    End Sub

    <Fact>
    Sub LicenceCheckRefusesWithoutItsServer()
        Gui.Run(Sub()
                    ServeVersion("1.3")
                    Dim folder = TempFolder()
                    Dim form = StartUpWithData(folder)
                    form.Show()
                    ' With no saved data, CheckBox2 is expected to start checked.
                    Assert.True(form.CheckBox2.Checked)
                    form.username.Text = "tester"
                    form.userCredentials.Text = "KEY-1234"
                    AssertRefused(form, Answering(Reply(DialogResult.OK), AddressOf form.Validate.PerformClick))
                    ' A refused check must not write ProgramData.xml.
                    Assert.False(File.Exists(Path.Combine(folder, "ProgramData.xml")))

                    Dim saved = "<?xml version=""1.0"" encoding=""utf-8""?><!--CTC for GRX User Data--><Data><Version>1.3</Version>" &
                        "<username>saved user</username><userCredentials>SAVED-KEY</userCredentials><showSettings>FALSE</showSettings></Data>"
                    File.WriteAllText(Path.Combine(folder, "ProgramData.xml"), saved)
                    form = StartUpWithData(folder)
                    ' Showing the form is wrapped in Answering because, with saved credentials,
                    ' the refusal dialog is expected while the form opens.
                    Dim dialogs = Answering(Reply(DialogResult.OK), AddressOf form.Show)
                    Assert.Equal("saved user", form.username.Text)
                    Assert.Equal("SAVED-KEY", form.userCredentials.Text)
                    ' showSettings FALSE in the saved file is expected to leave CheckBox2
                    ' unchecked.
                    Assert.False(form.CheckBox2.Checked)
                    AssertRefused(form, dialogs)
                    ' After the refusal, the saved file must be unchanged byte for byte.
                    Assert.Equal(saved, File.ReadAllText(Path.Combine(folder, "ProgramData.xml")))
                    form.Close()
                End Sub)
    End Sub
End Class
