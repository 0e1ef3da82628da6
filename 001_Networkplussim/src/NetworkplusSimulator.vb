''' <summary>
''' Simulates a command console inside a text box and answers a few typed commands with fixed text.
''' call_simulator must run first, because it sets the prompt that command parsing depends on. On
''' each Enter, the KeyPress handler takes the command from the last typed line with
''' fetchcommand_typed. command_check then chooses the reply and leaves it in the shared response
''' field, and the handler rewrites the whole box with that reply and a fresh prompt. All replies
''' are canned strings, and no network call is made.
''' </summary>
Public Class NetworkplusSimulator

    Dim gstrpath As String
    ''' <summary>
    ''' prompt is set only by call_simulator, and query_rec holds the latest command, written by
    ''' fetchcommand_typed and read again inside command_check.
    ''' </summary>
    Dim prompt, query_rec As String
    ''' <summary>
    ''' command_check fills this on every call, including with "command not found", so the handler
    ''' always has text to print.
    ''' </summary>
    Dim response As String
    Dim strbuffer As String = ""

    ''' <summary>
    ''' Keeps whatever path the caller assigns and returns it unchanged.
    ''' </summary>
    Public Property get_applicationpath() As String
        Get
            Return gstrpath
        End Get
        Set(ByVal value As String)
            gstrpath = value

        End Set

    End Property

    Public Sub call_simulator()
        prompt = "C:>"
        ' Inserting at position 0 rather than replacing the text puts the prompt at the very start
        ' of the box.
        txtconsole.SelectionStart = 0
        txtconsole.SelectedText = prompt
        txtconsole.Focus()
    End Sub

    Private Sub txtconsole_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtconsole.KeyPress
        ' Only Enter triggers evaluation; every other key falls through to the text box as normal
        ' typing.
        If e.KeyChar = ControlChars.Cr Then
            query_rec = fetchcommand_typed()
            ' Both outcomes redraw the box the same way, because command_check always sets
            ' response, so the Boolean result does not change what is shown.
            If command_check(query_rec) Then
                strbuffer = txtconsole.Text
                strbuffer += ControlChars.CrLf + response + ControlChars.CrLf + prompt
                txtconsole.SelectionStart = 0
                ' Selecting all the text and then assigning SelectedText replaces the whole
                ' contents with the rebuilt buffer: old text, line break, reply, line break, new
                ' prompt.
                txtconsole.SelectionLength = Len(txtconsole.Text)
                txtconsole.SelectedText = strbuffer
                ' These keystrokes are queued to the focused control, so the caret moves up one
                ' line and then to the end of that line.
                SendKeys.Send("{UP}")
                SendKeys.Send("{END}")
                ' Clears the stored command so the next Enter starts from fresh input.
                query_rec = " "
            Else
                strbuffer = txtconsole.Text
                strbuffer += ControlChars.CrLf + response + ControlChars.CrLf + prompt
                txtconsole.SelectionStart = 0
                txtconsole.SelectionLength = Len(txtconsole.Text)
                txtconsole.SelectedText = strbuffer
                SendKeys.Send("{UP}")
                SendKeys.Send("{END}")
                query_rec = " "
            End If


        End If
    End Sub

    ''' <summary>
    ''' Returns the text after the prompt on the last non-empty line and also stores it in
    ''' query_rec. For empty box text no branch returns, so the result is Nothing.
    ''' </summary>
    Private Function fetchcommand_typed() As String
        Dim x, ln As Integer
        Dim strcommand() As String
        x = 0 : ln = 0
        If (txtconsole.Text <> "") Then
            ' Enter puts a bare Lf into the text under Mono, so both line breaks split a line.
            strcommand = Split(Replace(txtconsole.Text, ControlChars.CrLf, ControlChars.Lf), ControlChars.Lf)
            x = UBound(strcommand)
            ' An empty last element means the text ended with a line break, so the previous line
            ' is used. Because the box text is not empty, a single-element split is never empty,
            ' so x-1 is at least 0 here.
            If strcommand(x) <> "" Then
                ' The prompt is assumed to start the line. For "C:>ping localhost", 17 - 3 = 14,
                ' and Right keeps "ping localhost".
                ln = Len(strcommand(x)) - Len(prompt)
                ' A line that does not contain the prompt yields an empty command, which later
                ' gets "command not found".
                If (InStr(strcommand(x), prompt)) Then
                    query_rec = Microsoft.VisualBasic.Right(strcommand(x), ln)
                Else
                    query_rec = ""
                End If
            Else
                ln = Len(strcommand(x - 1)) - Len(prompt)
                If (InStr(strcommand(x - 1), prompt)) Then
                    query_rec = Microsoft.VisualBasic.Right(strcommand(x - 1), ln)
                Else
                    query_rec = ""
                End If

            End If
            Return query_rec

        End If
    End Function

    ''' <summary>
    ''' Returns True only for "ipconfig/all" typed without a space, compared case-insensitively. The
    ''' spaced forms set a reply but leave the False from the start.
    ''' </summary>
    Private Function command_check(ByVal qrec As String) As Boolean
        Dim x As Integer = 0
        Dim arrstr() As String
        command_check = False
        x = InStr(qrec, " ")
        If x = 0 Then
            ' qrec is passed in from query_rec, so testing the field here checks the same value.
            If UCase(query_rec) = "IPCONFIG/ALL" Then
                command_check = True
                response = display_ipconfig_details()

            Else
                command_check = False
                response = "command not found"
            End If
        ElseIf x > 0 Then
            ' A trailing or doubled space leaves an empty word. For example, "ipconfig " splits
            ' into "ipconfig" and "", and that fails the /ALL test.
            arrstr = Split(query_rec, " ")
            If UBound(arrstr) > 0 Then
                ' The ping match is case-sensitive and exact: only "ping localhost" answers, and
                ' any words after the second are ignored.
                If arrstr(0) = "ping" Then
                    If arrstr(1) = "localhost" Then
                        response = display_pingdetails()
                    Else
                        command_check = False
                        response = "command not found"
                    End If


                ElseIf UCase(arrstr(0)) = "IPCONFIG" Then
                    If UCase(arrstr(1)) = "/ALL" Then
                        response = display_ipconfig_details()
                    Else
                        command_check = False
                        response = "command not found"
                    End If
                Else
                    command_check = False
                    response = "command not found"
                End If

            Else
                command_check = False
                response = "command not found"

            End If
        Else
            command_check = False
            response = "command not found"
        End If
        Return command_check
    End Function

    ''' <summary>
    ''' Builds a fixed multi-adapter listing joined with NewLine. Space(36) indents the second DNS
    ''' server under the value column, because each label plus its dots and ": " is 36 characters
    ''' wide.
    ''' </summary>
    Private Function display_ipconfig_details() As String

        Return "Windows IP Configuration" & ControlChars.NewLine & "Host Name . . . . . . . . . . . . : Host1" & ControlChars.NewLine & _
    "Primary Dns Suffix  . . . . . . . :" & ControlChars.NewLine & _
    "Node Type . . . . . . . . . . . . : Mixed" & ControlChars.NewLine & _
    "IP Routing Enabled. . . . . . . . : No" & ControlChars.NewLine & _
    "WINS Proxy Enabled. . . . . . . . : No" & ControlChars.NewLine & _
    ControlChars.NewLine & _
    "Wireless LAN adapter Wireless Network Connection 4:" & ControlChars.NewLine & _
    ControlChars.NewLine & _
    "Connection-specific DNS Suffix  . :" & ControlChars.NewLine & _
    "Description . . . . . . . . . . . : Leoxsys LEO-150N Wireless LAN 802.11n USB" & ControlChars.NewLine & _
    "2.0 Network Adapter #2" & ControlChars.NewLine & _
    "Physical Address. . . . . . . . . : 00-E0-4C-04-A7-52" & ControlChars.NewLine & _
    "DHCP Enabled. . . . . . . . . . . : Yes" & ControlChars.NewLine & _
    "Autoconfiguration Enabled . . . . : Yes" & ControlChars.NewLine & _
    "Link-local IPv6 Address . . . . . : fe80::b80c:c670:75ac:c3fd%16(Preferred)" & ControlChars.NewLine & _
    "IPv4 Address. . . . . . . . . . . : 192.168.1.100(Preferred)" & ControlChars.NewLine & _
    "Subnet Mask . . . . . . . . . . . : 255.255.255.0" & ControlChars.NewLine & _
    "Lease Obtained. . . . . . . . . . : Friday, February 12, 2016 9:20:23 AM" & ControlChars.NewLine & _
    "Lease Expires . . . . . . . . . . : Saturday, February 13, 2016 9:22:06 AM" & ControlChars.NewLine & _
    "Default Gateway . . . . . . . . . : 192.168.1.1" & ControlChars.NewLine & _
    "DHCP Server . . . . . . . . . . . : 192.168.1.1" & ControlChars.NewLine & _
    "DHCPv6 IAID . . . . . . . . . . . : 469819468" & ControlChars.NewLine & _
    "DHCPv6 Client DUID. . . . . . . . : 00-01-00-01-13-C6-98-B9-00-27-0E-20-14-6F" & ControlChars.NewLine & _
    "DNS Servers . . . . . . . . . . . : 202.83.21.28" & ControlChars.NewLine & Space(36) & "202.83.21.24" & ControlChars.NewLine & _
    "NetBIOS over Tcpip. . . . . . . . : Enabled" & ControlChars.NewLine & _
    ControlChars.NewLine & _
    "Ethernet adapter Local Area Connection:" & ControlChars.NewLine & _
    ControlChars.NewLine & _
    "Media State . . . . . . . . . . . : Media disconnected" & ControlChars.NewLine & _
    "Connection-specific DNS Suffix  . :" & ControlChars.NewLine & _
    "Description . . . . . . . . . . . : Realtek PCIe GBE Family Controller" & ControlChars.NewLine & _
    "Physical Address. . . . . . . . . : 00-27-0E-20-14-6F" & ControlChars.NewLine & _
    "DHCP Enabled. . . . . . . . . . . : Yes" & ControlChars.NewLine & _
    "Autoconfiguration Enabled . . . . : Yes" & ControlChars.NewLine & _
    ControlChars.NewLine & _
    "Tunnel adapter isatap.{4AAAD1AE-6BC2-4510-88EA-E9671DD83A1E}:" & ControlChars.NewLine & _
    ControlChars.NewLine & _
    "Media State . . . . . . . . . . . : Media disconnected" & ControlChars.NewLine & _
    "Connection-specific DNS Suffix  . :" & ControlChars.NewLine & _
    "Description . . . . . . . . . . . : Microsoft ISATAP Adapter" & ControlChars.NewLine & _
    "Physical Address. . . . . . . . . : 00-00-00-00-00-00-00-E0" & ControlChars.NewLine & _
    "DHCP Enabled. . . . . . . . . . . : No" & ControlChars.NewLine & _
    "Autoconfiguration Enabled . . . . : Yes" & ControlChars.NewLine & _
    ControlChars.NewLine & _
    "Tunnel adapter Teredo Tunneling Pseudo-Interface:" & ControlChars.NewLine & _
    ControlChars.NewLine & _
    "Media State . . . . . . . . . . . : Media disconnected" & ControlChars.NewLine & _
    "Connection-specific DNS Suffix  . :" & ControlChars.NewLine & _
    "Description . . . . . . . . . . . : Teredo Tunneling Pseudo-Interface" & ControlChars.NewLine & _
    "Physical Address. . . . . . . . . : 00-00-00-00-00-00-00-E0" & ControlChars.NewLine & _
    "DHCP Enabled. . . . . . . . . . . : No" & ControlChars.NewLine & _
    "Autoconfiguration Enabled . . . . : Yes"

    End Function

    ''' <summary>
    ''' Returns a fixed four-reply ping transcript with zero loss, whatever the machine's real
    ''' state.
    ''' </summary>
    Private Function display_pingdetails() As String

        Return "Pinging Host1 [::1] with 32 bytes of data:" & ControlChars.NewLine & "Reply from ::1: time<1ms" & ControlChars.NewLine & "Reply from ::1: time<1ms" & ControlChars.NewLine & _
        "Reply from ::1: time<1ms" & ControlChars.NewLine & _
      "Reply from ::1: time<1ms" & ControlChars.NewLine & _
      "Ping statistics for ::1:" & ControlChars.NewLine & _
      "    Packets: Sent = 4, Received = 4, Lost = 0 (0% loss)," & ControlChars.NewLine & _
      "Approximate round trip times in milli-seconds:" & ControlChars.NewLine & _
      "Minimum = 0ms, Maximum = 0ms, Average = 0ms"
    End Function

End Class
