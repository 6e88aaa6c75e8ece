''' <summary>
''' Drives the real Form1, shown as the program shows it, through the jobs of the window.
''' </summary>
Public Class Form1Tests

    ''' <summary>
    ''' The dialog answerer finds the save dialog among the open forms by this exact title, so it
    ''' must match the caption that Form1 gives the dialog.
    ''' </summary>
    Private Const DialogTitle As String = "Select Folder and FileName For Output File"

    ''' <summary>
    ''' Pumping messages after Show lets the form's load and show handlers fill the labels before
    ''' any test reads them.
    ''' </summary>
    Private Shared Function Start() As Form1
        Dim f As New Form1()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' Types text into a box and moves the focus to another box, as a user leaving it does.
    Private Shared Sub LeaveBox(f As Form, name As String, text As String, nextName As String)
        ' Validation runs when focus leaves a box, so the text is set while the box has focus and
        ' then focus moves on, which makes that box the one being left.
        f.Controls(name).Focus()
        f.Controls(name).Text = text
        f.Controls(nextName).Focus()
        Application.DoEvents()
    End Sub

    Private Shared Sub Press(f As Form, name As String)
        ' PerformClick runs the click handler at once, and DoEvents then handles the messages it
        ' queued, such as focus changes and closing.
        CType(f.Controls(name), Button).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The search is depth first in control order and returns the first match, or Nothing when none
    ''' matches, because the dialog's boxes and buttons sit inside nested containers.
    ''' </summary>
    Private Shared Function Find(root As Control, match As Func(Of Control, Boolean)) As Control
        For Each c As Control In root.Controls
            If match(c) Then Return c
            Dim found As Control = Find(c, match)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ' This PC's IPv4 address and router, each the last one listed, as the window reads them.
    Private Shared Function HostIP() As String
        ' Last throws when the host has no IPv4 address, so the test fails rather than comparing
        ' against nothing.
        Return Dns.GetHostEntry(Dns.GetHostName()).AddressList.Last(Function(a) a.AddressFamily = Sockets.AddressFamily.InterNetwork).ToString()
    End Function

    Private Shared Function Router() As String
        Return NetworkInterface.GetAllNetworkInterfaces().Where(Function(n) n.NetworkInterfaceType <> NetworkInterfaceType.Loopback AndAlso n.OperationalStatus = OperationalStatus.Up) _
            .SelectMany(Function(n) n.GetIPProperties().GatewayAddresses).Last().Address.ToString()
    End Function

    ' Answers the file dialog that Generate opens: types the path and presses Open, or presses
    ' Cancel when the path is Nothing.
    Private Class DialogAnswer
        Implements IDisposable
        Public Seen As Boolean
        Private ReadOnly fileName As String
        ''' <summary>
        ''' A Tick timer runs on the UI thread, so it still fires while Generate is blocked inside
        ''' the modal dialog's own message loop, which is how the answer reaches the dialog.
        ''' </summary>
        Private WithEvents timer As New Timer With {.Interval = 200}

        Public Sub New(fileName As String)
            Me.fileName = fileName
            timer.Start()
        End Sub

        Private Sub Answer(sender As Object, e As EventArgs) Handles timer.Tick
            ' Until the dialog is open this returns early, and the timer polls again every 200 ms.
            Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(d) d.Text = DialogTitle)
            If dialog Is Nothing Then Return
            ' Stopping first means each instance answers one dialog only.
            timer.Stop()
            Seen = True
            ' The file-name box is found by the default name that Generate puts in it.
            If fileName IsNot Nothing Then Find(dialog, Function(c) TypeOf c Is ComboBox AndAlso c.Text = "HercNet.txt").Text = fileName
            ' Nothing chooses Cancel, and any path chooses Open.
            CType(Find(dialog, Function(c) TypeOf c Is Button AndAlso c.Text = If(fileName Is Nothing, "Cancel", "Open")), Button).PerformClick()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposing the timer stops it, so a later dialog in the same test is not answered by
            ' this instance.
            timer.Dispose()
        End Sub
    End Class

    <Fact>
    Public Sub StartShowsThisPcsNetworkDetails()
        Dim f As Form1 = Start()
        Dim host As String = Dns.GetHostName()
        Dim r As String = Router()
        Assert.Equal("Running on " & host, f.Controls("ComputerName").Text)
        Assert.Equal("IP Address of " & host & " NIC is : " & HostIP(), f.Controls("ComputerIP").Text)
        Assert.Equal("IP Address of Router is : " & r & vbCrLf, f.Controls("RouterIP").Text)
        Assert.Equal("Desired guest IP address : " & r.Substring(0, r.LastIndexOf(".") + 1), f.Controls("zosIPLead").Text)
        Assert.Equal("www.", f.Controls("DomName").Text)
        Assert.Equal("Version 2.2.0.6", f.Controls("Version").Text)
        f.Dispose()
    End Sub

    <Theory>
    <InlineData("2")>
    <InlineData("254")>
    Public Sub GuestIPLastPartPassesOnly2To254(good As String)
        Dim f As Form1 = Start()
        ' "ab" is pasted text, which the key filter does not see.
        For Each bad As String In {"", "1", "255", "ab"}
            ' The bad values cover a blank box, both ends just outside 2 to 254, and non-digits.
            ' Each one shows ErrBox and keeps focus in the box.
            LeaveBox(f, "zosIPLast", bad, "GuestName")
            Assert.True(f.Controls("ErrBox").Visible, bad)
            Assert.True(f.Controls("zosIPLast").Focused, bad)
        Next
        LeaveBox(f, "zosIPLast", good, "DomName")
        Assert.False(f.Controls("ErrBox").Visible)
        ' A passed box is checked again when it is changed.
        LeaveBox(f, "zosIPLast", "255", "DomName")
        Assert.True(f.Controls("ErrBox").Visible)
        Assert.True(f.Controls("zosIPLast").Focused)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub GuestNameMustHave4Characters()
        Dim f As Form1 = Start()
        ' A valid IP is entered first so that the IP box lets focus move on to the guest name.
        LeaveBox(f, "zosIPLast", "50", "GuestName")
        LeaveBox(f, "GuestName", "abc", "DomName")
        Assert.Equal("Error in Guest System Name." & vbCrLf & "Length must be 4 characters", f.Controls("ErrBox").Text)
        Assert.True(f.Controls("ErrBox").Visible)
        ' A failed guest name is also cleared, not just reported.
        Assert.Equal("", f.Controls("GuestName").Text)
        LeaveBox(f, "GuestName", "abcd", "DomName")
        Assert.False(f.Controls("ErrBox").Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DomainCannotBeBlank()
        Dim f As Form1 = Start()
        LeaveBox(f, "zosIPLast", "50", "GuestName")
        LeaveBox(f, "GuestName", "abcd", "DomName")
        LeaveBox(f, "DomName", "", "zosIPLast")
        Assert.Equal("Domain name cannot be blank", f.Controls("ErrBox").Text)
        Assert.True(f.Controls("ErrBox").Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub GenerateNamesTheFirstFieldNotYetPassed()
        Dim f As Form1 = Start()
        ' Seen staying False proves that Generate stops at the first unpassed field, in the order
        ' IP, guest name, domain, before it opens any dialog.
        Using answer As New DialogAnswer(Nothing)
            Press(f, "Button1")
            Assert.StartsWith("Guest IP address cannot to blank.", f.Controls("ErrBox").Text)
            LeaveBox(f, "zosIPLast", "50", "GuestName")
            Press(f, "Button1")
            Assert.StartsWith("Guest operating systems name cannot be blank.", f.Controls("ErrBox").Text)
            LeaveBox(f, "GuestName", "abcd", "DomName")
            Press(f, "Button1")
            Assert.StartsWith("Domain name cannot be blank.", f.Controls("ErrBox").Text)
            Assert.False(answer.Seen)
        End Using
        f.Dispose()
    End Sub

    <Fact>
    Public Sub GenerateWritesTheSettingsFileAndCloses()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "out.txt")
        ' The file is filled beforehand with 5000 x characters so the later check can tell that
        ' writing replaces the old contents rather than appending to them.
        IO.File.WriteAllText(file, New String("x"c, 5000))
        Dim f As Form1 = Start()
        CType(f.Controls("chkOpen"), CheckBox).Checked = False
        LeaveBox(f, "zosIPLast", "50", "GuestName")
        LeaveBox(f, "GuestName", "abcd", "DomName")
        LeaveBox(f, "DomName", "www.test.com", "zosIPLast")

        ' Cancel writes nothing and leaves the window open.
        Using answer As New DialogAnswer(Nothing)
            Press(f, "Button1")
            Assert.True(answer.Seen)
        End Using
        Assert.True(f.Visible)
        ' Only the prefilled file exists, so Cancel created nothing.
        Assert.Single(Directory.GetFiles(folder))

        Using answer As New DialogAnswer(file)
            Press(f, "Button1")
        End Using
        ' A successful write closes the form, and that disposes it.
        Assert.True(f.IsDisposed)
        Dim r As String = Router()
        Dim r3 As String = r.Substring(0, r.LastIndexOf("."))
        Dim lines As String() = IO.File.ReadAllLines(file)
        Assert.DoesNotContain(lines, Function(l) l.Contains("xxx"))
        Assert.Contains("0E20.4  LCS -n " & HostIP() & " -m 02-AA-BB-CC-DD-EE " & r3 & ".50", lines)
        Assert.Equal(r3 & ".50   LCS2", lines(Array.IndexOf(lines, "HOME") + 1))
        Assert.Contains("ROUTE DEFAULT " & r & " LCS2 MTU 1492", lines)
        ' The guest name and the domain are written in upper case.
        Assert.Contains("HOSTNAME ABCD", lines)
        Assert.Contains("DOMAINORIGIN  WWW.TEST.COM", lines)
        Assert.Contains("NSINTERADDR " & r3.Substring(0, r3.LastIndexOf(".")) & ".254.254", lines)
        Assert.Contains("Created by " & Environment.UserName, lines)
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub ExitClosesWhileABoxFails()
        Dim f As Form1 = Start()
        ' "1" fails validation and keeps focus trapped, yet Exit must still close the window.
        LeaveBox(f, "zosIPLast", "1", "GuestName")
        Press(f, "btnStop")
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowClosesItWhileABoxFails()
        Dim f As Form1 = Start()
        LeaveBox(f, "zosIPLast", "1", "GuestName")
        ' Closing the window must not be held back by the failing box.
        f.Close()
        Application.DoEvents()
        Assert.True(f.IsDisposed)
    End Sub
End Class
