<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Plays the user: each step waits for a visible form of the given Name (or, for Box, any message
''' box) and runs its action on that form; Run starts the program's code on a UI thread.
''' </summary>
Friend Class Driver
    Private ReadOnly steps As New Queue(Of Tuple(Of String, Func(Of Form, Boolean), Action(Of Form)))
    Private ReadOnly errors As New List(Of Exception)
    Private ReadOnly touched As New List(Of Form)
    Friend ReadOnly Boxes As New List(Of String)
    ''' <summary>Set in a child process: steps taken and boxes seen are printed for the parent.</summary>
    Friend Shared Echo As Boolean

    Friend Function [On](ByVal name As String, ByVal action As Action(Of Form), Optional ByVal ready As Func(Of Form, Boolean) = Nothing) As Driver
        steps.Enqueue(Tuple.Create(name, If(ready, Function(f As Form) True), action))
        Return Me
    End Function

    ''' <summary>Acts on the main window once its Load has reached the service.</summary>
    Friend Function Main(ByVal action As Action(Of frmMain), Optional ByVal ready As Func(Of frmMain, Boolean) = Nothing) As Driver
        Return [On]("frmMain", Sub(f) action(CType(f, frmMain)), Function(f) CType(f, frmMain).btnOptions.Enabled AndAlso (ready Is Nothing OrElse ready(CType(f, frmMain))))
    End Function

    ''' <summary>Answers the next message box with the button of that text, noting caption and message.</summary>
    Friend Function Box(ByVal button As String) As Driver
        Return [On]("", Sub(f)
            Dim text As String = f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
            Boxes.Add(text)
            If Echo Then Console.WriteLine("box " & text)
            f.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
        End Sub)
    End Function

    Friend Sub Run(ByVal body As Action)
        Dim ui As New Thread(Sub()
            Dim timer As New Windows.Forms.Timer With {.Interval = 50}
            AddHandler timer.Tick, AddressOf Tick
            timer.Start()
            Try
                body()
            Catch ex As Exception
                errors.Add(ex)
            End Try
            timer.Dispose()
            ' The program leaves its dialogs to the finalizer, where Mono's Form fails on the disposed main window.
            touched.ForEach(Sub(f) f.Dispose())
        End Sub)
        Dim onError As ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception)
        AddHandler Application.ThreadException, onError
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        If Not ui.Join(30000) Then errors.Add(New TimeoutException(steps.Count & " steps not taken"))
        RemoveHandler Application.ThreadException, onError
        If errors.Count > 0 Then Throw New AggregateException(errors)
        Assert.Empty(steps)
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        If steps.Count = 0 Then
            ' Under Mono a closed main window now and then leaves Application.Run waiting.
            If Not Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Visible) Then Application.ExitThread()
            Return
        End If
        Dim stepName As String = steps.Peek().Item1
        Dim target As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(
            Function(f) f.Visible AndAlso If(stepName = "", f.GetType().Name = "MessageBoxForm", f.Name = stepName OrElse f.Text = stepName) AndAlso steps.Peek().Item2(f))
        If target Is Nothing Then Return
        Dim action As Action(Of Form) = steps.Dequeue().Item3
        If Not TypeOf target Is frmMain Then touched.Add(target)
        If Echo Then Console.WriteLine("step " & stepName)
        target.BeginInvoke(New MethodInvoker(Sub()
            Try
                action(target)
            Catch ex As Exception
                errors.Add(ex)
                Application.Exit()
            End Try
        End Sub))
    End Sub
End Class

''' <summary>The vault service stand-in from stubs/, started on a free port with a new data folder.</summary>
Friend Class VaultStub
    Implements IDisposable

    Private ReadOnly server As Process

    Friend Sub New(Optional ByVal newestVersion As String = "1.0.0", Optional ByVal downloadURL As String = "http://download.scriptlibrary.example/ScriptVault.zip")
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim stub As String = Path.Combine(Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location), "../../../../stubs/bin/Debug/net10.0/VaultService.dll")
        server = Process.Start(New ProcessStartInfo("dotnet", String.Format("""{0}"" {1} ""{2}"" {3} {4}", stub, port, NewFolder(), newestVersion, downloadURL)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        server.StandardOutput.ReadLine()
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Dispose()
        Environment.SetEnvironmentVariable("SCRIPTVAULT_URL", "http://127.0.0.1:" & port & "/")
    End Sub

    Friend Shared Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Stores an item shaped as frmMain's submission builds it, with its ZIP bytes; returns its ID.</summary>
    Friend Function Add(ByVal title As String, ByVal desc As String, ByVal language As String, ByVal category As String, ByVal zip As Byte()) As Integer
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(String.Format("<vaultitem><title>{0}</title><shortdesc>{1}</shortdesc><longdesc>Long {1}</longdesc><authorname>Ann Author</authorname>" &
            "<authoremail>ann@example.org</authoremail><username>ann</username><languages><language>{2}</language></languages>" &
            "<categories><category>{3}</category></categories></vaultitem>", title, desc, language, category))
        Dim service As New Service
        Dim id As Integer = service.SubmitItem(doc)
        service.UploadZIPFile(id, zip)
        Return id
    End Function

    Friend Sub Dispose() Implements IDisposable.Dispose
        If server.HasExited Then Return
        server.Kill()
        server.WaitForExit()
    End Sub
End Class

''' <summary>
''' Code that ends with End runs in a child process: this test program, started with the name of a
''' Shared Sub ("Class.Method") to run; it prints "returned" if that Sub returns and "ended" when the
''' process ends. Each child gets a new HOME, and so a registry of its own.
''' </summary>
Module Program
    Sub Main(ByVal args As String())
        Dim parts As String() = args(0).Split("."c)
        Driver.Echo = True
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Console.WriteLine("ended")
        Assembly.GetExecutingAssembly().GetType("ScriptVault.Tests." & parts(0)).GetMethod(parts(1)).Invoke(Nothing, Nothing)
        Console.WriteLine("returned")
    End Sub

    Friend Function RunChild(ByVal scenario As String, Optional ByVal path As String = Nothing) As String
        Dim info As New ProcessStartInfo("mono", """" & Assembly.GetExecutingAssembly().Location & """ " & scenario) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        info.EnvironmentVariables("HOME") = VaultStub.NewFolder()
        If path IsNot Nothing Then info.EnvironmentVariables("PATH") = path & IO.Path.PathSeparator & info.EnvironmentVariables("PATH")
        Dim child As Process = Process.Start(info)
        child.BeginErrorReadLine()
        Dim output As String = child.StandardOutput.ReadToEnd()
        child.WaitForExit()
        Return output
    End Function

    ''' <summary>The child's program ended through End, not by returning.</summary>
    Friend Sub AssertEnded(ByVal output As String)
        Assert.DoesNotContain("returned", output)
        Assert.Contains("ended", output)
    End Sub

    ''' <summary>
    ''' Stands in for the browser. Mono opens an address by running the program of that name found on
    ''' PATH, so this writes such a program, which notes the address it was started for, in a new
    ''' folder and returns that folder.
    ''' </summary>
    Friend Function Browser(ByVal address As String, ByVal log As String) As String
        Dim folder As String = VaultStub.NewFolder()
        Dim program As String = Path.Combine(folder, address)
        Directory.CreateDirectory(Path.GetDirectoryName(program))
        File.WriteAllText(program, "#!/bin/sh" & vbLf & "echo """ & address & """ >> """ & log & """" & vbLf)
        Process.Start("chmod", "+x """ & program & """").WaitForExit()
        Return folder
    End Function

    ''' <summary>What the browser stand-in noted, waiting up to 5 s for it; "" when it was not started.</summary>
    Friend Function BrowserNoted(ByVal log As String) As String
        For i As Integer = 1 To 50
            If File.Exists(log) Then Return File.ReadAllText(log)
            Thread.Sleep(100)
        Next
        Return ""
    End Function
End Module
