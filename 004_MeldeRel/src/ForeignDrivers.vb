' Reads device driver text files written in one of three line-based layouts and turns each file
' into a ForeignDriver record: vendor, device and revision, serial port settings, IR timing and
' carrier values, and lists of serial and IR commands. ImportForeignDriverFromFile calls
' ParseFile, which opens the file, sets the format to 2 and passes each line to ParseLine together
' with one ForeignDriver that collects the results. The active layout is kept in the module-level
' _fileFormat. A marker line can switch it, and every later line is split and dispatched under
' that layout. Finished records are appended to a shared list that GetForeignDriversList exposes.
' Since all parses share _fileFormat, one file's parse should finish before another begins.
Imports System.IO

Module ForeignDrivers

    ''' <summary>
    ''' Gets one entry per file that was read without an exception. Nothing in this module removes
    ''' entries, so the list grows with every import.
    ''' </summary>
    Private _foreignDriversList As New List(Of ForeignDriver)

    ''' <summary>
    ''' Starts at -1 (no layout). ParseFile overwrites it with 2 before its first line, and
    ''' ParseLine may then change it to 1, 2 or 3 when it sees a marker line.
    ''' </summary>
    Private _fileFormat As Integer = -1

    ''' <summary>
    ''' Removes every tab and space anywhere in the string, not only at the ends, so "CARRIER-PERIOD
    ''' = 26.3u;" becomes "CARRIER-PERIOD=26.3u;".
    ''' </summary>
    Function TrimAllSpaces(ByVal s As String) As String
        Return s.Replace(vbTab, "").Replace(" ", "")
    End Function

    ''' <summary>
    ''' Removes only one trailing semicolon, so "26.3u;;" becomes "26.3u;".
    ''' </summary>
    Function RemoveTrailingSemicolon(ByVal s As String) As String
        If s.EndsWith(";") Then
            Return Left(s, s.Length - 1)
        Else
            Return s
        End If
    End Function

    ''' <summary>
    ''' Turns tabs into spaces first and then cuts trailing blanks. Leading blanks stay, so a tab,
    ''' "Model", and two spaces give " Model". Null or empty input gives String.Empty.
    ''' </summary>
    Function TrimExtraSpaces(ByVal s As String) As String
        Return TrimTrailingSpaces(ReplaceTabsWithSpaces(s))
    End Function

    Function ReplaceTabsWithSpaces(ByVal s As String) As String
        If String.IsNullOrEmpty(s) Then
            Return String.Empty
        End If
        Return s.Replace(vbTab, " ")
    End Function

    ''' <summary>
    ''' Walks back from the last character while it is a space or tab and keeps everything up to the
    ''' last other character. For "ab" followed by a space and a tab, the loop stops at index 1 and
    ''' returns "ab". A string of only blanks returns String.Empty.
    ''' </summary>
    Function TrimTrailingSpaces(ByVal s As String) As String
        If String.IsNullOrEmpty(s) Then
            Return String.Empty
        End If
        Dim index As Integer = s.Length - 1
        While index >= 0 AndAlso (s(index) = " " Or s(index) = vbTab)
            index -= 1
        End While
        If index >= 0 Then
            Return Left(s, index + 1)
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Applies one line to fd. A line that starts with a format marker changes _fileFormat before
    ''' splitting, so the marker line and all lines after it use the new layout. The first Select
    ''' splits the line and finds the command name for the active layout. The second Select stores
    ''' values by that name, and names it does not list are ignored. There is no Try here, so
    ''' exceptions from CByte, CDate, CInt or Substring go to ParseFile's Catch and end the whole
    ''' file.
    ''' </summary>
    Private Function ParseLine(ByVal line As String, ByRef fd As ForeignDriver) As Boolean

        ' select driver file format
        If line.StartsWith("PROJ-FILE-FMT|1") Then
            _fileFormat = 1
        ElseIf line.StartsWith("PROJ-FILE-FMT=2") Then
            _fileFormat = 2
        ElseIf line.StartsWith("DRIVER_FILE_FORMAT") Then
            _fileFormat = 3
        End If

        Dim block() As String = {}
        Dim commandName As String = ""

        ' Format 1 splits on "|" and format 3 on tabs, and both upper-case the first field as the
        ' command name. Format 2 keeps the text before the first "=" without upper-casing or
        ' trimming it.
        Select Case _fileFormat
            Case 1
                block = line.Split("|")
                If block Is Nothing OrElse block.Length = 0 Then
                    Return True
                End If
                commandName = block(0).ToUpper
                ' Set again on every line read under this layout, so after the file ends Source
                ' names the layout of the last line.
                fd.Source = "SP FMT 1"

            Case 2
                block = line.Split("|")
                ' Example: "IRCODE[3]='Power' ..." gives commandName "IRCODE" once the "[3]"
                ' suffix is cut. A line with no "=", or with "=" at index 0, leaves commandName
                ' empty and the line does nothing.
                Dim offset As Integer = line.IndexOf("=")
                If offset > 0 Then
                    commandName = Left(line, offset)
                    offset = commandName.IndexOf("[")
                    If offset > -1 Then
                        commandName = Left(commandName, offset)
                    End If
                End If
                fd.Source = "SP FMT 2"

            Case 3
                block = line.Split(vbTab)
                If block Is Nothing OrElse block.Length = 0 Then
                    Return True
                End If
                commandName = block(0).ToUpper
                fd.Source = "Telvilor Text Driver"

            ' With no layout selected, block and commandName stay empty and the second Select has
            ' no branch for this case, so the line adds nothing.
            Case Else
                block = {}
                commandName = ""
        End Select

        Dim commandFunction As String
        Dim text As String
        Dim i As Integer, j As Integer, k As Integer
        Dim name As String, data As String
        Dim temp As Integer
        Dim tempCom As ForeignDriverCommand

        ' Dispatch on the command name within the active layout. The same name can mean different
        ' field positions in each layout.
        Select Case _fileFormat

            Case 1
                Select Case commandName
                    Case "PROJ-FILE-FMT"
                        ' nothing special here frame-2 only driver file format

                    Case "PROJ-NAME"
                        ' Splits field 1 at its first space into vendor and device. "Vendor Model
                        ' 7" gives Vendor "Vendor" and Device "Model 7". Text with no space gives
                        ' Vendor "Others" and the whole text as Device.
                        If block.Length >= 2 Then
                            text = block(1)
                            commandFunction = "Others"
                            commandName = text
                            temp = text.IndexOf(" ")
                            If temp >= 0 Then
                                commandFunction = text.Substring(0, temp)
                                commandName = text.Substring(temp + 1, text.Length - temp - 1)
                            End If
                            fd.Vendor = TrimExtraSpaces(commandFunction)
                            fd.Device = TrimExtraSpaces(commandName)
                        End If

                    Case "PROJ-VER"
                        If block.Length >= 2 Then
                            fd.Revision = TrimExtraSpaces(block(1))
                        End If

                    Case "CODE"
                        ' Needs at least ten fields: name in field 1, a numeric type code in field
                        ' 2 and command data in field 9. Code 1 adds an IR command and code 2 a
                        ' serial command; any other code drops the line. Text that CByte cannot
                        ' convert raises an exception that ends the file parse.
                        If block.Length >= 10 Then
                            name = block(1)
                            temp = CByte(block(2))
                            data = block(9)
                            tempCom = New ForeignDriverCommand
                            tempCom.Name = name
                            tempCom.Group = ForeignCommandGroups.MISC
                            tempCom.Data = data
                            If temp = 1 Then ' IR
                                tempCom.Type = ForeignCommandTypes.IR
                                fd.IRCommands.Add(tempCom)
                            ElseIf temp = 2 Then ' SERIAL
                                tempCom.Type = ForeignCommandTypes.SERIAL
                                fd.SerialCommands.Add(tempCom)
                            End If
                        End If

                    Case "DELAY-IR-LOW-0"
                        If block.Length >= 2 AndAlso Not String.IsNullOrEmpty(block(1)) Then
                            ' TimeStringToNumber returns microseconds as a Double, which is
                            ' narrowed to the Integer property, so "1.5m" is stored as 1500.
                            fd.IR_Time0L = TimeStringToNumber(block(1))
                        End If

                    Case "DELAY-IR-HIGH-0"
                        If block.Length >= 2 AndAlso Not String.IsNullOrEmpty(block(1)) Then
                            fd.IR_Time0H = TimeStringToNumber(block(1))
                        End If

                    Case "DELAY-IR-LOW-1"
                        If block.Length >= 2 AndAlso Not String.IsNullOrEmpty(block(1)) Then
                            fd.IR_Time1L = TimeStringToNumber(block(1))
                        End If

                    Case "DELAY-IR-HIGH-1"
                        If block.Length >= 2 AndAlso Not String.IsNullOrEmpty(block(1)) Then
                            fd.IR_Time1H = TimeStringToNumber(block(1))
                        End If

                    Case "BAUD-RATE"
                        If block.Length >= 2 AndAlso Not String.IsNullOrEmpty(block(1)) Then
                            ' The field holds an index, not a rate: 0 gives 38400, 1 gives 19200,
                            ' 2 gives 9600 and any other number gives 0. When TryParse fails it
                            ' writes 0 back to the property, so unparsable text ends up as 38400.
                            Int32.TryParse(block(1), fd.Serial_BaudRate)
                            Select Case fd.Serial_BaudRate
                                Case 0
                                    fd.Serial_BaudRate = 38400
                                Case 1
                                    fd.Serial_BaudRate = 19200
                                Case 2
                                    fd.Serial_BaudRate = 9600
                                Case Else
                                    fd.Serial_BaudRate = 0
                            End Select
                        End If

                    Case "BITS"
                        If block.Length >= 2 AndAlso Not String.IsNullOrEmpty(block(1)) Then
                            ' On failure TryParse writes 0 back to the property passed ByRef, so
                            ' bad text clears any earlier value.
                            Int32.TryParse(block(1), fd.Serial_DataBits)
                        End If

                    Case "PARITY"
                        If block.Length >= 2 AndAlso Not String.IsNullOrEmpty(block(1)) Then
                            fd.Serial_Parity = Trim(block(1))
                        End If

                    Case "STOP-BITS"
                        If block.Length >= 2 AndAlso Not String.IsNullOrEmpty(block(1)) Then
                            Int32.TryParse(block(1), fd.Serial_StopBits)
                        End If

                    Case "CARRIER-PR2"
                        If block.Length >= 2 AndAlso Not String.IsNullOrEmpty(block(1)) Then
                            ' The frequency is 5000000 divided by the field. For example, 132
                            ' gives 37878.8, stored as 37879. For 0, "/" gives an infinite Double,
                            ' and converting that to Integer throws, which ends the parse.
                            If Int32.TryParse(block(1), temp) Then
                                fd.IR_CarrierFrequency = 5000000 / temp
                            End If
                        End If

                    Case "CARRIER-DC"
                        If block.Length >= 2 AndAlso Not String.IsNullOrEmpty(block(1)) Then
                            Int32.TryParse(block(1), fd.IR_CarrierDutyCycle)
                        End If

                End Select

            Case 2
                Select Case commandName
                    Case "PROJ-FILE-FMT"
                        ' nothing special here frame-2 only driver file format

                    Case "PROJ-NAME"
                        ' i is the first index after the opening single quote and j is the last
                        ' index before the closing one. For "PROJ-NAME='Vendor Model 7'", i=11,
                        ' j=24 and the first space k=17, giving Vendor "Vendor" and Device "Model
                        ' 7". k is the first space in the whole line, so a space before the quote
                        ' makes k<i and selects "Others". Without quotes j becomes -2 and both
                        ' values end up empty.
                        i = line.IndexOf("'") + 1
                        j = line.IndexOf("'", i) - 1
                        commandFunction = String.Empty
                        commandName = String.Empty
                        If i >= 0 And j >= 0 And j > i Then
                            k = line.IndexOf(" ")
                            If k > i And k <= j Then
                                commandFunction = line.Substring(i, k - i)
                                commandName = line.Substring(k + 1, j - k)
                            Else
                                commandFunction = "Others"
                                commandName = line.Substring(i, j - i + 1)
                            End If
                        End If
                        fd.Vendor = TrimExtraSpaces(commandFunction)
                        fd.Device = TrimExtraSpaces(commandName)

                    Case "PROJ-DRIVER-REV"
                        ' Takes the text between the first two single quotes. Lines without a
                        ' closing quote leave Revision unchanged.
                        i = line.IndexOf("'")
                        j = line.IndexOf("'", i + 1)
                        If i >= 0 And j >= 0 Then
                            fd.Revision = TrimExtraSpaces(line.Substring(i + 1, j - i - 1))
                        End If

                    Case "RSCODE"
                        ' The name is taken from between the first pair of single quotes and the
                        ' data from the next pair of double quotes after it. Escape sequences in
                        ' the data are kept as written. When no double-quoted data follows, the
                        ' command is still added with Data left unset.
                        i = line.IndexOf("'")
                        j = line.IndexOf("'", i + 1)
                        If i >= 0 And j >= 0 Then
                            commandName = line.Substring(i + 1, j - i - 1)
                            i = line.IndexOf("""", j + 1)
                            j = line.IndexOf("""", i + 1)
                            tempCom = New ForeignDriverCommand
                            tempCom.Type = ForeignCommandTypes.SERIAL
                            tempCom.Name = commandName
                            tempCom.Group = ForeignCommandGroups.MISC
                            If i >= 0 And j >= 0 Then
                                data = line.Substring(i + 1, j - i - 1)
                                tempCom.Data = data
                            End If
                            fd.SerialCommands.Add(tempCom)
                        End If

                    Case "IRCODE"
                        ' Same quote layout as RSCODE, but the command goes to the IR list.
                        i = line.IndexOf("'")
                        j = line.IndexOf("'", i + 1)
                        If i >= 0 And j >= 0 Then
                            commandName = line.Substring(i + 1, j - i - 1)
                            i = line.IndexOf("""", j + 1)
                            j = line.IndexOf("""", i + 1)
                            tempCom = New ForeignDriverCommand
                            tempCom.Type = ForeignCommandTypes.IR
                            tempCom.Name = commandName
                            tempCom.Group = ForeignCommandGroups.MISC
                            If i >= 0 And j >= 0 Then
                                data = line.Substring(i + 1, j - i - 1)
                                tempCom.Data = data
                            End If
                            fd.IRCommands.Add(tempCom)
                        End If

                    Case "IR-TIME-0L"
                        ' The value is everything after the first "=", untrimmed.
                        ' TimeStringToNumber reads the last character as the unit, so
                        ' "IR-TIME-0L=560u" gives 560, while a trailing space or semicolon gives
                        ' 0.
                        i = line.IndexOf("=") + 1
                        j = line.Length
                        If i >= 0 And j >= 0 And j >= i Then
                            fd.IR_Time0L = TimeStringToNumber(line.Substring(i, j - i))
                        End If

                    Case "IR-TIME-0H"
                        i = line.IndexOf("=") + 1
                        j = line.Length
                        If i >= 0 And j >= 0 And j >= i Then
                            fd.IR_Time0H = TimeStringToNumber(line.Substring(i, j - i))
                        End If

                    Case "IR-TIME-1L"
                        i = line.IndexOf("=") + 1
                        j = line.Length
                        If i >= 0 And j >= 0 And j >= i Then
                            fd.IR_Time1L = TimeStringToNumber(line.Substring(i, j - i))
                        End If

                    Case "IR-TIME-1H"
                        i = line.IndexOf("=") + 1
                        j = line.Length
                        If i >= 0 And j >= 0 And j >= i Then
                            fd.IR_Time1H = TimeStringToNumber(line.Substring(i, j - i))
                        End If

                    Case "PROJ-BAUD-RATE"
                        ' After "=" there must be exactly four non-empty comma-separated fields:
                        ' baud, data bits, parity and stop bits. For example, "9600,8,N,1". Any
                        ' other count leaves the serial settings unchanged, and parity is stored
                        ' untrimmed.
                        i = line.IndexOf("=") + 1
                        j = line.Length
                        If i >= 0 And j >= 0 And j >= i Then
                            text = line.Substring(i, j - i)
                            block = text.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                            If block IsNot Nothing AndAlso block.Length = 4 Then
                                Int32.TryParse(block(0), fd.Serial_BaudRate)
                                Int32.TryParse(block(1), fd.Serial_DataBits)
                                fd.Serial_Parity = block(2)
                                Int32.TryParse(block(3), fd.Serial_StopBits)
                            End If
                        End If

                    Case "CARRIER-PERIOD"
                        ' Spaces and a final semicolon are removed first so that "CARRIER-PERIOD =
                        ' 26.3u;" parses. The period is in microseconds, so 26.3u gives
                        ' 1000000/26.3 = 38022.8, stored as 38023. A zero result, including
                        ' unparsable text, keeps the earlier frequency.
                        line = RemoveTrailingSemicolon(TrimAllSpaces(line))
                        i = line.IndexOf("=") + 1
                        j = line.Length
                        If i >= 0 And j >= 0 And j >= i Then
                            Dim period As Double = TimeStringToNumber(line.Substring(i, j - i))
                            If period <> 0 Then
                                fd.IR_CarrierFrequency = 1000000 / period
                            End If
                        End If

                    Case "CARRIER-DUTY-CYCLE"
                        ' After the same cleanup, "CARRIER-DUTY-CYCLE = 33;" gives 33. When
                        ' TryParse fails, it writes 0.
                        line = RemoveTrailingSemicolon(TrimAllSpaces(line))
                        i = line.IndexOf("=") + 1
                        j = line.Length
                        If i >= 0 And j >= 0 And j >= i Then
                            text = line.Substring(i, j - i)
                            Int32.TryParse(text, fd.IR_CarrierDutyCycle)
                        End If

                End Select

            Case 3
                Select Case commandName
                    ' Format 3 values are copied from tab field 1 verbatim, without the trimming
                    ' formats 1 and 2 apply.
                    Case "DRIVER_VENDOR"
                        If block.Length >= 2 Then
                            fd.Vendor = block(1)
                        End If

                    Case "DRIVER_DEVICE_NAME"
                        If block.Length >= 2 Then
                            fd.Device = block(1)
                        End If

                    Case "DRIVER_DEVICE_TYPE"

                    Case "DRIVER_REVISION"
                        If block.Length >= 2 Then
                            fd.Revision = block(1)
                        End If

                    Case "DRIVER_DATE"
                        If block.Length >= 2 Then
                            ' CDate parses with the current culture, and text it cannot read
                            ' raises an exception that ends the file parse.
                            fd.CreationDate = CDate(block(1))
                        End If

                    Case "DRIVER_NOTES"
                        ' Note text is read from the third field. Each DRIVER_NOTES line with
                        ' non-empty text adds one entry.
                        If block.Length >= 3 AndAlso Not String.IsNullOrEmpty(block(2)) Then
                            fd.Notes.Add(block(2))
                        End If

                    Case "SERIAL_BAUD_RATE"
                        If block.Length >= 2 Then
                            ' CInt throws on non-numeric text, unlike the TryParse calls of the
                            ' other layouts, so a bad value ends the parse here.
                            fd.Serial_BaudRate = CInt(block(1))
                        End If

                    Case "SERIAL_DATA_BITS"
                        If block.Length >= 2 Then
                            fd.Serial_DataBits = CInt(block(1))
                        End If

                    Case "SERIAL_PARITY"
                        If block.Length >= 2 Then
                            fd.Serial_Parity = block(1)
                        End If

                    Case "SERIAL_STOP_BITS"
                        If block.Length >= 2 Then
                            fd.Serial_StopBits = CInt(block(1))
                        End If

                    Case "SERIAL_FLOW_CONTROL"

                    Case "COMMAND_SERIAL"
                        ' Needs data in field 4. The name joins field 1, field 2 unless it starts
                        ' with "SELECT" in any case, and field 3, each with outer spaces trimmed.
                        ' For example, "Power", "On", "" gives "Power On". Group is never set, so
                        ' it keeps the default NONE.
                        If block.Length >= 5 AndAlso Not String.IsNullOrEmpty(block(4)) Then
                            tempCom = New ForeignDriverCommand
                            name = LTrim(RTrim(block(1)))
                            If Not String.IsNullOrEmpty(block(2)) AndAlso Not block(2).ToUpper.StartsWith("SELECT") Then
                                name &= " " & LTrim(RTrim(block(2)))
                            End If
                            If Not String.IsNullOrEmpty(block(3)) Then
                                name &= " " & LTrim(RTrim(block(3)))
                            End If
                            data = block(4)
                            ' Quoted data longer than two characters loses its outer quotes and
                            ' has doubled quotes collapsed, so """say ""hi""""" becomes: say "hi".
                            ' Data of exactly two quote characters is kept unchanged.
                            If data.Length > 2 And data.StartsWith("""") And data.EndsWith("""") Then
                                data = data.Substring(1, data.Length - 2)
                                data = data.Replace("""""", """")
                            End If
                            tempCom.Type = ForeignCommandTypes.SERIAL
                            tempCom.Name = name
                            tempCom.Data = data
                            fd.SerialCommands.Add(tempCom)
                        End If
                End Select
        End Select
        ' Every path that does not throw ends here, so callers get True whenever no exception was
        ' raised.
        Return True
    End Function

    ''' <summary>
    ''' Treats the last character as the unit and parses the rest as a Double in the current
    ''' culture. "u" returns the number as microseconds and "m" multiplies it by 1000, so "1.2m"
    ''' gives 1200. Upper-case units, other letters, one-character strings and parse failures all
    ''' give 0.
    ''' </summary>
    Private Function TimeStringToNumber(ByVal s As String) As Double
        If String.IsNullOrEmpty(s) Then
            Return 0
        End If
        Dim value As Double, unit As String
        Try
            value = Double.Parse(s.Substring(0, s.Length - 1))
            unit = s.Substring(s.Length - 1, 1)
            If unit = "u" Then
                Return value
            ElseIf unit = "m" Then
                Return value * 1000
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Function ParseFile(ByVal fileName As String) As Boolean
        ' One record collects all lines of the file, and later lines overwrite the scalar values
        ' set by earlier ones.
        Dim fd As New ForeignDriver
        Dim line As String
        Try
            Using sr As New StreamReader(fileName)
            ' Lines are read as format 2 until a marker says otherwise. This also stops the
            ' previous file's layout from carrying over.
            _fileFormat = 2
            line = sr.ReadLine()
            While line IsNot Nothing
                ' The result is not used, so only an exception can stop the loop early.
                If Not ParseLine(line, fd) Then
                End If
                line = sr.ReadLine()
            End While
            ' Only the bare file name is kept. The record is added after the last line, so a file
            ' that throws part-way adds nothing to the list.
            fd.FileName = Path.GetFileName(fileName)
            _foreignDriversList.Add(fd)
            sr.Close()
            End Using
        Catch ex As Exception
            ' Any exception, from opening the file or from a conversion inside ParseLine, shows
            ' this message and returns False. ImportForeignDriverFromFile then shows a second
            ' message box.
            MsgBox("parse file " & fileName & " error:" & vbCrLf & ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The entry point for loading one file. It reports failure only through message boxes and
    ''' returns nothing to the caller.
    ''' </summary>
    Sub ImportForeignDriverFromFile(ByVal fileName As String)
        If Not ParseFile(fileName) Then
            MsgBox("Error reading driver from file " & fileName, MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Returns the module's own list instance, so changes by the caller and later imports are seen
    ''' through the same reference.
    ''' </summary>
    Function GetForeignDriversList() As List(Of ForeignDriver)
        Return _foreignDriversList
    End Function

    ''' <summary>
    ''' One named device command. Data holds the command text as found in the file, with only format
    ''' 3's quote unwrapping applied. Formats 1 and 2 set Group to MISC, while format 3 leaves it at
    ''' NONE.
    ''' </summary>
    Class ForeignDriverCommand
        Private _name As String
        Private _data As String
        Private _type As ForeignCommandTypes
        Private _group As ForeignCommandGroups

        Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Property Data() As String
            Get
                Return _data
            End Get
            Set(ByVal value As String)
                _data = value
            End Set
        End Property

        Property Type() As ForeignCommandTypes
            Get
                Return _type
            End Get
            Set(ByVal value As ForeignCommandTypes)
                _type = value
            End Set
        End Property

        Property Group() As ForeignCommandGroups
            Get
                Return _group
            End Get
            Set(ByVal value As ForeignCommandGroups)
                _group = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds what one driver file produced. IR times are stored in microseconds as whole numbers,
    ''' and the serial and IR command lists and Notes start as empty lists rather than Nothing.
    ''' </summary>
    Class ForeignDriver
        Private _source As String
        Private _fileName As String
        Private _vendor As String
        Private _device As String
        Private _revision As String
        Private _creationDate As Date
        Private _notes As New List(Of String)
        Private _serialBaudRate As Integer
        Private _serialDataBits As Integer
        Private _serialParity As String
        Private _serialStopBits As Integer
        ''' <summary>
        ''' Format 1 stores 5000000/PR2 here and format 2 stores 1000000 divided by the microsecond
        ''' period, each rounded to Integer.
        ''' </summary>
        Private _irCarrierFrequency As Integer
        Private _irCarrierDutyCycle As Integer
        Private _irTime0L As Integer
        Private _irTime0H As Integer
        Private _irTime1L As Integer
        Private _irTime1H As Integer
        Private _serialCommands As New List(Of ForeignDriverCommand)
        Private _irCommands As New List(Of ForeignDriverCommand)

        Property Source() As String
            Get
                Return _source
            End Get
            Set(ByVal value As String)
                _source = value
            End Set
        End Property

        Property FileName() As String
            Get
                Return _fileName
            End Get
            Set(ByVal value As String)
                _fileName = value
            End Set
        End Property

        Property Vendor() As String
            Get
                Return _vendor
            End Get
            Set(ByVal value As String)
                _vendor = value
            End Set
        End Property

        Property Device() As String
            Get
                Return _device
            End Get
            Set(ByVal value As String)
                _device = value
            End Set
        End Property

        Property Revision() As String
            Get
                Return _revision
            End Get
            Set(ByVal value As String)
                _revision = value
            End Set
        End Property

        Property CreationDate() As Date
            Get
                Return _creationDate
            End Get
            Set(ByVal value As Date)
                _creationDate = value
            End Set
        End Property

        Property Notes() As List(Of String)
            Get
                Return _notes
            End Get
            Set(ByVal value As List(Of String))
                _notes = value
            End Set
        End Property

        Property Serial_BaudRate() As Integer
            Get
                Return _serialBaudRate
            End Get
            Set(ByVal value As Integer)
                _serialBaudRate = value
            End Set
        End Property

        Property Serial_DataBits() As Integer
            Get
                Return _serialDataBits
            End Get
            Set(ByVal value As Integer)
                _serialDataBits = value
            End Set
        End Property

        Property Serial_Parity() As String
            Get
                Return _serialParity
            End Get
            Set(ByVal value As String)
                _serialParity = value
            End Set
        End Property

        Property Serial_StopBits() As Integer
            Get
                Return _serialStopBits
            End Get
            Set(ByVal value As Integer)
                _serialStopBits = value
            End Set
        End Property

        Property IR_CarrierFrequency() As Integer
            Get
                Return _irCarrierFrequency
            End Get
            Set(ByVal value As Integer)
                _irCarrierFrequency = value
            End Set
        End Property

        Property IR_CarrierDutyCycle() As Integer
            Get
                Return _irCarrierDutyCycle
            End Get
            Set(ByVal value As Integer)
                _irCarrierDutyCycle = value
            End Set
        End Property

        Property IR_Time0L() As Integer
            Get
                Return _irTime0L
            End Get
            Set(ByVal value As Integer)
                _irTime0L = value
            End Set
        End Property

        Property IR_Time0H() As Integer
            Get
                Return _irTime0H
            End Get
            Set(ByVal value As Integer)
                _irTime0H = value
            End Set
        End Property

        Property IR_Time1L() As Integer
            Get
                Return _irTime1L
            End Get
            Set(ByVal value As Integer)
                _irTime1L = value
            End Set
        End Property

        Property IR_Time1H() As Integer
            Get
                Return _irTime1H
            End Get
            Set(ByVal value As Integer)
                _irTime1H = value
            End Set
        End Property

        Property SerialCommands() As List(Of ForeignDriverCommand)
            Get
                Return _serialCommands
            End Get
            Set(ByVal value As List(Of ForeignDriverCommand))
                _serialCommands = value
            End Set
        End Property

        Property IRCommands() As List(Of ForeignDriverCommand)
            Get
                Return _irCommands
            End Get
            Set(ByVal value As List(Of ForeignDriverCommand))
                _irCommands = value
            End Set
        End Property

        ''' <summary>
        ''' Produces a one-line summary such as "9600... &lt;SP FMT 2&gt; Vendor - Model 7 - 1.0 :
        ''' Serial(12), IR(30)".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Serial_BaudRate & "... <" & Source & "> " & Vendor & " - " & Device & " - " & Revision & " : Serial(" & SerialCommands.Count & "), IR(" & IRCommands.Count & ")"
        End Function
    End Class

    ''' <summary>
    ''' Chosen by the parser for each command, and it also decides which list the command is added
    ''' to.
    ''' </summary>
    Enum ForeignCommandTypes
        SERIAL = 0
        IR = 1
    End Enum

    ''' <summary>
    ''' Only MISC and the default NONE are ever assigned by the parser in this module.
    ''' </summary>
    Enum ForeignCommandGroups
        NONE = 0
        POWER = 1
        VOLUME = 2
        INPUT_SELECTION = 3
        MISC = 4
    End Enum

End Module
