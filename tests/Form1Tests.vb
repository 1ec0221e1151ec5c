' Drives the real Form1 through its own Sub Main, on a display (xvfb-run), as a user would.
Public Class Form1Tests

    ' Under Mono, xunit's AppDomain has its base folder without the trailing "/" that the
    ' program's own domain has, and Form1 appends "sign.exe" to it: give it one.
    Shared Sub New()
        Dim setup As Object = GetType(AppDomain).GetProperty("SetupInformationNoCopy", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(AppDomain.CurrentDomain)
        If Not setup.ApplicationBase.EndsWith("/") Then setup.ApplicationBase &= "/"
    End Sub

    Private ReadOnly SignExe As String = AppDomain.CurrentDomain.BaseDirectory & "sign.exe"

    ' Runs the program's Sub Main on its own thread; a timer hands `look` the topmost window
    ' every 200 ms, message boxes and file dialogs included.
    Private Sub RunProgram(ByVal look As Action(Of Form))
        Dim failure As Exception = Nothing
        Dim ui As New Thread(
            Sub()
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 200}
                AddHandler timer.Tick,
                    Sub()
                        Try
                            look(Application.OpenForms(Application.OpenForms.Count - 1))
                        Catch ex As Exception
                            failure = ex
                            Application.Exit()
                        End Try
                    End Sub
                timer.Start()
                SignSiS.Form1.Main()
                timer.Dispose()
            End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Assert.True(ui.Join(30000), "the program did not exit")
        If failure IsNot Nothing Then Throw failure
    End Sub

    ' Reads a message box's text (Mono draws it from this field) and presses its OK.
    Private Function Dismiss(ByVal box As Form) As String
        Dim text As Object = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
        box.AcceptButton.PerformClick()
        Return CStr(text)
    End Function

    ' Clicks a button once the timer's tick is over: Mono does not tick a timer again while
    ' its handler runs, so a dialog opened from there would never be seen.
    Private Sub Press(ByVal window As Form, ByVal name As String)
        window.BeginInvoke(New MethodInvoker(AddressOf CType(window.Controls(name), Button).PerformClick))
    End Sub

    ' A fresh folder with the package, the test certificate and key.
    Private Function MakeFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "signsis-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "app.sis"), "package bytes")
        File.Copy(AppDomain.CurrentDomain.BaseDirectory & "test.cer", Path.Combine(folder, "test.cer"))
        File.Copy(AppDomain.CurrentDomain.BaseDirectory & "test.key", Path.Combine(folder, "test.key"))
        Return folder
    End Function

    ' Fills the four boxes, presses !Sign It! and returns the message that it shows.
    Private Function SignWith(ByVal folder As String, ByVal password As String) As String
        Dim message As String = Nothing
        Dim pressed As Boolean = False
        RunProgram(
            Sub(top)
                If TypeOf top IsNot SignSiS.Form1 Then
                    message = Dismiss(top)
                ElseIf message IsNot Nothing Then
                    top.Close()
                ElseIf Not pressed Then
                    pressed = True
                    top.Controls("txtSiSFile").Text = Path.Combine(folder, "app.sis")
                    top.Controls("txtCertFile").Text = Path.Combine(folder, "test.cer")
                    top.Controls("txtKeyFile").Text = Path.Combine(folder, "test.key")
                    top.Controls("txtPassword").Text = password
                    Press(top, "Sign")
                End If
            End Sub)
        Return message
    End Function

    <Fact>
    Public Sub Start_WithoutSignExe_SaysSoAndExits()
        File.Move(SignExe, SignExe & ".aside")
        Try
            Dim message As String = Nothing
            RunProgram(
                Sub(top)
                    If TypeOf top IsNot SignSiS.Form1 Then message = Dismiss(top)
                End Sub)
            Assert.Equal("sign.exe was NOT found. The app needs this file, and will now exit.", message)
        Finally
            File.Move(SignExe & ".aside", SignExe)
        End Try
    End Sub

    <Fact>
    Public Sub Browse_EachButtonFillsItsOwnBox()
        Dim folder As String = MakeFolder()
        Dim buttons() As String = {"BrowseSiS", "BrowseCert", "BrowseKey"}
        Dim files() As String = {"app.sis", "test.cer", "test.key"}
        Dim filters As New List(Of String)
        Dim boxes As New List(Of String)
        Dim pressed As Integer = 0
        RunProgram(
            Sub(top)
                If TypeOf top IsNot SignSiS.Form1 Then
                    ' The file dialog: note its file type, type the file's path and press Open.
                    For Each box As Control In top.Controls
                        If box.GetType() IsNot GetType(ComboBox) Then Continue For
                        If CType(box, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList Then
                            filters.Add(box.Text)
                        Else
                            box.Text = Path.Combine(folder, files(pressed - 1))
                        End If
                    Next
                    top.AcceptButton.PerformClick()
                ElseIf pressed < buttons.Length Then
                    pressed += 1
                    Press(top, buttons(pressed - 1))
                Else
                    For Each name As String In {"txtSiSFile", "txtCertFile", "txtKeyFile"}
                        boxes.Add(top.Controls(name).Text)
                    Next
                    top.Close()
                End If
            End Sub)
        Assert.Equal({"SiS Files(*.SIS;*.SISX)", "Certificate Files(*.cer)", "Key Files(*.key)"}, filters)
        Assert.Equal(files.Select(Function(name) Path.Combine(folder, name)), boxes)
    End Sub

    <Fact>
    Public Sub Sign_WritesTheSignedCopy()
        Dim folder As String = MakeFolder()
        Dim signed As String = Path.Combine(folder, "app.signed.sis")
        ' sign.exe is waited on, not given a fixed five seconds.
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Assert.Equal("File signed and saved as " & signed & ".", SignWith(folder, "secret"))
        Assert.InRange(clock.ElapsedMilliseconds, 0, 4999)
        Dim package() As Byte = File.ReadAllBytes(Path.Combine(folder, "app.sis"))
        Assert.Equal(package, File.ReadAllBytes(signed).Take(package.Length))
    End Sub

    ' A blank box or a wrong password: the message says why, and no signed copy is written;
    ' one left from an earlier run is not taken for this run's.
    <Theory>
    <InlineData("", "The following fields are blank and need to be fill in: Password ", False)>
    <InlineData("wrong", "File signing failed. Maybe certificate is wrong, or you entered the wrong password?", False)>
    <InlineData("wrong", "File signing failed. Maybe certificate is wrong, or you entered the wrong password?", True)>
    Public Sub Sign_Refused_WritesNothing(ByVal password As String, ByVal message As String, ByVal leftover As Boolean)
        Dim folder As String = MakeFolder()
        Dim signed As String = Path.Combine(folder, "app.signed.sis")
        If leftover Then File.WriteAllText(signed, "an earlier run")
        Assert.Equal(message, SignWith(folder, password))
        Assert.Equal(leftover, File.Exists(signed))
    End Sub

End Class
