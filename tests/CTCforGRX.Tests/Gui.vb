Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs test code on one STA thread with a message loop: the forms' default instances
' (My.Forms) belong to the thread that made them.
Module Gui
    Private host As Control
    Private updates As String

    Sub Run(action As Action)
        If host Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim ui As New Thread(Sub()
                                     host = New Control()
                                     host.CreateControl()
                                     ready.Set()
                                     Application.Run()
                                 End Sub)
            ui.SetApartmentState(ApartmentState.STA)
            ui.IsBackground = True
            ui.Start()
            ready.WaitOne()
        End If
        host.Invoke(action)
    End Sub

    Sub Pump(milliseconds As Integer)
        Dim until = DateTime.Now.AddMilliseconds(milliseconds)
        Do While DateTime.Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    Function Forms() As CTC_for_GRX.My.MyProject.MyForms
        Return CTC_for_GRX.My.MyProject.Forms
    End Function

    Function TempFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Function

    ' Runs body while a timer answers each modal dialog it opens; returns each dialog's
    ' caption and message.
    Function Answering(answer As Action(Of Form), body As Action) As List(Of String)
        Dim seen As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.Modal AndAlso answered.Add(f) Then
                                           Dim message = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                           seen.Add(f.Text & ": " & message?.GetValue(f))
                                           answer(f)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            body()
        Finally
            timer.Stop()
        End Try
        Return seen
    End Function

    Function Reply(result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

    ' Starts the update server's stand-in once, as the program's HTTP proxy, and has it
    ' offer the given version.
    Sub ServeVersion(version As String)
        If updates Is Nothing Then
            updates = TempFolder()
            Directory.CreateDirectory(Path.Combine(updates, "admin", "programData"))
            Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
            listener.Start()
            Dim server As New Thread(Sub() Global.UpdateServer.UpdateServer.Serve(listener, updates)) With {.IsBackground = True}
            server.Start()
            WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port)
        End If
        File.WriteAllText(Path.Combine(updates, "admin", "programData", "active_versions.xml"),
                          "<?xml version=""1.0""?>" & vbLf & "<versions>" & vbLf & "  <CTC>" & version & "</CTC>" & vbLf & "</versions>" & vbLf)
    End Sub

    ' Behind the licence check: opens MainScreen's default instance directly.
    Function MainScreen() As CTC_for_GRX.MainScreen
        If Not Forms.MainScreen.Visible Then
            ServeVersion("1.3")
            Forms.MainScreen.Show()
            Pump(200)
        End If
        Return Forms.MainScreen
    End Function

    ' Chooses a program (0 GRL3, 1 GR2A, 2 GRE), a product and a unit on MainScreen.
    Sub Choose(program As Integer, product As String, Optional unit As String = Nothing)
        Dim main = MainScreen()
        Dim programs = {main.GRL3, main.GR2A, main.GRE}
        programs(program).Checked = True
        main.Product.SelectedItem = product
        main.Unit.SelectedItem = unit
    End Sub

    ' A new builder, opened by MainScreen's Next.
    Function Builder() As CTC_for_GRX.Color_Table_Builder
        Dim main = MainScreen()
        Forms.Color_Table_Builder = Nothing
        main.Continue_.PerformClick()
        Pump(100)
        Return Forms.Color_Table_Builder
    End Function
End Module
