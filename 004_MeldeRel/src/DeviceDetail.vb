' Holds the network, identity and access settings of one device and fills them by querying it over
' a Connection. GetDeviceDetails builds one query per setting and sends them in a fixed order
' through SendWaitResponse. It parses each reply into the matching field of a fresh instance,
' passing address values through CheckIPvalidation, which may rewrite them in place. The first
' query checks that the device answers with the expected id; a mismatch or any exception returns
' Nothing. CopyMe duplicates an instance, and ToString gives its list label.
Imports KComm.Connections

Public Class DeviceDetail
    ''' <summary>
    ''' Several string fields below are set to the literal "Unsupported" when the device answers
    ''' their query with "ERR 002", so callers must not treat them as real values.
    ''' </summary>
    Public ip As String
    Public port As String
    Public name As String
    Public mac As String
    Public gateway As String
    Public netMask As String
    Public dnsMaster As String
    Public dnsSecondary As String
    Public dst As String
    Public timezone As String
    Public serverSync As String
    Public serverSyncIP As String
    Public serverSyncStatus As String
    Public motherboard As Byte
    Public dhcpEnabeld As Boolean
    Public type As Byte
    Public firmwareVersion As String
    Public knetID As Integer
    Public model As String
    Public serialNum As String
    Public dimlightPower As String
    Public unlockKeypadpinCode As String
    Public unlockSlaveKeypadpinCode As String
    Public desc As String
    Public slaveDesc As String
    Public userPass As String
    Public adminPass As String
    Public secureMode As String


    Public Overrides Function ToString() As String
        Return "[" + ip + "] " + name
    End Function

    ''' <summary>
    ''' Contains matches substrings, so any model holding "RC-2" (which includes "RC-2C") returns
    ''' True. Or does not short-circuit, so all four tests run, and a model of Nothing throws
    ''' NullReferenceException.
    ''' </summary>
    Public Function isKMacro() As Boolean
        Return model.Contains("RC-52") Or model.Contains("PL-18") Or model.Contains("RC-2") Or model.Contains("RC-2C")
    End Function



    ''' <summary>
    ''' Assigns every declared field; a field added to the class must also be added here, or copies
    ''' will leave it at its default.
    ''' </summary>
    Public Function CopyMe() As DeviceDetail
        Dim item As New DeviceDetail
        item.ip = ip
        item.port = port
        item.name = name
        item.mac = mac
        item.gateway = gateway
        item.netMask = netMask
        item.dnsMaster = dnsMaster
        item.dnsSecondary = dnsSecondary
        item.dst = dst
        item.timezone = timezone
        item.serverSync = serverSync
        item.serverSyncIP = serverSyncIP
        item.serverSyncStatus = serverSyncStatus
        item.motherboard = motherboard
        item.type = type
        item.firmwareVersion = firmwareVersion
        item.dhcpEnabeld = dhcpEnabeld
        item.knetID = knetID
        item.model = model
        item.serialNum = serialNum
        item.dimlightPower = dimlightPower
        item.unlockKeypadpinCode = unlockKeypadpinCode
        item.unlockSlaveKeypadpinCode = unlockSlaveKeypadpinCode
        item.desc = desc
        item.userPass = userPass
        item.adminPass = adminPass
        item.secureMode = secureMode
        item.slaveDesc = slaveDesc
        Return item
    End Function

    ''' <summary>
    ''' Sends the queries one at a time on the given connection, in array order, blocking on each
    ''' reply. It advances the optional progress bar once per query, 21 steps in all. It returns the
    ''' filled instance, or Nothing if the device fails validation or any step throws.
    ''' </summary>
    Public Shared Function GetDeviceDetails(currentConnection As Connection, knetid As Integer, controlDeviceProtocol As ControlDevice.DeviceProtocol, Optional progressbar1 As ProgressBar = Nothing) As DeviceDetail
        Dim newDevice As New DeviceDetail
        Dim cmd1, cmdGateWay, cmdSubnet, cmdDNS, cmdDNS2, cmdTimeZone, cmdServerSync, cmdIp, cmdMAC, cmdName, cmdKnetIDToValidate, cmdDNScfg, cmdET, cmdDIMLIGHT, cmdDESC, cmdModel, cmdSerialNum, cmdFWVersion As String
        Dim result As String()

        ' Queries are addressed as "#0" plus the id plus "@", so id 5 gives "#05@NTIP?" followed
        ' by a carriage return.
        cmdIp = "#0" + knetid.ToString() + "@NTIP?" + vbCr

        cmdMAC = "#0" + knetid.ToString() + "@NTMC?" + vbCr

        cmdGateWay = "#0" + knetid.ToString() + "@NTGT?" + vbCr

        cmdSubnet = "#0" + knetid.ToString() + "@NTMSK?" + vbCr

        cmdDNS = "#0" + knetid.ToString() + "@NET-DNS? 1" + vbCr  '  #0$knetid@NET-DNS?1

        cmdDNS2 = "#0" + knetid.ToString() + "@NET-DNS? 2" + vbCr

        cmdTimeZone = "#0" + knetid.ToString() + "@TIME-LOC?" + vbCr

        cmdServerSync = "#0" + knetid.ToString() + "@TIME-SRV?" + vbCr

        cmdDNScfg = "#0" + knetid.ToString() + "@NTDH?" + vbCr

        cmdET = "#0" + knetid.ToString() + "@ETHP?" + vbCr

        cmdName = "#0" + knetid.ToString() + "@NAME?" + vbCr

        cmdKnetIDToValidate = "#0" + knetid.ToString() + "@" + vbCr
        ' Id 1 is validated with the bare "##" query instead of an addressed one.
        If knetid = 1 Then
            cmdKnetIDToValidate = "##" + vbCr
        End If

        cmdFWVersion = "#0" + knetid.ToString() + "@VERSION?" + vbCr

        cmdModel = "#0" + knetid.ToString() + "@MODEL?" + vbCr

        cmdSerialNum = "#0" + knetid.ToString() + "@SN?" + vbCr

        ' The description query passes the id as a parameter instead of using the "#0id@" prefix.
        cmdDESC = "#DESCRIPTION? " + knetid.ToString() + vbCr

        cmdDIMLIGHT = "#0" + knetid.ToString() + "@BACKLIT?" + vbCr

        ' The KScript protocol takes the id as a parameter, while other protocols use the
        ' addressed form.
        Dim cmdPinCode1 As String = If(controlDeviceProtocol = ControlDevice.DeviceProtocol.KScript, "#LOCK-KEY? " + knetid.ToString() + vbCr, "#0" + knetid.ToString() + "@LOCK-KEY?" + vbCr)


        ' The password and security-mode queries carry no id.
        Dim cmdUserPass As String = "#PASS? USER" + vbCr
        Dim cmdAdminPass As String = "#PASS? ADMIN" + vbCr

        Dim cmdSecureMode As String = "#SECUR?" + vbCr

        cmd1 = ""
        Dim spaceSpliter As String = " "
        ' The validation query must stay at index 0: the reply marker below is chosen by index,
        ' and validation must fail before any other setting is read.
        Dim cmdArray As String() = {cmdKnetIDToValidate, cmdGateWay, cmdSubnet, cmdDNS, cmdDNS2, cmdTimeZone, cmdServerSync, cmdIp, cmdMAC, cmdName, cmdDESC, cmdDIMLIGHT, cmdPinCode1, cmdUserPass, cmdAdminPass, cmdSecureMode, cmdET, cmdDNScfg, cmdModel, cmdSerialNum, cmdFWVersion}

        Dim bytResponse() As Byte = {}
        Dim groupCmdSend As Boolean = False


        Try
            Dim i As Integer
            For i = 0 To cmdArray.Length - 1

                Dim startSpliter As Integer = (cmdArray(i).IndexOf("@") + 1)
                Dim lastSpliter As Integer = cmdArray(i).IndexOf("?")
                Dim okSpliter As String = "OK"
                ' The second argument to SendWaitResponse is "OK" for the validation query and,
                ' for each later query, the id followed by "@" (for id 5, "5@").
                If (i > 0) Then
                    okSpliter = knetid.ToString() + "@"
                End If

                Dim receivedMsg As String = currentConnection.SendWaitResponse(cmdArray(i), okSpliter)

                If Not (progressbar1 Is Nothing) Then
                    ' Increments stop at Maximum, so a bar sized below 21 simply fills without
                    ' throwing.
                    If progressbar1.Value < progressbar1.Maximum Then
                        progressbar1.Increment(1)
                    End If
                End If


                ' Cases compare the whole command string, so the first Case equal to the sent
                ' command runs. Two commands that built the same text would both land in the
                ' earlier Case.
                Select Case cmdArray(i)
                    Case cmdKnetIDToValidate
                        If Not receivedMsg.Contains("OK") Then
                            Return Nothing
                        End If

                        ' For a reply such as "~05@ OK", splitting on "~" then "@" leaves "05".
                        ' The implicit conversion turns it into 5, and non-numeric text throws
                        ' into the outer Catch.
                        result = receivedMsg.Split(CChar("~"))
                        If (result.Length > 1) Then
                            Dim knetIDFromReceivedMsg = result(1).Split(CChar("@"))
                            newDevice.knetID = knetIDFromReceivedMsg(0)
                            If newDevice.knetID <> knetid Then
                                KMain.MessageDialog.ShowDialog("Connected device KnetID is " + newDevice.knetID.ToString() + " please right click on device tree and set KnetID first.", False)
                                Return Nothing
                            End If

                        End If
                    Case cmdGateWay
                        If receivedMsg.Contains("ERR") Then
                            newDevice.gateway = ""
                        Else
                            ' Takes the second space-separated token. A reply without a space
                            ' makes result(1) throw, and the whole read returns Nothing. The
                            ' Boolean from CheckIPvalidation is ignored, so an unparsable address
                            ' is kept as received.
                            result = receivedMsg.Split(CChar(" "))
                            newDevice.gateway = result(1)
                            CheckIPvalidation(newDevice.gateway)
                        End If

                    Case cmdSubnet
                        result = receivedMsg.Split(CChar(" "))
                        newDevice.netMask = result(1)

                        CheckIPvalidation(newDevice.netMask)
                    Case cmdDNS
                        If receivedMsg.Contains("ERR 002") Then
                            newDevice.dnsMaster = "Unsupported"
                        Else
                            ' Keeps the text after the first comma. With no comma, dnsMaster stays
                            ' Nothing instead of becoming empty.
                            result = receivedMsg.Split(CChar(","))
                            If (result.Length > 1) Then
                                newDevice.dnsMaster = result(1)
                            CheckIPvalidation(newDevice.dnsMaster)
                            End If
                        End If

                    Case cmdDNS2
                        If receivedMsg.Contains("ERR 002") Then
                            newDevice.dnsSecondary = "Unsupported"
                        Else
                            result = receivedMsg.Split(CChar(","))
                            If (result.Length > 1) Then
                                newDevice.dnsSecondary = result(1)
                            CheckIPvalidation(newDevice.dnsSecondary)
                            End If
                        End If

                    Case cmdTimeZone
                        ' The second token holds "zone,dst", so a token "2,1" gives timezone "2"
                        ' and dst "1". A missing dst part leaves dst unchanged.
                        result = receivedMsg.Split(CChar(" "))
                        If (result.Length > 1) Then
                            Dim resultx As String() = result(1).Split(CChar(","))
                            newDevice.timezone = resultx(0).Trim()
                            If (resultx.Length > 1) Then
                                newDevice.dst = resultx(1).Trim()
                            End If
                        End If

                    Case cmdServerSync
                        ' A reply containing "TMSRV" is treated like ERR 002. Otherwise the second
                        ' token is read as mode, address and status, separated by commas, and
                        ' missing trailing parts are left unset.
                        If receivedMsg.Contains("ERR 002") Or receivedMsg.Contains("TMSRV") Then
                            newDevice.serverSync = "Unsupported"
                        Else
                            result = receivedMsg.Split(CChar(" "))
                            If (result.Length > 1) Then
                                Dim resultx = result(1).Split(CChar(","))
                                newDevice.serverSync = resultx(0).Trim()
                                If (resultx.Length > 1) Then
                                    newDevice.serverSyncIP = resultx(1).Trim()
                                    CheckIPvalidation(newDevice.serverSyncIP)
                                End If
                                If (resultx.Length > 2) Then
                                    newDevice.serverSyncStatus = resultx(2).Trim()
                                End If
                            End If
                        End If

                    Case cmdIp
                        If receivedMsg.Contains("ERR 002") Then
                            newDevice.ip = "Unsupported"
                        Else
                            result = receivedMsg.Split(CChar(" "))
                            newDevice.ip = result(1)
                            CheckIPvalidation(newDevice.ip)
                        End If

                    Case cmdMAC
                        result = receivedMsg.Split(CChar(" "))
                        newDevice.mac = result(1)

                    Case cmdName
                        If receivedMsg.Contains("ERR 002") Then
                            newDevice.name = "Unsupported"
                        Else
                            Dim requestResult As String() = receivedMsg.Split(CChar(" "))
                            ' Rejoins every token after the first with single spaces, so names
                            ' containing spaces survive. A reply with no space leaves an empty
                            ' sequence, and Aggregate then throws InvalidOperationException, which
                            ' returns Nothing overall.
                            newDevice.name = requestResult.Skip(1).Aggregate(Function(s1, s2) s1 + " " + s2).Trim()
                        End If

                    Case cmdDESC
                        If receivedMsg.Contains("ERR") Then
                            If receivedMsg.Contains("ERR 002") Then
                                newDevice.desc = "Unsupported"
                            Else
                                newDevice.desc = ""
                            End If
                        Else
                            ' Splits only at the first space so the description keeps its spaces.
                            ' It then keeps just the part after the first comma, so "5,Main hall"
                            ' gives "Main hall" and "5,A,B" gives "A".
                            result = receivedMsg.Split(New Char() {CChar(" ")}, 2)
                            Dim resulta = result(1).Split(CChar(","))
                            If (resulta.Length > 1) Then
                                newDevice.desc = resulta(1)
                            End If

                        End If

                    Case cmdDIMLIGHT
                        If receivedMsg.Contains("ERR 002") Then
                            newDevice.dimlightPower = "Unsupported"
                        Else
                            result = receivedMsg.Split(CChar(" "))
                            If (result.Length > 1) Then
                                newDevice.dimlightPower = result(1)
                            End If

                        End If

                    Case cmdPinCode1
                        ' ERR 002 marks the feature unsupported; any other error clears the code
                        ' to empty.
                        If receivedMsg.Contains("ERR") Then
                            If receivedMsg.Contains("ERR 002") Then
                                newDevice.unlockKeypadpinCode = "Unsupported"
                            Else
                                newDevice.unlockKeypadpinCode = ""
                            End If
                        Else
                            result = receivedMsg.Split(CChar(" "))
                            Dim resultx As String() = result(1).Split(CChar(","))
                            ' For a token with five or more comma parts, such as "x,1,2,3,4",
                            ' parts 1 to 4 are joined without separators into "1234". For two to
                            ' four parts only part 1 is kept, and a token without commas is kept
                            ' whole.
                            If resultx.Length > 4 Then
                                newDevice.unlockKeypadpinCode = resultx(1) + resultx(2) + resultx(3) + resultx(4)
                            ElseIf resultx.Length > 1 Then
                                newDevice.unlockKeypadpinCode = resultx(1)
                            Else
                                newDevice.unlockKeypadpinCode = resultx(0)
                            End If
                        End If

                    Case cmdUserPass
                        If receivedMsg.Contains("ERR") Then
                            newDevice.userPass = ""
                        Else
                            ' Takes the second token, then the text after its first comma up to a
                            ' carriage return, so "USER,abc" plus CR gives "abc".
                            result = receivedMsg.Split(CChar(" "))
                            Dim resulta As String() = result(1).Split(CChar(","))
                            Dim resultb As String() = resulta(1).Split(CChar(vbCr))

                            newDevice.userPass = resultb(0)
                        End If


                    Case cmdAdminPass
                        If receivedMsg.Contains("ERR") Then
                            newDevice.adminPass = ""

                        Else
                            ' Unlike the user password, this splits the whole reply on commas, so
                            ' only the text between the first comma and the next one (or a CR) is
                            ' kept.
                            result = receivedMsg.Split(CChar(","))
                            Dim resulta As String() = result(1).Split(CChar(vbCr))
                            newDevice.adminPass = resulta(0)
                        End If

                    Case cmdSecureMode
                        If receivedMsg.Contains("ERR") Then
                            If receivedMsg.Contains("ERR 002") Then
                                newDevice.secureMode = "Unsupported"
                            Else
                                newDevice.secureMode = ""
                            End If
                        Else
                            result = receivedMsg.Split(CChar(" "))
                            newDevice.secureMode = result(1)
                            result = Nothing
                        End If

                    Case cmdET
                        ' No ERR check here or for subnet and MAC, so an error reply is stored as
                        ' if it were the value.
                        result = receivedMsg.Split(CChar(" "))
                        newDevice.port = result(1).Trim()

                    Case cmdDNScfg
                        result = receivedMsg.Split(CChar(" "))
                        ' Any "0" character in the second token marks DHCP off; anything else,
                        ' such as "1", marks it on.
                        If result(1).Contains("0") Then
                            newDevice.dhcpEnabeld = False
                        Else
                            newDevice.dhcpEnabeld = True
                        End If


                    Case cmdFWVersion
                        result = receivedMsg.Split(CChar(" "))
                        If (result.Length > 1) Then
                            newDevice.firmwareVersion = result(1)
                        End If

                    Case cmdModel
                        If receivedMsg.Contains("ERR 002") Then
                            newDevice.model = "Unsupported"
                        Else
                            result = receivedMsg.Split(CChar(" "))
                            ' Cuts the second token at the first "~", then at a carriage return.
                            Dim requestResult = result(1).Split(CChar("~"))
                            Dim requestResult1 = requestResult(0).Split(CChar(vbCr))
                            newDevice.model = requestResult1(0)
                        End If

                    Case cmdSerialNum
                        If receivedMsg.Contains("ERR 002") Then
                            newDevice.serialNum = "Unsupported"
                        Else
                            result = receivedMsg.Split(CChar(" "))
                            ' The serial number is the second token up to the first "~"; no
                            ' carriage-return trim is applied here.
                            Dim requestResult = result(1).Split(CChar("~"))
                            newDevice.serialNum = requestResult(0)
                        End If
                End Select
                ' Cleared after each reply so the next iteration cannot reuse a previous split.
                result = Nothing
            Next

            Return newDevice
        Catch

            Return Nothing
        End Try

    End Function

    Public Shared Function CheckIPvalidation(ByRef pIpAddress As String) As Boolean
        Dim MyLocalTempVar As String = ""
        Try

            Dim MyBuffer() As Byte
            MyBuffer = System.Text.Encoding.ASCII.GetBytes(pIpAddress)
            ' An empty string makes MyBuffer(0) throw and return False. A string starting with a
            ' NUL character returns True without being rewritten.
            If MyBuffer(0) <> 0 Then
                Dim strIpArray() As String = pIpAddress.Split(CChar("."))
                pIpAddress = Integer.Parse(strIpArray(0)).ToString + "." + Integer.Parse(strIpArray(1)).ToString + "." + Integer.Parse(strIpArray(2)).ToString + "." + Integer.Parse(strIpArray(3)).ToString
            End If

            Return True
        Catch
            Return False
        End Try
    End Function
End Class
