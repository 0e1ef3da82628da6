Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System
Imports System.IO
Imports System.Management
Imports System.Security.Permissions
Imports System.Net
Imports System.Xml
Imports System.Text

''' <summary>
''' Runs the registration window that chooses between starting the demo or the full exam simulator,
''' and activates the full one. A machine-bound product ID is built from three parts: a product code
''' read from a password-protected Access database, the volume serial of the executable's drive, and
''' the tail of a disk serial. That ID names the activation XML fetched from the web, and it is
''' posted to a server with the host name after a successful activation. Whether PassFile.enc exists
''' under the common application data folder decides, on load and when the full option is picked, if
''' the key-entry boxes are enabled or the stored key is checked through RegistrationClass. Every
''' launch hides this form, blocks until the child program exits, then shows the form again and
''' resets its controls.
''' </summary>
Public Class frmReg


#Region "App path"
    ''' <summary>
    ''' Returns the install folder with a trailing backslash, so callers append relative paths such
    ''' as "CCENT\CCENTExSim-Full.exe" with no separator of their own.
    ''' </summary>
    Public Function App_Path() As String
        Return My.Application.Info.DirectoryPath & "\"
    End Function
    Private Function App_path1() As Object
        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\QuadeRen.com\ITESetup\100-105(CCENT)"
    End Function
#End Region

#Region "Get PID"

    ''' <summary>
    ''' Returns the trimmed Product_Code of the CodeInfo row named CCENTExamSim. Each row read
    ''' overwrites FullName, so the last matching row wins, and no match yields an empty string. The
    ''' result is the pid handed to every RegistrationClass call.
    ''' </summary>
    Function GetPID() As String
        Dim FullName As String = ""
        Dim answer As String = ""
        Dim Name As String = ""
        ' Open throws if the database file is missing or the password does not match, and the
        ' exception goes to the caller because this method has no Try.
        Dim Mydb As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & App_path1() & "\ProductInfo.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        Mydb.Open()
        Dim s1 As String = "Select Product_Code from CodeInfo where product_Name ='CCENTExamSim'"
        Dim myCommand1 As OleDbCommand = New OleDbCommand(s1, Mydb)
        Dim reader As OleDbDataReader
        reader = myCommand1.ExecuteReader()
        While reader.Read
            FullName = reader.Item(0)
        End While
        Mydb.Close()
        Return Trim(FullName)
    End Function

#End Region

#Region "Get Prodid"
    ''' <summary>
    ''' Builds the machine-specific product ID by joining the product code, the volume serial of the
    ''' executable's drive and up to four trailing characters of a disk serial, then stripping
    ''' spaces. Example: code "ABC", volume 123456789 and serial "  S1 2" give tail "S1 2", which
    ''' becomes "S12", so the result is "ABC123456789S12". The same ID names the key XML, fills
    ''' txtProduct and the manual-activation label, goes into the HTML form and is posted to the
    ''' server.
    ''' </summary>
    Function GetProdID() As String

        Dim FullName As String = ""
        Dim temp As String = ""
        Dim answer As String = ""
        Dim HDD As String = ""
        Dim Mydb As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & App_path1() & "\ProductInfo.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        Mydb.Open()
        Dim s1 As String = "Select Product_Code from CodeInfo where product_Name ='CCENTExamSim'"
        Dim myCommand1 As OleDbCommand = New OleDbCommand(s1, Mydb)
        Dim reader As OleDbDataReader
        reader = myCommand1.ExecuteReader()
        While reader.Read
            FullName = reader.Item(0)
        End While
        Mydb.Close()
        ' An empty drive letter makes GetDriveVolumeNumber use the drive holding the running
        ' executable, so the ID changes if the program runs from another drive.
        temp = GetDriveVolumeNumber("")
        HDD = GetHDD("Win32_DiskDrive", "SerialNumber")
        ' Only the product code and volume are trimmed here. The final RemoveAllSpaces also strips
        ' spaces inside the product code, so the returned ID never contains a space.
        answer = Trim(FullName) & Trim(temp) & RemoveAllSpaces(HDD)
        Return (RemoveAllSpaces(answer))
    End Function

#End Region

#Region "Getting drive volume serial"

    ''' <summary>
    ''' Reads the named property from the first instance of the given WMI class and keeps at most
    ''' its last four characters. Only the first instance is ever tried, because both the Try and
    ''' the Catch leave the loop. A null property makes ToString throw, which the Catch turns into
    ''' an empty string. Example: "WD-WCC4E1234567" gives "4567", and "12" stays "12".
    ''' </summary>
    Private Function GetHDD(ByVal wmiclass As String, ByVal wmiproperty As String) As String

        Dim ReturnValue As String = ""
        Dim returnValue1 As String = ""
        Dim returnValue2 As String = ""
        Dim mc As System.Management.ManagementClass = New System.Management.ManagementClass(wmiclass)
        Dim moc As System.Management.ManagementObjectCollection = mc.GetInstances()
        Dim mo As System.Management.ManagementObject

        For Each mo In moc
            If returnValue1 = "" Then
                Try
                    returnValue1 = mo(wmiproperty).ToString
                    Exit For
                Catch ex As Exception
                    returnValue1 = ""
                    Exit For
                End Try
            End If
        Next

        ' The fallback path runs when the first query found no instance or no usable value. It
        ' tries the SerialNumber of the first Win32_PhysicalMedia instance instead.
        If returnValue1 = "" Then

            Dim mc1 As System.Management.ManagementClass = New System.Management.ManagementClass("win32_physicalmedia")
            Dim moc1 As System.Management.ManagementObjectCollection = mc1.GetInstances()
            Dim mo1 As System.Management.ManagementObject

            For Each mo1 In moc1

                Try
                    returnValue2 = mo1("SerialNumber").ToString
                    Exit For
                Catch ex As Exception
                    returnValue2 = ""
                    Exit For
                End Try
            Next

            ' When neither query produced text, the fixed "AAAA" keeps the ID's disk part
            ' non-empty.
            If returnValue2 = "" Then
                ReturnValue = "AAAA"
            Else
                Dim stringlength As Integer
                stringlength = returnValue2.Length
                ' Substring from Length - 4 keeps the last four characters, so "ABCDEFG" becomes
                ' "DEFG".
                If stringlength > 4 Then
                    ReturnValue = returnValue2.Substring(returnValue2.Length - 4)
                Else
                    ReturnValue = returnValue2
                End If
            End If
        Else
            Dim stringlength As Integer
            stringlength = returnValue1.Length
            If stringlength > 4 Then
                ReturnValue = returnValue1.Substring(returnValue1.Length - 4)
            Else
                ReturnValue = returnValue1
            End If
        End If
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Uses the late-bound Scripting.FileSystemObject COM object, so the member calls are resolved
    ''' at run time. The result is returned as text through the Object variable. A drive that is not
    ''' ready yields "-1".
    ''' </summary>
    Public Function GetDriveVolumeNumber(Optional ByVal DriveLetter As String = "") As String
        Dim objFSO As Object
        Dim objDrive As Object
        Dim VolumeSerial As Object
        objFSO = CreateObject("Scripting.FileSystemObject")
        If DriveLetter <> "" Then
            objDrive = objFSO.GetDrive(DriveLetter)
        Else
            ' GetDriveName turns the executable path into its drive part, for example "C:" from
            ' "C:\Apps\x.exe".
            objDrive = objFSO.GetDrive(objFSO.GetDriveName(Application.ExecutablePath))
        End If
        If objDrive.IsReady Then
            ' Math.Abs drops the minus sign from a negative serial, so its digits join the product
            ' ID without one. Only the not-ready case keeps a minus sign.
            VolumeSerial = Math.Abs(objDrive.SerialNumber)
        Else
            VolumeSerial = -1
        End If
        objDrive = Nothing
        objFSO = Nothing
        Return VolumeSerial
    End Function


#End Region

#Region "Appends the contents to the file"
    ''' <summary>
    ''' Appends text using the system's default ANSI code page and creates the file if it is absent.
    ''' The function has no declared return type, so the 0 comes back as an Object.
    ''' </summary>
    Public Function writefile(ByVal filename As String, ByVal contents As String)

        Dim append As Boolean = True
        Dim fs As New StreamWriter(filename, append, System.Text.Encoding.Default)
        fs.Write(contents)
        fs.Close()
        Return (0)
    End Function
#End Region

#Region "Overwrites the file or creates it"
    ''' <summary>
    ''' Same as writefile, but append is False, so any existing content is replaced. processHtml
    ''' uses it to rewrite the activation page.
    ''' </summary>
    Public Function writefile1(ByVal filename As String, ByVal contents As String)

        Dim append As Boolean = False
        Dim fs As New StreamWriter(filename, append, System.Text.Encoding.Default)
        fs.Write(contents)
        fs.Close()
        Return (0)

    End Function
#End Region

#Region "Removes space from the string"
    ''' <summary>
    ''' Replaces only the ordinary space character. Tabs and other whitespace pass through
    ''' unchanged.
    ''' </summary>
    Function RemoveAllSpaces(ByVal InputString As String) As String
        Dim NewStr As String

        NewStr = Replace(InputString, " ", Nothing)
        Return NewStr
    End Function
#End Region

#Region "Function to download the file"
    ''' <summary>
    ''' Downloads a URL into newFile and reports success as a Boolean. WebRequest.Create runs before
    ''' the Try, so a URI it rejects throws to the caller instead of returning False. Any failure
    ''' inside the Try, such as an HTTP error status or a file error, returns False.
    ''' </summary>
    Public Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        Dim req As HttpWebRequest = WebRequest.Create(filename)
        Try
            Dim resp As HttpWebResponse = req.GetResponse
            Dim input As Stream = resp.GetResponseStream
            ' A VB array bound of 1000000 gives 1,000,001 bytes, and that is the most this method
            ' keeps. Any response data past that is not read.
            Dim buffer(1000000) As Byte
            Dim remaining As Integer = buffer.Length
            Dim bytesRead As Integer
            Dim offset As Integer = 0
            ' Read may return fewer bytes than requested, so the loop continues until the stream
            ' reports 0 bytes or the buffer is full. offset ends as the total byte count.
            While remaining > 0
                bytesRead = input.Read(buffer, offset, remaining)
                If bytesRead = 0 Then
                    Exit While
                End If
                offset += bytesRead
                remaining -= bytesRead
            End While

            Dim fs As FileStream = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            ' Only the bytes actually received, 0 to offset, are written.
            fs.Write(buffer, 0, offset)
            input.Close()
            fs.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Exit form registration"

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Application.Exit()
    End Sub

#End Region

#Region "Shelling to full version"
    ''' <summary>
    ''' Starts the given executable and blocks the UI thread until it exits. Callers rely on that
    ''' blocking to hide this form for the child's whole lifetime. A start failure shows a message
    ''' and returns normally, so callers go on to show the form again.
    ''' </summary>
    Sub ShellandWait(ByVal ProcessPath As String)
        Try
            Dim myProcess As New Process
            'start the process
            myProcess.StartInfo.FileName = ProcessPath
            myProcess.Start()
            myProcess.WaitForExit()
            myProcess.Close()
        Catch
            MessageBox.Show("Could not start process " & ProcessPath, "Error")
        End Try
    End Sub
#End Region

#Region "Selects option and launch next window"

    ''' <summary>
    ''' The demo and full checks are separate Ifs, so only the selected option acts. For the full
    ''' option, an existing pass file means the stored activation is checked with IsMainValid.
    ''' Otherwise the four key boxes are validated with IsKeyValid, and a valid key gets a pass file
    ''' written, a best-effort server notice and a launch.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If optDemo.Checked = True Then
            MsgBox("Launching the demo version", vbInformation, "Launch Demo Version")
            Me.Hide()
            ShellandWait(App_Path() & "CCENT\CCENTExSim-Demo.exe")
            Me.Show()
        End If
        If optFull.Checked = True Then
            ' The pass file's presence alone selects the path. Its contents are judged only by
            ' RegistrationClass.
            If File.Exists(App_path1() & "\CCENT\user\PassFile.enc") Then

                Dim obj As New clsRegistration.RegistrationClass
                Dim result As Boolean
                Dim pid As String
                pid = GetPID()
                Dim apppath As String = My.Application.Info.DirectoryPath
                Dim ccentpath As String = App_path1() & "\CCENT"
                ' The drive argument is just the first character of the install folder, for
                ' example "C" from "C:\Program Files\...".
                Dim drivename As String = apppath.Substring(0, 1)
                ' The folder passed is App_path1 plus "\CCENT", not the install folder, while the
                ' drive letter comes from the install folder.
                result = obj.IsMainValid(pid, ccentpath, drivename)
                If result = True Then
                    MsgBox("Launching the full version", vbOKOnly, "Launch Full Version")
                    Me.Hide()
                    ShellandWait(App_Path() & "CCENT\CCENTExSim-Full.exe")
                    Me.Show()
                Else
                    MsgBox("Key file error.Please contact support for assistance.", vbCritical, "Key File Error")
                End If
            Else
                ' All four boxes must hold text. Their lengths are not checked here; the
                ' TextChanged handlers only move focus after eight characters.
                If TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Then
                    MsgBox("Please enter the Activation Key", vbOKOnly, "Enter the Key")
                    Exit Sub
                End If
                ' Example: segments "ABCD1234", "EFGH5678", "IJKL9012" and "MNOP3456" join into
                ' one 32-character key, with any spaces removed.
                Dim act_key As String = RemoveAllSpaces(Trim(TextBox1.Text + TextBox2.Text + TextBox3.Text + TextBox4.Text))
                Dim obj As New clsRegistration.RegistrationClass
                Dim result As Boolean
                Dim pid As String
                pid = GetPID()
                Dim apppath As String = My.Application.Info.DirectoryPath
                Dim ccentpath As String = App_path1() & "\CCENT"
                Dim drivename As String = apppath.Substring(0, 1)
                ' IsKeyValid takes the key, the product-code pid and the drive letter. The CCENT
                ' folder is not passed.
                result = obj.IsKeyValid(act_key, pid, drivename)
                If result = True Then
                    MsgBox("Activation Key is valid.Launching the full version", vbOKOnly, "Launch full version")
                    Dim obj1 As New clsRegistration.RegistrationClass
                    Dim result1 As Boolean
                    Dim pid1 As String
                    pid1 = GetPID()
                    Dim apppath2 As String = My.Application.Info.DirectoryPath
                    Dim apppath11 As String = App_path1() & "\CCENT"
                    Dim drivename1 As String = apppath.Substring(0, 1)
                    ' Receives the pid from the outer block and the CCENT folder. Only a True
                    ' result lets the notice and the launch go ahead.
                    result1 = obj1.WritePassFile(pid, apppath11, drivename1)
                    If result1 = True Then
                        Try

                            ' Posts the product ID and the host name as form fields. The response
                            ' is read and discarded, and every exception is swallowed, so a
                            ' network or DNS failure never stops the launch that follows.
                            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                                Dim myHttpWebRequest As HttpWebRequest
                                Dim myHttpWebResponse As HttpWebResponse
                                Dim completeF_s As Stream = Nothing
                                Dim myStreamReader As StreamReader
                                Dim myNewUri As Uri = New Uri("http://www.dalnofen.example/myphp.php")
                                myHttpWebRequest = System.Net.WebRequest.Create(myNewUri)
                                Dim objTextBox11 As String
                                objTextBox11 = GetProdID().ToString()
                                Dim prid As String = CStr(objTextBox11)
                                Dim objTextBox8 As String

                                objTextBox8 = System.Net.Dns.GetHostName()
                                ' GetHostEntry resolves the short machine name to its DNS host
                                ' name, and that name is sent as hname.
                                Dim myIPHostEntry As IPHostEntry = System.Net.Dns.GetHostEntry(objTextBox8)
                                Dim hostNam As String = myIPHostEntry.HostName
                                'Get the string to write in form field
                                Dim strFormData As String
                                ' The values are joined without URL encoding, so the body is sent
                                ' exactly as built, for example
                                ' "productidvalue=ABC123456789S12&hname=pc1.local".
                                strFormData = "productidvalue=" & prid & "&hname=" & hostNam
                                Dim formByte As Byte() = Encoding.UTF8.GetBytes(strFormData)
                                'Assign the POST method in the HttpWebRequest object.
                                myHttpWebRequest.Method = "POST"
                                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                                Dim myPOSTStream As Stream = myHttpWebRequest.GetRequestStream()
                                ' Write form data.           
                                myPOSTStream.Write(formByte, 0, formByte.Length)
                                myPOSTStream.Close()

                                Dim myWebResponse As WebResponse = myHttpWebRequest.GetResponse()
                                myPOSTStream = myWebResponse.GetResponseStream()
                                Dim myStreamreader1 As StreamReader = New StreamReader(myPOSTStream)
                                Dim htmlfromscrypt As String = myStreamreader1.ReadToEnd()
                                myStreamreader1.Close()
                                myPOSTStream.Close()
                                myWebResponse.Close()

                            End If
                        Catch ex As Exception

                        End Try
                        ' After the child exits, the form returns to its post-activation state:
                        ' demo selected, boxes cleared and activation controls disabled.
                        Me.Hide()
                        ShellandWait(App_Path() & "CCENT\CCENTExSim-Full.exe")
                        Me.Show()
                        txtProduct.Text = ""
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox4.Text = ""
                        optDemo.Checked = True
                        cmdNext.Text = "Next"
                        cmdActivate.Enabled = False
                        optPurchase.Enabled = False
                        SelRegInfo.Enabled = False
                        lblActKey.Enabled = False
                        lblProduct.Enabled = False
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox4.Enabled = False
                    Else
                        ' Reached when WritePassFile returns False. Nothing is launched, and the
                        ' entered key stays in the boxes.
                        MsgBox("pass file not written", MsgBoxStyle.OkOnly, "pass file error")
                    End If
                Else
                    ' Focus returns to the first segment so the key can be corrected.
                    MsgBox("Please check the Activation Key", MsgBoxStyle.OkOnly, "Activation key Error")
                    TextBox1.Focus()
                End If
            End If

        End If

    End Sub


#End Region

#Region "Load form and check for the pass file"
    ''' <summary>
    ''' Selects demo by default. An existing pass file disables every activation and key-entry
    ''' control; without one, only the Activate button is enabled. The connection opened here is not
    ''' read from in this handler.
    ''' </summary>
    Private Sub frmReg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim connection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & App_path1() & "\ProductInfo.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        connection.Open()
        optDemo.Checked = True
        Dim mypassfile As Object = App_path1() & "\CCENT\user\PassFile.enc"

        If File.Exists(mypassfile) Then
            cmdActivate.Enabled = False
            SelRegInfo.Enabled = False
            Label1.Enabled = False
            lblActKey.Enabled = False
            lblProduct.Enabled = False
            TextBox1.Enabled = False
            TextBox2.Enabled = False
            TextBox3.Enabled = False
            TextBox4.Enabled = False
            txtProduct.Enabled = False
            cmdNext.Text = "Next"
            optPurchase.Enabled = False
            txtProduct.Text = ""
        Else
            cmdActivate.Enabled = True

        End If

    End Sub
#End Region

#Region "Checks if the windows account is administrator"
    ''' <summary>
    ''' True only when the current Windows user is authenticated and belongs to the "Administrators"
    ''' role.
    ''' </summary>
    Public Function isAdministrator() As Boolean
        If My.User.IsAuthenticated Then
            If My.User.IsInRole("Administrators") Then
                Return True
            End If
        End If

        Return False

    End Function
#End Region

#Region "Proces Html"

    ''' <summary>
    ''' Fills the online-activation page template with this machine's product ID and host name. Line
    ''' feeds are normalised to CRLF first. A file is written only when both placeholders are found,
    ''' and the method returns True regardless. Because cmdActivate_Click reads its template from
    ''' the same OnlineActivation.html this method overwrites, a later call finds no placeholder and
    ''' leaves the file as it is.
    ''' </summary>
    Function processHtml(ByVal strTxt As String) As Boolean
        Dim hostName As String = System.Net.Dns.GetHostName()
        Dim myIPHostEntry As IPHostEntry = System.Net.Dns.GetHostEntry(hostName)
        Dim hostNam As String

        Dim prodidinbinfile As String
        Dim localtxt As String
        Dim toReplace As String
        Dim withString As String

        Dim replaceresult As String

        Dim toReplace1 As String
        Dim withString1 As String
        Dim pID As String

        hostNam = myIPHostEntry.HostName

        pID = GetProdID().ToString()
        localtxt = Replace(strTxt, vbLf, vbCrLf)

        toReplace = """productid"" value=0 size=""30"""
        ' InStr returns the 1-based position, and any non-zero position counts as found.
        If InStr(localtxt, toReplace) Then
            ' Example: ID "ABC123456789S12" turns the placeholder into "productid"
            ' value=ABC123456789S12 size="30".
            withString = """productid"" value=" & RemoveAllSpaces(pID) & " size=""30"""
            replaceresult = Replace(localtxt, toReplace, withString)

            ' The host placeholder is looked for only in the text that already has the product ID
            ' substituted.
            toReplace1 = """nameofhost"" value=0"
            If InStr(replaceresult, toReplace1) Then
                withString1 = """nameofhost"" value=" & hostNam
                prodidinbinfile = Replace(replaceresult, toReplace1, withString1)
                writefile1(App_Path() & "\OnlineActivation.html", prodidinbinfile)
            End If

        End If
        Return True
    End Function

#End Region

#Region "Request online activation of full version"
    ''' <summary>
    ''' Online activation. With a network, it downloads &lt;productID&gt;.xml from the key server.
    ''' If the key read from that file passes IsKeyValid, a pass file is written, the server is
    ''' notified and the full version starts. An invalid key offers manual activation through
    ''' frmPrint. A failed download instead opens the filled HTML form in frmEmail. With no network,
    ''' manual activation is offered straight away.
    ''' </summary>
    Private Sub cmdActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActivate.Click
        Dim web_path As String
        Dim localtxt As String
        Dim prid As String
        Dim file_path As String
        prid = GetProdID()
        ' The file is named by the machine's product ID, so the server and this client must
        ' compute the same ID.
        file_path = App_path1() & "\" & prid & ".xml"
        web_path = "http://www.dalnofen.example/KeysNew/" & prid & ".xml"
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
            If GetFile(web_path, file_path) Then
                Dim document As New XmlDocument()
                Dim objId As String = ""
                document.Load(file_path)
                ' "/Order" matches only a root element named Order, so there is at most one node.
                ' Its third child node, counting comments, is taken as the key. If the root has
                ' another name, objId stays empty and that empty key is validated.
                Dim objnodes As XmlNodeList = document.SelectNodes("/Order")
                Dim objnode As XmlNode
                For Each objnode In objnodes
                    objId = objnode.ChildNodes.Item(2).InnerText
                Next

                Dim objstr As String = RemoveAllSpaces(objId)
                ' The downloaded file is deleted right after it is read, so the key remains only
                ' in memory for validation.
                Kill(file_path)
                Dim obj3 As New clsRegistration.RegistrationClass
                Dim results As Boolean
                Dim pid1 As String
                pid1 = GetPID()
                Dim exepath1 As String = My.Application.Info.DirectoryPath
                Dim apppath2 As String = App_path1() & "\CCENT"
                Dim drivename1 As String = exepath1.Substring(0, 1)
                ' Validates the downloaded key the same way as a typed key in cmdNext_Click.
                results = obj3.IsKeyValid(objstr, pid1, drivename1)
                If results = True Then
                    MsgBox("You have already requested for the key.Launching the full version", MsgBoxStyle.Information, "Launch full version")
                    Dim obj As New clsRegistration.RegistrationClass
                    Dim result As Boolean
                    Dim pid As String
                    pid = GetPID()
                    Dim apppath As String = My.Application.Info.DirectoryPath
                    Dim apppath2_0 As String = App_path1() & "\CCENT"
                    Dim drivename As String = exepath1.Substring(0, 1)
                    ' Writes the pass file for this machine. Success leads to the same notice,
                    ' launch and reset as the typed-key path.
                    result = obj.WritePassFile(pid1, apppath2_0, drivename)
                    If result = True Then

                        Try

                            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                                Dim myHttpWebRequest As HttpWebRequest
                                Dim myHttpWebResponse As HttpWebResponse
                                Dim completeF_s As Stream = Nothing
                                Dim myStreamReader As StreamReader
                                ' Same best-effort notice as in cmdNext_Click; failures are
                                ' ignored.
                                Dim myNewUri As Uri = New Uri("http://www.dalnofen.example/myphp.php")
                                myHttpWebRequest = System.Net.WebRequest.Create(myNewUri)
                                Dim objTextBox11 As String
                                objTextBox11 = GetProdID().ToString()
                                Dim prid1 As String = CStr(objTextBox11)
                                Dim objTextBox8 As String

                                objTextBox8 = System.Net.Dns.GetHostName()
                                Dim myIPHostEntry As IPHostEntry = System.Net.Dns.GetHostEntry(objTextBox8)
                                Dim hostNam As String = myIPHostEntry.HostName
                                'Get the string to write in form field
                                Dim strFormData As String
                                strFormData = "productidvalue=" & prid1 & "&hname=" & hostNam
                                Dim formByte As Byte() = Encoding.UTF8.GetBytes(strFormData)
                                'Assign the POST method in the HttpWebRequest object.
                                myHttpWebRequest.Method = "POST"
                                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                                Dim myPOSTStream As Stream = myHttpWebRequest.GetRequestStream()
                                ' Write form data.           
                                myPOSTStream.Write(formByte, 0, formByte.Length)
                                myPOSTStream.Close()

                                Dim myWebResponse As WebResponse = myHttpWebRequest.GetResponse()
                                myPOSTStream = myWebResponse.GetResponseStream()
                                Dim myStreamreader1 As StreamReader = New StreamReader(myPOSTStream)
                                Dim htmlfromscrypt As String = myStreamreader1.ReadToEnd()
                                myStreamreader1.Close()
                                myPOSTStream.Close()
                                myWebResponse.Close()

                            End If
                        Catch ex As Exception

                        End Try
                        Me.Hide()
                        ShellandWait(App_Path() & "CCENT\CCENTExSim-Full.exe")
                        Me.Show()
                        txtProduct.Text = ""
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox4.Text = ""
                        optDemo.Checked = True
                        cmdNext.Text = "Next"
                        cmdActivate.Enabled = False
                        optPurchase.Enabled = False
                        SelRegInfo.Enabled = False
                        lblActKey.Enabled = False
                        lblProduct.Enabled = False
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox4.Enabled = False
                    Else
                        If MsgBox("Error in writing activation key.", MsgBoxStyle.YesNo, "Activation Key Error") = vbYes Then
                            Exit Sub
                        End If

                    End If


                Else

                    ' Manual activation shows frmPrint with the product ID and only hides this
                    ' form, so the form can be shown again later.
                    If MsgBox("Activation key Error contact support for assistance.Would you like to do manual activation now?", MsgBoxStyle.YesNo, "Activation Key Error") = vbYes Then
                        frmPrint.lblPid.Text = prid.ToString()
                        frmPrint.Show()
                        Me.Hide()
                    Else
                        Exit Sub
                    End If
                End If
            Else

                ' The download failed, so the page template shipped in the install folder is
                ' filled and shown in frmEmail's browser. OpenText throws if the template is
                ' missing.
                Dim contents As String
                Dim page As System.IO.StreamReader = System.IO.File.OpenText(App_Path() & "OnlineActivation.html")
                contents = page.ReadToEnd()
                page.Close()
                processHtml(contents)
                frmEmail.Show()
                frmEmail.WebBrowser1.Navigate(App_Path() & "OnlineActivation.html")
                Me.Hide()
            End If
        Else


            ' Without any network interface, manual activation through frmPrint is the only route
            ' offered.
            If MsgBox("you need internet connection to use this option.Would you like to do manual activation now?", MsgBoxStyle.YesNo, "No Internet Connection") = vbYes Then

                frmPrint.lblPid.Text = prid.ToString()
                frmPrint.Show()
                Me.Hide()
            Else
                Exit Sub
            End If

        End If


    End Sub
#End Region

#Region "Pre activation of full version"

    ''' <summary>
    ''' Acts only when the full option becomes checked. With a pass file, a passing IsMainValid
    ''' launches the full version at once and resets the form; a failure reverts to demo. Without a
    ''' pass file, key entry is enabled, the button becomes "Submit" and the product ID is shown so
    ''' the user can request a key.
    ''' </summary>
    Private Sub optFull_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFull.CheckedChanged
        If optFull.Checked = True Then
            Dim mypassfile As Object = App_path1() & "\CCENT\user\PassFile.enc"
            If File.Exists(mypassfile) Then

                Dim prid As String
                ' The product ID is computed before any network work and reused as the posted
                ' value.
                prid = GetProdID().ToString()
                Dim onlyprodid As String = prid


                Dim obj As New clsRegistration.RegistrationClass
                Dim result As Boolean
                Dim pid As String
                pid = GetPID()
                Dim exepath1 As String = My.Application.Info.DirectoryPath
                Dim apppath2_0 As String = App_path1() & "\CCENT"
                Dim drivename As String = exepath1.Substring(0, 1)
                ' Same stored-activation check that cmdNext_Click performs when a pass file
                ' exists.
                result = obj.IsMainValid(pid, apppath2_0, drivename)
                If result = True Then
                    MsgBox("Launching the full version", MsgBoxStyle.Information, "Launching Full Version")
                    Dim user As String = Environ("Username")
                    ' String.Compare is case-sensitive here, so only the exact name "Guest" skips
                    ' the notice, and "guest" still sends it. A missing USERNAME variable compares
                    ' unequal as well, so the notice is sent.
                    Dim notBlank As Boolean = 0 <> String.Compare(user, "Guest")
                    If notBlank Then

                        Try

                            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                                Dim myHttpWebRequest As HttpWebRequest
                                Dim myHttpWebResponse As HttpWebResponse
                                Dim completeF_s As Stream = Nothing
                                Dim myStreamReader As StreamReader
                                Dim myNewUri As Uri = New Uri("http://www.dalnofen.example/myphp.php")
                                myHttpWebRequest = System.Net.WebRequest.Create(myNewUri)
                                Dim objTextBox11 As String
                                objTextBox11 = onlyprodid
                                Dim prid1 As String = CStr(objTextBox11)
                                Dim objTextBox8 As String

                                objTextBox8 = System.Net.Dns.GetHostName()
                                Dim myIPHostEntry As IPHostEntry = System.Net.Dns.GetHostEntry(objTextBox8)
                                Dim hostNam As String = myIPHostEntry.HostName
                                'Get the string to write in form field
                                Dim strFormData As String
                                strFormData = "productidvalue=" & prid1 & "&hname=" & hostNam
                                Dim formByte As Byte() = Encoding.UTF8.GetBytes(strFormData)
                                'Assign the POST method in the HttpWebRequest object.
                                myHttpWebRequest.Method = "POST"
                                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                                Dim myPOSTStream As Stream = myHttpWebRequest.GetRequestStream()
                                ' Write form data.           
                                myPOSTStream.Write(formByte, 0, formByte.Length)
                                myPOSTStream.Close()

                                Dim myWebResponse As WebResponse = myHttpWebRequest.GetResponse()
                                myPOSTStream = myWebResponse.GetResponseStream()
                                Dim myStreamreader1 As StreamReader = New StreamReader(myPOSTStream)
                                Dim htmlfromscrypt As String = myStreamreader1.ReadToEnd()
                                myStreamreader1.Close()
                                myPOSTStream.Close()
                                myWebResponse.Close()

                            End If
                        Catch ex As Exception

                        End Try


                        Me.Hide()
                        ShellandWait(App_Path() & "CCENT\CCENTExSim-Full.exe")
                        Me.Show()
                        txtProduct.Text = ""
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox4.Text = ""
                        optDemo.Checked = True
                        cmdNext.Text = "Next"
                        Label1.Enabled = False
                        cmdActivate.Enabled = False
                        optPurchase.Enabled = False
                        SelRegInfo.Enabled = False
                        lblActKey.Enabled = False
                        lblProduct.Enabled = False
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox4.Enabled = False
                    Else

                        ' The Guest branch runs the same launch and reset, but without contacting
                        ' the server.
                        Me.Hide()
                        ShellandWait(App_Path() & "CCENT\CCENTExSim-Full.exe")
                        Me.Show()
                        txtProduct.Text = ""
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox4.Text = ""
                        optDemo.Checked = True
                        cmdNext.Text = "Next"
                        Label1.Enabled = False
                        cmdActivate.Enabled = False
                        optPurchase.Enabled = False
                        SelRegInfo.Enabled = False
                        lblActKey.Enabled = False
                        lblProduct.Enabled = False
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox4.Enabled = False
                    End If
                Else
                    ' Switching back to demo also clears and disables the key boxes through
                    ' optDemo_CheckedChanged.
                    MsgBox("Key file error.Please contact support for assistance", MsgBoxStyle.Critical, "Key File Error")
                    optDemo.Checked = True
                    cmdNext.Text = "Next"
                End If

            Else
                SelRegInfo.Enabled = True
                lblActKey.Enabled = True
                lblProduct.Enabled = True
                TextBox1.Enabled = True
                TextBox2.Enabled = True
                TextBox3.Enabled = True
                TextBox4.Enabled = True
                txtProduct.Enabled = True
                Label1.Enabled = True
                TextBox1.Focus()
                ' The "Submit" caption marks the state in which cmdNext_Click reads the four key
                ' boxes, since no pass file exists yet.
                cmdNext.Text = "Submit"
                txtProduct.Text = GetProdID().ToString()
                MsgBox("please enter the activation key", MsgBoxStyle.Information, "Activate Full version")

            End If
        End If
    End Sub
#End Region

#Region "Purchase full version"

    ''' <summary>
    ''' Choosing purchase clears and disables key entry. Confirming opens the shop page through
    ''' explorer.exe with the URL as its argument; declining reverts to demo.
    ''' </summary>
    Private Sub optPurchase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPurchase.CheckedChanged
        If optPurchase.Checked = True Then
            SelRegInfo.Enabled = False
            lblActKey.Enabled = False
            lblProduct.Enabled = False
            TextBox1.Enabled = False
            TextBox2.Enabled = False
            TextBox3.Enabled = False
            TextBox4.Enabled = False
            txtProduct.Enabled = False

            txtProduct.Text = ""
            TextBox1.Text = ""
            TextBox2.Text = ""
            TextBox3.Text = ""
            TextBox4.Text = ""
            If MsgBox("You will be now directed to Quaderen.com where you can buy full version.Do you want to continue?", MsgBoxStyle.YesNo, "Purchase Full Version") = vbYes Then
                Shell("explorer.exe http://www.quaderen.example/exam-details/cisco-ccent.htm", AppWinStyle.MinimizedFocus)
            Else
                optDemo.Checked = True
                cmdNext.Enabled = True
            End If


        End If
    End Sub
#End Region

#Region "EditID1"

    ''' <summary>
    ''' Moves focus to the next segment once exactly eight characters are present. A paste that
    ''' jumps past eight characters does not advance.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

        Dim iLen As Integer
        iLen = Len(TextBox1.Text)
        If iLen = 8 Then
            TextBox2.Focus()
        End If
    End Sub
#End Region

#Region "EditID2"
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        Dim iLen As Integer
        iLen = Len(TextBox2.Text)
        If iLen = 8 Then
            TextBox3.Focus()
        End If
    End Sub
#End Region

#Region "EditID3"
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        Dim iLen As Integer
        iLen = Len(TextBox3.Text)
        If iLen = 8 Then
            TextBox4.Focus()
        End If
    End Sub
#End Region

#Region "EditID4"
    ''' <summary>
    ''' The last segment hands focus to the Next/Submit button, so Enter or Space can submit the
    ''' key.
    ''' </summary>
    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        Dim iLen As Integer
        iLen = Len(TextBox4.Text)
        If iLen = 8 Then
            cmdNext.Focus()
        End If
    End Sub
#End Region

#Region "Load demo version"
    ''' <summary>
    ''' Has no Checked test, so any change of the demo option's state clears and disables the
    ''' key-entry controls. Other handlers depend on this when they set optDemo.Checked to reset the
    ''' form.
    ''' </summary>
    Private Sub optDemo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDemo.CheckedChanged
        SelRegInfo.Enabled = False
        lblActKey.Enabled = False
        lblProduct.Enabled = False
        TextBox1.Enabled = False
        TextBox2.Enabled = False
        TextBox3.Enabled = False
        TextBox4.Enabled = False
        txtProduct.Enabled = False
        txtProduct.Text = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
    End Sub
#End Region

End Class
