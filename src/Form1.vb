' Builds a text file of network settings for a guest system from the host's own addresses. On load
' the form reads the host name, the host's IPv4 address and the IPv4 gateway, and keeps the
' gateway's first three octets as the prefix for the guest address. Each input box has a
' Validating handler that sets a done flag, and TextChanged clears the flag again for the guest
' octet and the domain. The generate button refuses to run until all three flags are set. A shared
' closing flag and AutoValidate switches let the form close, or the stop button be reached,
' without a failing field holding focus.
Imports System.IO
Imports System.Environment
Imports System.Net
Imports System.Net.Sockets
Imports System.Net.NetworkInformation

Public Class Form1

    Public shostname As String
    Public strIPAddress As String
    Public strRouterIP As String
    Public strZOSIP As String
    Public zosSys As String
    ''' <summary>
    ''' Logfile and rlog are opened only in Button1_Click, and closing rlog also closes the stream
    ''' under it.
    ''' </summary>
    Public Logfile As FileStream
    Public rlog As StreamWriter
    Public Outline As String
    ''' <summary>
    ''' Holds the gateway address split on dots; only indexes 0 to 2 are read, as the first three
    ''' octets of every generated address.
    ''' </summary>
    Public Cononical() As String
    Public strDomain As String
    ''' <summary>
    ''' IPDone, OPSysDone and DomDone are set by the Validating and Validated handlers and read
    ''' together by Button1_Click before any file is written.
    ''' </summary>
    Public IPDone As Boolean
    Public OPSysDone As Boolean
    Public DomDone As Boolean
    Public IPInt As Integer
    Public Loading As Boolean
    Public IPLen As Integer

''' <summary>
''' While True, zosIPLast_Validating returns at once, so closing the form or reaching the stop
''' button is never blocked by a bad guest octet.
''' </summary>
Private bFormClosing As Boolean = False
        
Private Sub Form1_Load(ByVal sender As Object, _
  ByVal e As System.EventArgs) Handles MyBase.Load

        Dim nics() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()
        Dim ipProperties As IPInterfaceProperties = Nothing
        Dim gateways As GatewayIPAddressInformationCollection = Nothing
        Dim nic As NetworkInterface
        Dim sVersion As String = "2.2.0.6"
        ' Host name and IPv4 address are read once here and reused in the labels and the output
        ' file.
        shostname = Dns.GetHostName()
        strIPAddress = GetIPv4Address()
        strRouterIP = ""
        IPDone = False
        OPSysDone = False
        DomDone = False
        Loading = True

        ' Only interfaces that are up and not loopback are searched for a gateway.
        For Each nic In nics
            If nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback _
                AndAlso nic.OperationalStatus = OperationalStatus.Up Then
                ipProperties = nic.GetIPProperties
                gateways = ipProperties.GatewayAddresses

                For Each gateway As GatewayIPAddressInformation In gateways
                    ' Only an IPv4 router has the three octets that the guest address is built from.
                    If gateway.Address.AddressFamily = AddressFamily.InterNetwork Then strRouterIP = gateway.Address.ToString + vbCrLf
                Next
      
            End If
        Next


        Cononical = Split(strRouterIP, ".")
        ' With no IPv4 router the three octets stay blank.
        If UBound(Cononical) < 2 Then ReDim Preserve Cononical(2)

        ' With no gateway this gives "..", since the ReDim'd slots are Nothing and concatenate as
        ' empty.
        strZOSIP = Cononical(0) & "." & Cononical(1) & "." & Cononical(2)
        ComputerName.Text = "Running on " & shostname
        ComputerIP.Text = "IP Address of " & shostname & " NIC is : " & strIPAddress
        RouterIP.Text = "IP Address of Router is : " & strRouterIP
        zosIPLead.Text = "Desired guest IP address : " & strZOSIP & "."
        Domain.Text = "DOMAINORIGIN       " & vbCrLf & _
                "(i.e WWW.yourname.COM)"
        DomName.Text = "www."
        Version.Text = "Version " & sVersion
        Loading = False
        bFormClosing = False

    End Sub
    ''' <summary>
    ''' Walks every address of the host entry and keeps the last IPv4 one. Returns an empty string
    ''' when there is none.
    ''' </summary>
    Private Function GetIPv4Address() As String
        GetIPv4Address = String.Empty
        Dim strHostName As String = System.Net.Dns.GetHostName()
        Dim iphe As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(strHostName)
        For Each ipheal As System.Net.IPAddress In iphe.AddressList
            If ipheal.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                GetIPv4Address = ipheal.ToString()
            End If
        Next
    End Function
    
''' <summary>
''' Sets the flag and turns off validation first, so Close is not stopped by a field that fails
''' validation.
''' </summary>
Private Sub btnStop_Click(sender As System.Object, e As System.EventArgs) Handles btnStop.Click

    bFormClosing = True
    Me.AutoValidate = Windows.Forms.AutoValidate.Disable
    Me.Close()
    Me.Dispose()

End Sub

Private Sub zosIPLast_KeyPress(ByVal sender As Object, _
   ByVal e As System.Windows.Forms.KeyPressEventArgs) _
   Handles zosIPLast.KeyPress

        ' Control characters such as backspace still pass, so the box can be edited. Every other
        ' non-digit key is dropped.
        If Not Char.IsNumber(e.KeyChar) AndAlso _
         Not Char.IsControl(e.KeyChar) Then

            e.Handled = True

        End If
    End Sub


    ''' <summary>
    ''' Checks every message, whatever its type.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Dim val As Long
        ' Keeps the low 16 bits of WParam and clears the low four. For example 61539 becomes
        ' 61536, so any value from 61536 to 61551 turns validation off.
        val = (m.WParam.ToInt64 And &HFFFF&) And &HFFF0&
        If val = 61536 Then Me.AutoValidate = Windows.Forms.AutoValidate.Disable
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Writes the output file only after the three done flags pass, checked in the order guest
    ''' octet, system name, domain. The first missing one is shown in ErrBox.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        If IPDone = False Then
            ErrBox.Text = "Guest IP address cannot to blank." & vbCrLf & _
            "Please enter a value between 2 and 255"
            ErrBox.Visible = True
            Exit Sub
        End If
        If OPSysDone = False Then
            ErrBox.Text = "Guest operating systems name cannot be blank." & vbCrLf & _
            "Please enter a 4 character name."
            ErrBox.Visible = True
            Exit Sub
        End If
        If DomDone = False Then
            ErrBox.Text = "Domain name cannot be blank." & vbCrLf & _
            "Please enter domain name. i.e www.yourname.com"
            ErrBox.Visible = True
            Exit Sub
        End If

        zosSys = GuestName.Text.ToUpper

        Dim strOPFileName As String = ""

        ' Removes the CR/LF added at load, so the ROUTE DEFAULT line stays on one line.
        strRouterIP = strRouterIP.TrimEnd(vbCr, vbLf)
        ' An open dialog is used as a save picker: CheckFileExists is off, so a new file name is
        ' accepted.
        Dim HercFile As OpenFileDialog = New OpenFileDialog()
        HercFile.Title = "Select Folder and FileName For Output File"
        HercFile.ValidateNames = False
        HercFile.CheckFileExists = False
        HercFile.CheckPathExists = True
        HercFile.InitialDirectory = "x_pathfileforsend"
        HercFile.Filter = "txt files (*.txt)|*.txt|*.zip|*.rar|*.ico|*.exe|*.png|*.bmp|All files (*.*)|*.*"
        HercFile.FilterIndex = 5
        HercFile.RestoreDirectory = True
        HercFile.FileName = "HercNet.txt"
        

        If HercFile.ShowDialog() = DialogResult.OK Then
            strOPFileName = HercFile.FileName
            If strOPFileName.Length = 0 Then
                Me.Close()
            End If
            If strOPFileName = "" Then
                Me.Close()
            End If
            ' FileMode.Create truncates an existing file of the same name.
            Logfile = New FileStream(strOPFileName, FileMode.Create, FileAccess.Write)
            rlog = New StreamWriter(Logfile)

            Outline = "The following should be placed in the Hercules Config file"
            rlog.WriteLine(Outline)
            Outline = " "
            rlog.WriteLine(Outline)
            Outline = "#             Network Adapter                     Guest IP"
            rlog.WriteLine(Outline)
            Outline = "0E20.4  LCS -n " & strIPAddress & " -m 02-AA-BB-CC-DD-EE " & _
            Cononical(0) & "." & Cononical(1) & "." & Cononical(2) & "." & zosIPLast.Text
            rlog.WriteLine(Outline)
            Outline = " "
            rlog.WriteLine(Outline)
            Outline = "<------------------- End of Hercules Config Data ---------------------->"
            rlog.WriteLine(Outline)

            Outline = " "
            rlog.WriteLine(Outline)
            Outline = "The following should be placed in the PROFILE member of the TCP PARMS dataset on the guest system"
            rlog.WriteLine(Outline)
            Outline = " "
            rlog.WriteLine(Outline)
            Outline = "; DEVICE DEFINITION "
            rlog.WriteLine(Outline)
            Outline = "DEVICE LCSA2 LCS E22 AUTORESTART"
            rlog.WriteLine(Outline)
            Outline = "LINK LCS2 ETHERNET 0 LCSA2"
            rlog.WriteLine(Outline)
            Outline = " "
            rlog.WriteLine(Outline)
            Outline = "HOME"
            rlog.WriteLine(Outline)
            Outline = Cononical(0) & "." & Cononical(1) & "." & Cononical(2) & "." & zosIPLast.Text & "   LCS2"
            rlog.WriteLine(Outline)
            Outline = " "
            rlog.WriteLine(Outline)
            Outline = " "
            rlog.WriteLine(Outline)
            Outline = "; IP routing information for the host.  All static IP routes should :"
            rlog.WriteLine(Outline)
            Outline = "; be added here."
            rlog.WriteLine(Outline)
            Outline = ";"
            rlog.WriteLine(Outline)
            Outline = "BEGINRoutes"
            rlog.WriteLine(Outline)
            Outline = "ROUTE " & Cononical(0) & "." & Cononical(1) & ".0.0 255.255.0.0 = LCS2 MTU 1492"
            rlog.WriteLine(Outline)
            Outline = "ROUTE DEFAULT " & strRouterIP & " LCS2 MTU 1492"
            rlog.WriteLine(Outline)
            Outline = "ENDRoutes"
            rlog.WriteLine(Outline)
            Outline = ";"
            rlog.WriteLine(Outline)
            Outline = "START LCSA2"
            rlog.WriteLine(Outline)
            Outline = " "
            rlog.WriteLine(Outline)
            Outline = "<------------------- End of TCP PROFILE Requirements ---------------------->"
            rlog.WriteLine(Outline)
            Outline = " "
            rlog.WriteLine(Outline)
            Outline = "<-------------- The following should be placed in TCP Data -------------->"
            rlog.WriteLine(Outline)
            Outline = " "
            rlog.WriteLine(Outline)
            Outline = "HOSTNAME " + zosSys
            rlog.WriteLine(Outline)
            Outline = "DOMAINORIGIN  " + DomName.Text.ToUpper
            rlog.WriteLine(Outline)
            Outline = " "
            rlog.WriteLine(Outline)
            Outline = "***********************************************************************"
            rlog.WriteLine(Outline)
            Outline = "***  Make sure that your domain name in in the table of TCPIP HOSTS ***"
            rlog.WriteLine(Outline)
            Outline = "***  The domain name should be coded as : " & DomName.Text.ToUpper
            rlog.WriteLine(Outline)
            Outline = "***********************************************************************"
            rlog.WriteLine(Outline)
            Outline = " "
            rlog.WriteLine(Outline)
            ' Uses the first two gateway octets with .254.254, for example 192.168.254.254.
            Outline = "NSINTERADDR " & Cononical(0) & "." & Cononical(1) & ".254.254"
            rlog.WriteLine(Outline)
            Outline = " "
            rlog.WriteLine(Outline)
            Outline = "<-------------- End of TCP Data Requirements -------------->"
            rlog.WriteLine(Outline)
            Outline = " "
            rlog.WriteLine(Outline)
            Outline = "Created by " & Environment.UserName
            rlog.WriteLine(Outline)
            ' Footer records the Windows user and the current date and time.
            Outline = "On " & Today & " at " & TimeOfDay
            rlog.WriteLine(Outline)
            ' Closing the writer flushes it before the file can be opened below.
            rlog.Close()
            If chkOpen.Checked = True Then
                ' Opens the file with whatever program the shell associates with it.
                Process.Start(strOPFileName)
            End If
            Me.Close()
        End If
        ' Runs whether or not the dialog was confirmed.
        HercFile.Dispose()
    End Sub

    ''' <summary>
    ''' Because of this reset, the early exit in zosIPLast_Validating skips only a value that was
    ''' already accepted.
    ''' </summary>
    Private Sub zosIPLast_TextChanged(sender As Object, e As System.EventArgs) Handles zosIPLast.TextChanged
        ' A changed value has to pass Validating again.
        IPDone = False
    End Sub
    ''' <summary>
    ''' Validated is raised only when Validating did not cancel.
    ''' </summary>
    Private Sub zosIPLast_Validated(sender As Object, e As System.EventArgs) Handles zosIPLast.Validated
        IPDone = True
        ErrBox.Visible = False
    End Sub
    Private Sub zosIPLast_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles zosIPLast.Validating
        If bFormClosing = True Then Exit Sub
        If IPDone = True Then Exit Sub

        If zosIPLast.Text <> "" Then
            ' KeyPress lets only digits and control keys through and MaxLength is 3, but pasted text
            ' skips KeyPress, so text that is not plain digits counts as 0. Only 2 to 254 passes.
            Dim GuestIP As Integer
            Integer.TryParse(zosIPLast.Text, Globalization.NumberStyles.None, Nothing, GuestIP)
            ' IPLen receives the parsed number, 0 when parsing failed.
            IPLen = GuestIP
            ' Leading zeros are allowed, so "010" parses to 10 and passes.
            If GuestIP >= 2 And GuestIP <= 254 Then
                IPDone = True
                e.Cancel = False
            Else
                ErrBox.Text = "Guest IP address invalid." & vbCrLf & _
                    "Please enter a value between 2 and 254"
                ErrBox.Visible = True
                IPDone = False
                e.Cancel = True
            End If
        Else
            ErrBox.Text = "Guest IP address invalid." & vbCrLf & _
                "Guest IP address can not be blank"
            ErrBox.Visible = True
            IPDone = False
            e.Cancel = True
        End If
    End Sub

    Private Sub GuestName_Validated(sender As Object, e As System.EventArgs) Handles GuestName.Validated
        OPSysDone = True
        ErrBox.Visible = False
    End Sub
    Private Sub GuestName_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles GuestName.Validating
        ' Any length other than exactly four is rejected, and the box is cleared so the user
        ' starts again.
        If GuestName.Text.Length <> 4 Then
            ErrBox.Text = "Error in Guest System Name." & vbCrLf & _
                "Length must be 4 characters"
            ErrBox.Visible = True
            GuestName.Text = ""
            OPSysDone = False
            e.Cancel = True
        End If
    End Sub

    Private Sub DomName_TextChanged(sender As Object, e As System.EventArgs) Handles DomName.TextChanged
        ' A changed value has to pass Validating again.
        DomDone = False
    End Sub
    Private Sub DomName_Validated(sender As Object, e As System.EventArgs) Handles DomName.Validated
        DomDone = True
        ErrBox.Visible = False
    End Sub
    Private Sub DomName_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles DomName.Validating
        If DomDone = False And (DomName.Text.Length = 0 Or DomName.Text = "") Then
            ErrBox.Text = "Domain name cannot be blank"
            ErrBox.Visible = True
            DomDone = False
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Setting the flags here keeps Validating handlers raised during closing from cancelling.
    ''' Cancel is forced False so the close goes ahead even if it was already set.
    ''' </summary>
    Private Sub Form1_Closing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        bFormClosing = True
        Me.AutoValidate = Windows.Forms.AutoValidate.Disable
        e.Cancel = False
    End Sub

    Private Sub btnStop_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles btnStop.KeyPress
        bFormClosing = True
        Me.AutoValidate = Windows.Forms.AutoValidate.Disable
    End Sub
    ''' <summary>
    ''' Hovering over Stop turns validation off so a click can move focus off an invalid field.
    ''' MouseLeave turns it back on.
    ''' </summary>
    Private Sub btnStop_MouseEnter(sender As Object, e As System.EventArgs) Handles btnStop.MouseEnter
        bFormClosing = True
        Me.AutoValidate = Windows.Forms.AutoValidate.Disable
    End Sub
    Private Sub btnStop_MouseLeave(sender As Object, e As System.EventArgs) Handles btnStop.MouseLeave
        bFormClosing = False
        ' With EnableAllowFocusChange a failing field still cancels Validated but no longer traps
        ' focus.
        Me.AutoValidate = Windows.Forms.AutoValidate.EnableAllowFocusChange
    End Sub

    Private Sub PelmenexLogo_Click(sender As Object, e As EventArgs) Handles PelmenexLogo.Click
        ' Opens the link in the default browser through the shell.
        Process.Start("http://www.vendor.example/")
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The mailto link starts the default mail client with the subject filled in.
        Process.Start("mailto:support@vendor.example?subject=From HercNet")
    End Sub
End Class
