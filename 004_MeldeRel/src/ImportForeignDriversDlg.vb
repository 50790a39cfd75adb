' Lets the user load text driver files into the shared ForeignDrivers list, view that list, clear
' it, and export every entry as a .drv file. Import, refresh and purge all end in
' RefreshForeignDrivers, which rebuilds the list box from a fresh GetForeignDriversList call.
' Export turns each foreign driver's serial and IR commands into byte arrays, maps its parity
' letter to SerialParities, and hands the result to Drivers.WriteDriverFile.
Imports System.IO

Public Class ImportForeignDriversDlg


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub btnImportForeignDrivers_Click(sender As Object, e As EventArgs) Handles btnImportForeignDrivers.Click
        ' create an open file dialog
        Dim ofd As New OpenFileDialog()
        ofd.Multiselect = True
        ofd.Filter = "Telvilor Text Driver (*.txt)|*.txt|All files (*.*)|*.*"
        ofd.FilterIndex = 0

        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim fn As String

            ' All chosen files are imported first, then the list box is rebuilt once.
            For Each fn In ofd.FileNames
                ForeignDrivers.ImportForeignDriverFromFile(fn)
            Next
            RefreshForeignDrivers()
        End If
    End Sub

    Private Sub btnRefreshList_Click(sender As Object, e As EventArgs) Handles btnRefreshList.Click
        RefreshForeignDrivers()
    End Sub

    Private Sub RefreshForeignDrivers()
        lstForeignDrivers.Items.Clear()
        lstForeignDrivers.Items.AddRange(ForeignDrivers.GetForeignDriversList().ToArray)
    End Sub

    Private Sub btnPurgeList_Click(sender As Object, e As EventArgs) Handles btnPurgeList.Click
        ' Clears whatever list GetForeignDriversList returns; the refresh then reads the list
        ' again to show the result.
        ForeignDrivers.GetForeignDriversList.Clear()
        RefreshForeignDrivers()
    End Sub

    ''' <summary>
    ''' Reads a number followed by a one-letter unit: "u" keeps the value and "m" multiplies it by
    ''' 1000, so "1.5m" gives 1500 and "20u" gives 20. Any other suffix, a value that won't parse,
    ''' or an empty or Nothing string gives 0.
    ''' </summary>
    Private Function TimeStringToNumber(ByVal s As String) As Double
        Dim res As Double

        If (String.IsNullOrEmpty(s)) Then
            res = 0
        Else
            Try
                Dim val As Double = Double.Parse(s.Substring(0, s.Length - 1))
                Dim ch1 As String = s.Substring(s.Length - 1, 1)
                If ch1 = "u" Then
                    res = val
                ElseIf ch1 = "m" Then
                    res = val * 1000
                Else
                    res = 0
                End If

            Catch ex As Exception
                res = 0
            End Try

            TimeStringToNumber = res
        End If
    End Function

    ''' <summary>
    ''' Splits the command data on commas and skips empty entries. An entry starting with "%" is
    ''' read as a bit string: each "0" adds the IR_Time0H and IR_Time0L bytes and each "1" adds the
    ''' IR_Time1 pair, every time divided by 39, and other characters add nothing. Any other entry
    ''' loses its first character and is read as a time.
    ''' </summary>
    Private Function IRDataToBytes(ByVal fd As ForeignDrivers.ForeignDriver, ByVal fdc As ForeignDrivers.ForeignDriverCommand) As Byte()
        Dim res As New List(Of Byte)
        Dim irFactor As Integer = 39

        Dim strList() As String = fdc.Data.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)

        For Each st As String In strList
            If st.StartsWith("%") Then
                For Each c As Char In st
                    Select Case c
                        Case "0"c
                            res.Add(CByte(fd.IR_Time0H / irFactor))
                            res.Add(CByte(fd.IR_Time0L / irFactor))
                        Case "1"c
                            res.Add(CByte(fd.IR_Time1H / irFactor))
                            res.Add(CByte(fd.IR_Time1L / irFactor))
                    End Select
                Next
            Else
                ' The Double quotient is rounded into an Integer, so "x1m" gives 1000 / 39 =
                ' 25.64, which becomes 26. Values above 255 are held at 255 so they fit in one
                ' byte.
                Dim v As Integer = TimeStringToNumber(st.Substring(1)) / irFactor
                If v > 255 Then v = 255
                res.Add(CByte(v))
            End If
        Next

        Return res.ToArray
    End Function

    ''' <summary>
    ''' Returns an empty string for Nothing. It also turns both kinds of slash into underscores so a
    ''' name cannot add a subfolder to the export path.
    ''' </summary>
    Private Function ToFileNamePart(ByVal s As String) As String
        If s Is Nothing Then Return String.Empty
        Return s.Replace("\", "_").Replace("/", "_")
    End Function

    Private Sub btnExportList_Click(sender As Object, e As EventArgs) Handles btnExportList.Click


        Dim fbd As New FolderBrowserDialog()
        fbd.Description = "Select a destination folder"
        fbd.ShowNewFolderButton = True
        fbd.SelectedPath = Directory.GetCurrentDirectory()
        Dim path As String
        ' Cancelling the folder dialog writes nothing.
        If (fbd.ShowDialog = DialogResult.Cancel) Then
            path = Nothing
        Else
            path = fbd.SelectedPath
            For Each fd As ForeignDrivers.ForeignDriver In ForeignDrivers.GetForeignDriversList()
                Dim ds As String = fd.Device.Replace("\", "_").Replace("/", "_")
                ' Builds Vendor_Device_Revision.drv in the chosen folder. For example, vendor
                ' "A/B", device "X" and revision "1" give "A_B_X_1.drv".
                Dim fn As String = path & "\" & ToFileNamePart(fd.Vendor) & "_" & ds & "_" & ToFileNamePart(fd.Revision) & ".drv"

                Dim newVendor As New Vendor
                Dim newDevice As New Device
                Dim newRevision As New Revision
                newVendor.Name = fd.Vendor
                newDevice.Name = fd.Device
                newRevision.Name = fd.Revision
                newRevision.CreationDate = fd.CreationDate


                Dim commands As New List(Of Command)

                For Each fdc As ForeignDrivers.ForeignDriverCommand In fd.SerialCommands

                    Dim c As New Command
                    c.Description = fdc.Name
                    c.IsIR = False
                    Dim b() As Byte
                    ' Only drivers whose Source is exactly "Telvilor Text Driver" pass True to
                    ' MixList2Bytes.
                    If fd.Source = "Telvilor Text Driver" Then
                        b = Drivers.GetInstance().MixList2Bytes(fdc.Data, True)
                    Else
                        b = Drivers.GetInstance().MixList2Bytes(fdc.Data, False)
                    End If
                    c.Bytes = b
                    ' Commands whose names start with "_" or "^", with or without a leading
                    ' apostrophe, are converted but left out of the exported list.
                    If Not (fdc.Name.StartsWith("_") Or fdc.Name.StartsWith("^") Or fdc.Name.StartsWith("'_") Or fdc.Name.StartsWith("'^")) Then commands.Add(c)
                Next

                For Each fdc As ForeignDrivers.ForeignDriverCommand In fd.IRCommands

                    Dim c As New Command
                    c.Description = fdc.Name
                    c.IsIR = True
                    Dim b() As Byte = Nothing
                    b = IRDataToBytes(fd, fdc)
                    c.Bytes = b

                    ' IR commands are added after all serial commands, so the exported list keeps
                    ' that order.
                    If Not (fdc.Name.StartsWith("_") Or fdc.Name.StartsWith("^") Or fdc.Name.StartsWith("'_") Or fdc.Name.StartsWith("'^")) Then commands.Add(c)
                Next
                newRevision.Commands = commands


                Dim d As New Driver()
                Select Case fd.Serial_Parity.ToUpper
                    Case "N"
                        d.Serial_Parity = SerialParities.None
                    Case "O"
                        d.Serial_Parity = SerialParities.Odd
                    Case "E"
                        d.Serial_Parity = SerialParities.Even
                End Select
                d.Serial_BaudRate = fd.Serial_BaudRate
                d.Serial_DataBits = fd.Serial_DataBits
                ' ToUpper lets lower-case letters match. Any letter other than N, O or E falls
                ' back to no parity.
                Select Case fd.Serial_Parity.ToUpper
                    Case "N"
                        d.Serial_Parity = SerialParities.None
                    Case "O"
                        d.Serial_Parity = SerialParities.Odd
                    Case "E"
                        d.Serial_Parity = SerialParities.Even
                    Case Else
                        d.Serial_Parity = SerialParities.None
                End Select

                d.Serial_StopBits = fd.Serial_StopBits
                d.DriverDate = fd.CreationDate

                ' One file is written per foreign driver, using the vendor, device and revision
                ' names together with the serial settings collected above.
                Drivers.GetInstance.WriteDriverFile(fn, newVendor, newDevice, newRevision, d)

            Next
        End If
    End Sub
End Class
